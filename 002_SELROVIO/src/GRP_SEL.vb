' Dialog that lists the project's user groups sorted by name and lets the user create, edit or
' delete them. Each list item's Tag holds the group's fakebus value, which is used to fetch the
' group again from Funzioni.ProjMan. The current selection sets meGRP and enables or disables the
' edit and delete buttons. Every create, edit or delete path ends by rebuilding the list, and
' changes call ObjManager.update_save_button.
Imports SELROVIO_LIB

Partial Public Class GRP_SEL

    'Internal variables


    Private meGRP As grp.tGRP

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Edit and delete start disabled because nothing is selected until the user picks an item.
        EDIT_GRP_BUT.Enabled = False
        DEL_GRP_BUT.Enabled = False
        Me.GRP_LAB.Text = Funzioni.GetMess(28) & ":"
        Me.DEL_GRP_BUT.Text = Funzioni.GetMess(90)
        Me.EDIT_GRP_BUT.Text = Funzioni.GetMess(91)
        Me.NEW_GRP_BUT.Text = Funzioni.GetMess(92)

        Me.Text = Funzioni.GetMess(27)
        Me.GRP_LSTW.LargeImageList = Me.imgLST
        'Add the user groups to the listview
        populate_list_view()
        'Get group image
        imgLST.Images.Add(My.Resources.btnGRP)
        AddHandler NEW_GRP_BUT.Click, AddressOf new_group
        AddHandler DEL_GRP_BUT.Click, AddressOf del_group
    End Sub

    Public Sub populate_list_view()
        Dim newItem As ListViewItem
        Me.GRP_LSTW.Items.Clear()
        Dim USER_GRP_LIST As New List(Of grp.tGRP)

        For Each USER_GRP As grp.tGRP In Funzioni.ProjMan.get_user_groups()
            USER_GRP_LIST.Add(USER_GRP)
        Next

        ' Sorts ascending by name with String.CompareTo, so groups named "Beta" and "Alpha" appear
        ' as Alpha, Beta.
        USER_GRP_LIST.Sort(Function(ByVal x As grp.tGRP, ByVal y As grp.tGRP) x.name.CompareTo(y.name))

        For Each user_GRP As grp.tGRP In USER_GRP_LIST
            ' Image index 0 points into imgLST, which the constructor fills with the group icon.
            newItem = New ListViewItem(user_GRP.name, 0)
            newItem.Tag = user_GRP.fakebus
            Me.GRP_LSTW.Items.Add(newItem)
        Next
        ' Clearing the items raises no SelectedIndexChanged, so the old selection is dropped here.
        get_selected_group(Nothing, Nothing)
    End Sub

    Private Sub get_selected_group(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRP_LSTW.SelectedIndexChanged
        If GRP_LSTW.SelectedItems.Count > 0 Then
            EDIT_GRP_BUT.Enabled = True
            DEL_GRP_BUT.Enabled = True
            meGRP = Nothing
            ' The fakebus string stored in Tag is the key used to look the group up again.
            meGRP = Funzioni.ProjMan.get_user_group(GRP_LSTW.SelectedItems(0).Tag.ToString)
        Else
            EDIT_GRP_BUT.Enabled = False
            DEL_GRP_BUT.Enabled = False
            meGRP = Nothing
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub edit_group(ByVal sender As Object, ByVal e As System.EventArgs) Handles EDIT_GRP_BUT.Click, GRP_LSTW.DoubleClick
        Dim oldGRP As grp.tGRP = Nothing
        Dim updatedGRP As grp.tGRP = Nothing

        If GRP_LSTW.SelectedItems.Count = 0 Then Exit Sub

        oldGRP = Funzioni.ProjMan.get_user_group(GRP_LSTW.SelectedItems(0).Tag.ToString)

        Dim editGRP As New GRP_CFG(oldGRP)
        If editGRP.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' The save button is flagged only when the returned group differs from the stored one.
            If Not oldGRP.Equals(editGRP.returnGRP()) Then ObjManager.update_save_button()

            updatedGRP = editGRP.returnGRP()
            'update project values
            Funzioni.ProjMan.update_user_group_proj(updatedGRP)
        End If
        ' The list is rebuilt even when the dialog is cancelled, which resets the selection and
        ' the buttons.
        populate_list_view()
    End Sub

    Private Sub new_group(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newGRP As New grp.tGRP
        ' Gets a fresh address from the project manager before the group is shown for
        ' configuration.
        newGRP.fakebus = Funzioni.ProjMan.get_new_user_group_address()
        ' GRP_CFG reads the members, so the list must exist even while empty.
        newGRP.clear_members()

        Dim editGRP As New GRP_CFG(newGRP)
        If editGRP.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Funzioni.ProjMan.add_user_group(editGRP.returnGRP())
            ObjManager.update_save_button()
        End If
        populate_list_view()
    End Sub

    Private Sub del_group(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button is enabled only while a group is selected, so meGRP holds it.
        Funzioni.ProjMan.remove_user_group(meGRP)
        ' Deleting always flags the save button, with no prompt to confirm.
        ObjManager.update_save_button()
        populate_list_view()
    End Sub

End Class
