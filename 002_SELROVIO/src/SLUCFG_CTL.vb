' Edits one SLU unit in a panel: each of slot buttons 2 to 7 opens a shared context menu whose
' items add, modify or delete the card in that slot, and populate_slot redraws the slot pictures
' after every change. Slot edits go straight into meSLU, while the name, the spare and share flags
' and the GPI values are read from the controls only in saveState. The menu items learn their slot
' from the menu title, so update_dropdown must run before the menu is shown. The panel ends by
' raising result, with OK or Cancel.
Imports SELROVIO_LIB

Public Class SLUCFG_CTL
    Dim meSLU As New SluTypes.SluUnit
    Dim aggiungi_zac As Boolean = False
    Dim aggiungi_mml As Boolean = False

    'vengono emessi risultati quando il pannello esce in DR.OK
    Public Event result(ByVal dr As System.Windows.Forms.DialogResult, ByVal slu As SELROVIO_LIB.SluTypes.SluUnit)

    Public Sub New(ByVal cfgSLU As SluTypes.SluUnit)
        InitializeComponent()

        SLOT_2_BUT.Text = Funzioni.GetMess(24)
        SLOT_3_BUT.Text = Funzioni.GetMess(24)
        SLOT_4_BUT.Text = Funzioni.GetMess(24)
        SLOT_5_BUT.Text = Funzioni.GetMess(24)
        SLOT_6_BUT.Text = Funzioni.GetMess(24)
        SLOT_7_BUT.Text = Funzioni.GetMess(24)
        EQ_BUT_AUX.Text = Funzioni.GetMess(150)
        EQ_BUT_AUX2.Text = Funzioni.GetMess(369)
        EQ_BUT_KBD.Text = Funzioni.GetMess(151)
        CANC_BUT.Text = Funzioni.GetMess(316)
        SLU_NAME_LAB.Text = Funzioni.GetMess(415)

        SLU_NAME.Text = cfgSLU.name

        ' meSLU must hold the unit before populate_slot and set_GPI run, as both read from it.
        meSLU = cfgSLU
        populate_slot()
        GPI_PANEL.set_GPI(meSLU.gpi0, meSLU.gpi1)

        OK_BUT.Enabled = True
        SLU_NAME.Enabled = True
        SLOT_GRP.Enabled = True
        slotDEL.Enabled = True
        slotZACA.Enabled = True
        slotZACAB.Enabled = True
        slotMML.Enabled = True
        EN_SPARE.Checked = meSLU.hasBCK
        EN_SHARE.Checked = meSLU.hasSHR
        EN_SPARE.Enabled = True
        EN_SHARE.Enabled = True
        EN_SPARE.Text = Funzioni.GetMess(187)
        EN_SHARE.Text = Funzioni.GetMess(348)
        RB_Ups.Checked = False
        RB_Ups.Checked = False
        slotMOD.Text = Funzioni.GetMess(106)
        slotDEL.Text = Funzioni.GetMess(48)
        GPI_PANEL.Enabled = True

    End Sub
    ''' <summary>
    ''' Slot edits are already included, but the name, flags and GPI values are copied from the
    ''' controls only once saveState has run.
    ''' </summary>
    Public Function getSLU() As SluTypes.SluUnit
        Return meSLU
    End Function

    Private Sub OK_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        saveState()
    End Sub

    ''' <summary>
    ''' Besides the values from the controls, aux, aux2 and kbd are always enabled and bus is always
    ''' 1:1:1. An empty name becomes MAIN Unit after a warning, and the OK result is still raised.
    ''' </summary>
    Public Sub saveState()
        meSLU.aux.en = True
        meSLU.aux2.en = True
        meSLU.bus = "1:1:1"
        meSLU.kbd.en = True
        meSLU.hasBCK = EN_SPARE.Checked
        meSLU.hasSHR = EN_SHARE.Checked
        meSLU.name = "Main Unit"
        meSLU.gpi0 = GPI_PANEL.getGPI(0)
        meSLU.gpi1 = GPI_PANEL.getGPI(1)
        If (SLU_NAME.Text = "") Then
            meSLU.name = "MAIN Unit"
            MessageBox.Show(Funzioni.GetMess(417), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            meSLU.name = SLU_NAME.Text
        End If
        RaiseEvent result(Windows.Forms.DialogResult.OK, meSLU)
    End Sub
    ''' <summary>
    ''' All items start disabled. An occupied slot offers modify and delete, and a free one offers
    ''' the two zone cards. MML is offered only on an odd slot whose left neighbour holds a zone
    ''' card, such as slot 5 next to a zone card in slot 4.
    ''' </summary>
    Public Sub update_dropdown(ByVal slotINT As Integer)
        slotMOD.Enabled = False
        slotDEL.Enabled = False
        slotZACA.Enabled = False
        slotZACAB.Enabled = False
        slotMML.Enabled = False
        ' The click handlers split this title on colons and take the third part as the slot, so
        ' the format must stay as it is.
        mnuSLOT.Text = "SLOT 1:1:" + slotINT.ToString
        If (meSLU.slot.ContainsKey(slotINT)) Then
            slotMOD.Enabled = True
            slotDEL.Enabled = True
        Else
            slotZACA.Enabled = True
            slotZACAB.Enabled = True
            ' se è presente una base senza questa enable dispari 
            If (TypeOf meSLU.slot(slotINT - 1) Is zac.tZAC And slotINT Mod 2 <> 0) Then slotMML.Enabled = True
        End If
    End Sub

    Private Sub Slot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SLOT_2_BUT.MouseDown, _
        SLOT_3_BUT.MouseDown, SLOT_4_BUT.MouseDown, SLOT_5_BUT.MouseDown, SLOT_6_BUT.MouseDown, SLOT_7_BUT.MouseDown
        ' Button names have the form SLOT_n_BUT, so SLOT_3_BUT gives slot 3.
        Dim slotINT As Integer = sender.Name.Split("_")(1)
        update_dropdown(slotINT)
        CType(sender, Windows.Forms.Button).ContextMenuStrip = mnuSLOT
        CType(sender, Windows.Forms.Button).ContextMenuStrip.Show(MousePosition)
        CType(sender, Windows.Forms.Button).ContextMenuStrip = Nothing
    End Sub
    ''' <summary>
    ''' Shows in the pictures of slots 2 to 7 the card each slot holds.
    ''' </summary>
    Public Sub populate_slot()
        For n As Integer = 2 To 7
            Dim imGSTR As String = ""
            ' Zone cards give ZAB for type AB and Z otherwise, and SAC gives S. MML gives MV when
            ' en_mvl is set and M otherwise. Any other content keeps the initial key and shows the
            ' empty slot image.
            If TypeOf meSLU.slot(n) Is zac.tZAC Then
                If CType(meSLU.slot(n), zac.tZAC).tipo_zac = "AB" Then imGSTR = "ZAB" Else imGSTR = "Z"
            ElseIf TypeOf meSLU.slot(n) Is SacModule.SacBusInfo Then
                imGSTR = "S"
            ElseIf TypeOf meSLU.slot(n) Is MmlModule.MmlBus Then
                If CType(meSLU.slot(n), MmlModule.MmlBus).en_mvl Then imGSTR = "MV" Else imGSTR = "M"
            End If
            CType(Me.Controls.Find("SLOT_" & n.ToString, True)(0), PictureBox).Image = selSLOTIMG(imGSTR)
        Next
    End Sub

    Public Function selSLOTIMG(ByVal imGSTR As String) As Image
        Select Case imGSTR
            Case "Z"
                Return My.Resources.ZAC
            Case "ZAB"
                Return My.Resources.ZAC_AB
            Case "S"
                Return My.Resources.SAC
            Case "M"
                Return My.Resources.MML
            Case "MV"
                Return My.Resources.MVL
            Case Else
                Return My.Resources.SLOT_VUOTO
        End Select
    End Function

    ''' <summary>
    ''' The slot menu items act on the slot update_dropdown wrote into the menu title.
    ''' </summary>
    Private Sub slotADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles slotZACA.Click, slotZACAB.Click, slotMML.Click
        Dim slotINT As Integer = mnuSLOT.Text.Split(":")(2)
        If sender Is slotMML Then
            ' The MML card points to the zone card on its left: added in slot 5, it gets slotZac
            ' 4, name MML 1:1:5 and fakeBus 1:1:5.
            meSLU.slot(slotINT) = New MmlModule.MmlBus With {.name = "MML 1:1:" & slotINT, .slotZac = slotINT - 1, .fakeBus = "1:1:" & slotINT}
        Else
            meSLU.slot(slotINT) = New zac.tZAC("1:1:" & slotINT, If(sender Is slotZACAB, "AB", "A"))
        End If
        populate_slot()
    End Sub

    ''' <summary>
    ''' Modify edits the zone card of the slot, or the one on its left when the slot holds its SAC
    ''' or MML, together with the card on its right.
    ''' </summary>
    Private Sub slotMOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles slotMOD.Click
        Dim slotINT As Integer = mnuSLOT.Text.Split(":")(2)
        ' A SAC or MML card is edited through its zone card, so clicking slot 5 when it holds an
        ' MML edits slot 4.
        If Not TypeOf meSLU.slot(slotINT) Is zac.tZAC Then slotINT -= 1
        Dim sac As New SacModule.SacBusInfo, mml As New MmlModule.MmlBus
        meSLU.GetNextSAC(sac, slotINT)
        meSLU.GetNextMML(mml, slotINT)
        Dim cfg As New ZAC_CONFIG(meSLU.get_zac(slotINT), sac, mml)
        If cfg.ShowDialog() = DialogResult.OK Then
            meSLU.slot(slotINT) = cfg.returnZac
            ' The right-hand slot is overwritten only with a card of the kind it already holds, so
            ' the dialog never adds, removes or swaps that card.
            If TypeOf meSLU.slot(slotINT + 1) Is SacModule.SacBusInfo Then meSLU.slot(slotINT + 1) = cfg.returnSac
            If TypeOf meSLU.slot(slotINT + 1) Is MmlModule.MmlBus Then meSLU.slot(slotINT + 1) = cfg.returnMml
            populate_slot()
        End If
        cfg.Dispose()
    End Sub

    Private Sub slotDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles slotDEL.Click
        Dim slotINT As Integer = mnuSLOT.Text.Split(":")(2)
        ' The SAC or MML card on a zone card's right belongs to it and goes with it.
        If TypeOf meSLU.slot(slotINT) Is zac.tZAC AndAlso Not TypeOf meSLU.slot(slotINT + 1) Is zac.tZAC Then meSLU.slot.Remove(slotINT + 1)
        ' Deleting a SAC or MML card removes only that slot and leaves its zone card in place.
        meSLU.slot.Remove(slotINT)
        populate_slot()
    End Sub

    Private Sub CANC_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CANC_BUT.Click
        ' meSLU already holds every slot add, edit and delete made in this panel, but not the
        ' name, flags or GPI values from the controls.
        RaiseEvent result(Windows.Forms.DialogResult.Cancel, meSLU)
    End Sub
End Class
