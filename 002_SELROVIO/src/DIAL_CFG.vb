' A dialog for editing one selector entry. The constructor labels the controls from message
' lookups. It fills one list with the numbers the project reports as valid, plus the entry's own
' number, and another with destination descriptions. OK stores the chosen destination and number
' in the project, resets the held entry to the first valid number and refills both lists, so the
' dialog stays ready for the next entry. Cancel only sets the dialog result.
Imports System.Windows.Forms
Imports SELROVIO_LIB
Public Class DIAL_CFG
    Private meENTRY As SelectorModule.tDABENTRY
    Public Sub New(ByVal cfgSEL As SelectorModule.tDABENTRY)
        InitializeComponent()
        meENTRY = cfgSEL
        SEL_DATA.Text = GetMess(118)
        SEL_NUM_LAB.Text = GetMess(115)
        GRP_MEMB_LAB.Text = GetMess(121) + ":"
        OK_BUT.Text = GetMess(23)
        CANC_BUT.Text = GetMess(316)
        Me.Text = GetMess(119)
        update_sel_id_cmb()
        update_destinations()
    End Sub
    '
    Public Function getResult() As SelectorModule.tDABENTRY
        ' After a successful save this is the freshly reset entry, not the one just stored.
        Return meENTRY
    End Function
    '
    Public Sub update_sel_id_cmb()
        SEL_ID_CMB.Items.Clear()
        For i = 1 To header.MAXIMUM_DAB_ENTRIES
            ' The entry's current number is listed even when it is not reported valid, so it can
            ' be kept.
            If ProjMan.get_valid_dab_id().Contains(i) Or i = meENTRY.get_id() Then
                SEL_ID_CMB.Items.Add(i)
            End If
        Next
        SEL_ID_CMB.SelectedItem = meENTRY.get_id()
    End Sub
    '
    Public Sub update_destinations()
        DEST_CMB.Items.Clear()
        For Each BusI As Types.BusItem In ProjMan.get_all_possible_destinations()
            DEST_CMB.Items.Add(BusI.description)
        Next
        DEST_CMB.SelectedItem = meENTRY.get_dest()
    End Sub
    '
    Public Sub save_state()
        If DEST_CMB.SelectedIndex >= 0 Then
            meENTRY.set_dest(DEST_CMB.SelectedItem.ToString)
        Else
            ' Without a destination nothing is stored, and the number choice is not looked at.
            MsgBox(GetMess(122), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If SEL_ID_CMB.SelectedIndex >= 0 Then
            ' An edited entry given another number leaves its old number free.
            If meENTRY.get_id() <> CInt(SEL_ID_CMB.SelectedItem.ToString) Then ProjMan.clear_dab_entry(meENTRY)
            meENTRY.set_id(CInt(SEL_ID_CMB.SelectedItem.ToString))
        Else
            MsgBox(GetMess(117), MsgBoxStyle.Critical)
            Exit Sub
        End If

        ProjMan.set_dab_entry(meENTRY)
        ' Resetting before the lists are refilled makes the new selections match the reset entry.
        meENTRY.Initialize(ProjMan.get_valid_dab_id()(0))
        update_sel_id_cmb()
        update_destinations()

        ObjManager.update_save_button()
    End Sub

    Private Sub OK_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        save_state()
    End Sub

    Private Sub CANC_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CANC_BUT.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
