Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

''' <summary>
''' Panel of a plant's loop unit: its bus, its name and the card in each slot 2-7. A double-click
''' opens the unit's editor; only OK stores the unit back into the project.
''' </summary>
Public Class SLU_PAN
    Dim meSLU As SluTypes.SluUnit

    Public Sub New(ByVal sluCFG As SluTypes.SluUnit)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        meSLU = sluCFG
    End Sub

    Public Sub updatePAN()
        Me.BUS_FRONT_LAB.Text = "BUS " & meSLU.bus
        Me.NAME_FRONT_LAB.Text = meSLU.name
        Dim slotLabels() As Label = {SLOT_2_LAB, SLOT_3_LAB, SLOT_4_LAB, SLOT_5_LAB, SLOT_6_LAB, SLOT_7_LAB}
        For i As Integer = 0 To slotLabels.Length - 1
            ' Slot keys are boxed Integers, as SluUnit.load_xml adds them.
            Dim slotINT As Integer = i + 2
            If meSLU.slot.ContainsKey(slotINT) Then
                slotLabels(i).Text = slotINT & ": " & slot_text(meSLU.slot(slotINT))
            Else
                slotLabels(i).Text = slotINT & ": " & GetMess(211)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Kind and name of the card in a slot: "ZAC A", "ZAC AB", "SAC", "MML", or "MVL" for an MML
    ''' with MVL enabled.
    ''' </summary>
    Friend Shared Function slot_text(ByVal card As Object) As String
        If TypeOf card Is zac.tZAC Then
            Dim z As zac.tZAC = card
            If z.tipo_zac = "AB" Then Return labelZACAB & " - " & z.name
            Return labelZACA & " - " & z.name
        ElseIf TypeOf card Is SacModule.SacBusInfo Then
            Dim s As SacModule.SacBusInfo = card
            Return "SAC - " & s.name
        ElseIf TypeOf card Is MmlModule.MmlBus Then
            Dim m As MmlModule.MmlBus = card
            If m.en_mvl Then Return "MVL - " & m.name
            Return "MML - " & m.name
        End If
        Return GetMess(211)
    End Function

    ''' <summary>
    ''' Returns the dialog result. The editor works on its own copy of the slot table, so Cancel
    ''' leaves the unit's cards as they were.
    ''' </summary>
    Function setCONFIG() As DialogResult
        Dim cfgSLU As SluTypes.SluUnit = meSLU
        cfgSLU.slot = CType(meSLU.slot.Clone(), Hashtable)
        Dim myCFGSLU As New SLU_CONFIG(cfgSLU)
        Dim dr As DialogResult = myCFGSLU.ShowDialog()
        If dr = DialogResult.OK Then
            meSLU = myCFGSLU.getSLU
            ProjMan.update_slu_proj(meSLU)
            Me.updatePAN()
            ObjManager.update_save_button()
        End If
        ' Forms shown with ShowDialog are not disposed on close.
        myCFGSLU.Dispose()
        setCONFIG = dr
    End Function

    Private Sub SLU_PAN_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick, _
        BUS_FRONT_LAB.DoubleClick, NAME_FRONT_LAB.DoubleClick, SLOT_2_LAB.DoubleClick, SLOT_3_LAB.DoubleClick, _
        SLOT_4_LAB.DoubleClick, SLOT_5_LAB.DoubleClick, SLOT_6_LAB.DoubleClick, SLOT_7_LAB.DoubleClick
        setCONFIG()
    End Sub
End Class
