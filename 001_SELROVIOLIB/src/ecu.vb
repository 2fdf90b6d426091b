Imports System.Xml

Public Module ecu
    ''' <summary>
    ''' An expansion unit of a plant: its bus "1:unit", its place in the view and its zone cards,
    ''' keyed by slot number. Read from a child of Architecture/ECU in the plant file.
    ''' </summary>
    Public Structure EcuInfo
        Public name As String
        Public bus As String
        Public xPOS As Integer
        Public yPOS As Integer
        Public slot As Hashtable

        Public Sub load_xml(ByVal N As XmlNode)
            name = N("Info")("Name").InnerText
            bus = N("Info")("Bus").InnerText
            xPOS = CInt(N("Info")("X_POS").InnerText)
            yPOS = CInt(N("Info")("Y_POS").InnerText)
            slot = New Hashtable
            For Each s As XmlNode In N("Slots").ChildNodes
                If s("Type").InnerText = "ZAC" Then
                    Dim z As New tZAC
                    z.load_xml(s)
                    slot.Add(CInt(z.bus.Split(":"c)(2)), z)
                End If
            Next
        End Sub
    End Structure
End Module
