' Shows the project's used DAB entries by id and lets the user add, edit or delete them through a
' DIAL_CFG dialog. Picking a list item loads that entry into meENTRY, which the edit and delete
' handlers then act on. Both add and edit store the dialog's result back in the project manager
' and then rebuild the list.
Imports SELROVIO_LIB.plant
Imports System.Windows.Forms.ListBox
Imports SELROVIO_LIB
Public Class DIAL_SEL
    Private meENTRY As tDABENTRY
    Private impianto As tPLANT
    ''' <summary>
    ''' Gates the New, Edit and Delete buttons; when False they are never enabled.
    ''' </summary>
    Private loop_configuration As Boolean

    Public Sub New(ByVal loop_c As Boolean, ByVal imp As tPLANT)
        InitializeComponent()

        loop_configuration = loop_c
        impianto = imp

        DEL_BUT.Text = Funzioni.GetMess(109)
        EDIT_BUT.Text = Funzioni.GetMess(106)
        SEL_DATA.Text = Funzioni.GetMess(118)
        SEL_NUM_LAB.Text = Funzioni.GetMess(115)
        GRP_MEMB_LAB.Text = Funzioni.GetMess(121) + ":"
        NEW_BUT.Text = Funzioni.GetMess(112)

        Me.Text = Funzioni.GetMess(111)
        populate_list()
        abilita_controlli()

    End Sub

    ''' <summary>
    ''' The list holds only ids of entries whose isUsed is set; sel_sel turns the picked id back
    ''' into an entry with get_dab_entry.
    ''' </summary>
    Public Sub populate_list()
        Dim i As tDABENTRY
        SEL_LST.Items.Clear()

        For Each i In Funzioni.ProjMan.get_dab_entries()
            If i.isUsed Then SEL_LST.Items.Add(i.get_id())
        Next
    End Sub


    Public Sub abilita_controlli()

        NEW_BUT.Enabled = loop_configuration
        ' Edit and delete wait for an entry to be picked (sel_sel).
        EDIT_BUT.Enabled = False
        DEL_BUT.Enabled = False

    End Sub

    Private Sub NEW_BUT_Click(sender As System.Object, e As System.EventArgs) Handles NEW_BUT.Click
        Dim ent As tDABENTRY
        Dim dial_new As DIAL_CFG
        ent = New tDABENTRY()
        ' An empty list of valid ids means no id is free, so the handler stops before any entry or
        ' dialog is built; otherwise the first free id is used.
        If Funzioni.ProjMan.get_valid_dab_id().Count = 0 Then
            MsgBox(Funzioni.GetMess(113), MsgBoxStyle.Critical) 'numero massimo dispositivi raggiunto
            Return
        End If
        ent.Initialize(Funzioni.ProjMan.get_valid_dab_id()(0))
        dial_new = New DIAL_CFG(ent)
        If (dial_new.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ' The save button is updated only when the dialog's result differs from the starting
            ' entry.
            If Not ent.Equals(dial_new.getResult) Then Globals.ObjManager.update_save_button()
            ' If the user changed the id, for example from A to B, the entry under A is cleared
            ' before B is stored, so the old id does not stay behind.
            If ent.get_id() = dial_new.getResult().get_id() Then
            Else
                Funzioni.ProjMan.clear_dab_entry(ent)
            End If
            Funzioni.ProjMan.set_dab_entry(dial_new.getResult())
        End If
        dial_new.Dispose()
        populate_list()
    End Sub

    Private Sub EDIT_BUT_Click(sender As System.Object, e As System.EventArgs) Handles EDIT_BUT.Click
        Dim dial_new As DIAL_CFG

        ' meENTRY is whatever sel_sel last loaded; the button stays disabled until an entry is
        ' picked.
        dial_new = New DIAL_CFG(meENTRY)
        If (dial_new.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            If Not meENTRY.Equals(dial_new.getResult) Then Globals.ObjManager.update_save_button()
            If meENTRY.get_id() = dial_new.getResult().get_id() Then
            Else
                Funzioni.ProjMan.clear_dab_entry(meENTRY)
            End If
            Funzioni.ProjMan.set_dab_entry(dial_new.getResult())
        End If
        dial_new.Dispose()
        populate_list()
    End Sub

    Private Sub DEL_BUT_Click(sender As System.Object, e As System.EventArgs) Handles DEL_BUT.Click
        ' The selected id fills the confirmation text, and only a Yes answer clears the entry.
        If MsgBox(String.Format(Funzioni.GetMess(110), SEL_ID.Text), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Funzioni.ProjMan.clear_dab_entry(meENTRY)
        End If
        populate_list()
    End Sub


    Private Sub sel_sel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SEL_LST.Click, SEL_LST.SelectedIndexChanged
        If SEL_LST.SelectedIndex > -1 Then
            SEL_ID.Text = ""
            DEST_TEXT.Text = ""
            meENTRY = Funzioni.ProjMan.get_dab_entry(SEL_LST.SelectedItem.ToString)
            SEL_ID.Text = meENTRY.get_id()
            DEST_TEXT.Text = meENTRY.get_dest()
            ' Edit and delete are offered only for entries whose destination contains "GL:", and
            ' then only when loop_configuration is True.
            If Not DEST_TEXT.Text.Contains("GL:") Then
                EDIT_BUT.Enabled = False
                DEL_BUT.Enabled = False
            Else
                EDIT_BUT.Enabled = loop_configuration
                DEL_BUT.Enabled = loop_configuration
            End If

        Else
            SEL_LST.ClearSelected()
            EDIT_BUT.Enabled = False
            DEL_BUT.Enabled = False
        End If
    End Sub

    Private Sub close_sel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DIAL_DATA_OK.Click

        ' Setting DialogResult closes the modal form with OK.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
