Imports SELROVIO_LIB

''' <summary>
''' Read-only panel of an expansion unit: its bus, its name and the zone cards in its slots.
''' </summary>
Public Class ECU_PAN
    Dim meECU As ecu.EcuInfo

    Public Sub New(ByVal ecuCFG As ecu.EcuInfo)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        meECU = ecuCFG
    End Sub

    Public Sub updatePAN()
        Me.BUS_FRONT_LAB.Text = "BUS " & meECU.bus
        Me.NAME_FRONT_LAB.Text = meECU.name
        ' One line per filled slot, in slot order.
        Dim lines As New List(Of String)
        Dim slots As New List(Of Integer)
        For Each k As Integer In meECU.slot.Keys
            slots.Add(k)
        Next
        slots.Sort()
        For Each k As Integer In slots
            lines.Add(k & ": " & SLU_PAN.slot_text(meECU.slot(k)))
        Next
        Me.SLOTS_LAB.Text = String.Join(vbCrLf, lines)
    End Sub
End Class
