' STAND-IN for the loop device's USB driver library (USB_LIB). The real one talks to the
' hardware; this one is a plain device kept in memory: it prints one line per command it
' receives, keeps the rows written to each table so that reading them back returns them, and
' answers as a connected device would.
Namespace USB_LIB
    Public Module USB_CTL

        Public Enum USB_RX_STATE As Integer
            USB_RX_OK = 0
            USB_RX_ERROR
            USB_RX_NOT_CONNECTED
        End Enum

        Public Class USB_IO

            ''' <summary>
            ''' Per table: INFO reads one row (data = row index, 2 bytes), ERASE empties the table,
            ''' WRITE appends one row, READ answers the row count (2 bytes).
            ''' </summary>
            Public Enum USB_COMMAND_ID As Integer
                USB_NONE = 0
                USB_SRC_INFO
                USB_SRC_ERASE
                USB_SRC_WRITE
                USB_SRC_READ
                USB_SLU_INFO
                USB_SLU_ERASE
                USB_SLU_WRITE
                USB_SLOTS_INFO
                USB_SLOTS_ERASE
                USB_SLOTS_WRITE
                USB_SLOTS_READ
                USB_PE_INFO
                USB_PE_ERASE
                USB_PE_WRITE
                USB_PE_READ
                USB_KBD_INFO
                USB_KBD_ERASE
                USB_KBD_WRITE
                USB_KBD_READ
                USB_ADDR_INFO
                USB_ADDR_ERASE
                USB_ADDR_WRITE
                USB_ADDR_READ
                USB_DAB_INFO
                USB_DAB_ERASE
                USB_DAB_WRITE
                USB_DAB_READ
                USB_GET_OPTIONS
                USB_SET_TIME = 33
                USB_GET_SERIAL = 35
            End Enum

            Public Event updateStatus(ByVal connected As Boolean)

            Public usb_rx_data As Byte() = New Byte() {}
            Private connected As Boolean
            Private ReadOnly tables As New Dictionary(Of String, List(Of Byte()))

            Public Sub init(ByVal vid As String, ByVal pid As String, ByVal timeout As Integer)
                Console.WriteLine("USB init vid={0} pid={1} timeout={2}", vid, pid, timeout)
            End Sub

            Public Sub connect()
                connected = True
                Console.WriteLine("USB connect")
                RaiseEvent updateStatus(True)
            End Sub

            Public Function get_usb_rx_data() As Byte()
                Return usb_rx_data
            End Function

            Public Function send_to_usb(ByVal cmd As USB_COMMAND_ID, ByVal data As Byte()) As USB_RX_STATE
                Dim len As Integer = If(data Is Nothing, 0, data.Length)
                Console.WriteLine("USB {0} {1}", cmd, len)
                If Not connected Then Return USB_RX_STATE.USB_RX_NOT_CONNECTED
                usb_rx_data = New Byte() {}
                Select Case cmd
                    Case USB_COMMAND_ID.USB_GET_OPTIONS
                        usb_rx_data = New Byte() {1}
                        Return USB_RX_STATE.USB_RX_OK
                    Case USB_COMMAND_ID.USB_GET_SERIAL
                        usb_rx_data = BitConverter.GetBytes(CUInt(1000001))
                        Return USB_RX_STATE.USB_RX_OK
                    Case USB_COMMAND_ID.USB_SET_TIME
                        Return If(len = 8, USB_RX_STATE.USB_RX_OK, USB_RX_STATE.USB_RX_ERROR)
                End Select
                Dim parts As String() = cmd.ToString.Split("_"c)
                If parts.Length <> 3 Then Return USB_RX_STATE.USB_RX_ERROR
                If Not tables.ContainsKey(parts(1)) Then tables(parts(1)) = New List(Of Byte())
                Dim rows As List(Of Byte()) = tables(parts(1))
                Select Case parts(2)
                    Case "ERASE"
                        rows.Clear()
                    Case "WRITE"
                        If len = 0 Then Return USB_RX_STATE.USB_RX_ERROR
                        rows.Add(CType(data.Clone, Byte()))
                    Case "READ"
                        usb_rx_data = BitConverter.GetBytes(CUShort(rows.Count))
                    Case "INFO"
                        If len < 2 Then Return USB_RX_STATE.USB_RX_ERROR
                        Dim row As Integer = BitConverter.ToUInt16(data, 0)
                        If row >= rows.Count Then Return USB_RX_STATE.USB_RX_ERROR
                        usb_rx_data = rows(row)
                End Select
                Return USB_RX_STATE.USB_RX_OK
            End Function

        End Class

    End Module
End Namespace
