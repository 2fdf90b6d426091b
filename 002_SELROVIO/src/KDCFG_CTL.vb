' Edits one keyboard of a plant. The constructor fills the labels, the equalizer, the bus options,
' the name, the key tree, the key buttons and the list of free bus ids from the keyboard and plant
' it is given. The three message buttons and the dialer button open a per-key dialog. Its outcome
' is stored in the keyboard and reported to the project manager, and then the tree, the buttons
' and the equalizer's availability are rebuilt. A right-click menu deletes a key, using the index
' remembered by the mouse-down handler. OK copies the controls back into the keyboard and raises
' result.
Imports SELROVIO_LIB
Imports SELROVIO_LIB.header
Partial Public Class KDCFG_CTL


    ''' <summary>
    ''' Raised with OK after the controls are written back, or with Cancel; both pass the same
    ''' keyboard object that the constructor received.
    ''' </summary>
    Public Event result(ByVal dr As DialogResult, kbd As KeyboardModule.Keyboard)

    Private meKBD As KeyboardModule.Keyboard
    Private impianto As plant.tPLANT
    ''' <summary>
    ''' Zero-based index of the key whose button was last right-clicked; show_dropdown sets it and
    ''' kmnuDelKey_Click reads it.
    ''' </summary>
    Private tasto_premuto As Integer


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
    Public Sub New(cfgKBD As KeyboardModule.Keyboard, imp As plant.tPLANT)
        Me.New()

        ' set label
        Me.KEY_SETTINGS_GRP.Text = Funzioni.GetMess(136)
        Label2.Text = Funzioni.GetMess(184)
        Label1.Text = Funzioni.GetMess(320)
        KBD_NAME_LAB.Text = Funzioni.GetMess(154)
        MIC_CHECK.Text = Funzioni.GetMess(228)
        KBD_CANC_BUT.Text = Funzioni.GetMess(25)
        KBD_SETTINGS_GRP.Text = Funzioni.GetMess(99)
        kmnuDelKey.Text = Funzioni.GetMess(54)
        GroupBox2.Text = Funzioni.GetMess(302)
        Dim v, b, m, t As Integer
        ' The equalizer panel starts from the keyboard's mean volume, bass, mid and treble values.
        cfgKBD.GetEqualizerMeanValues(v, b, m, t)
        EQ_VOL_PAN.cfgEQ(v, b, m, t, "")
        ' meKBD and impianto are set before EnableEqualizer and the fill steps below, because each
        ' of them reads these fields.
        meKBD = cfgKBD
        impianto = imp
        EnableEqualizer()
        ' One bus option is checked when the bus is "0" or "1"; any other value leaves both clear.
        KBD_BUS_0.Checked = (meKBD.get_bus() = "0")
        KBD_BUS_1.Checked = (meKBD.get_bus() = "1")
        MIC_CHECK.Checked = meKBD.checkMIC
        KBD_NAME.Text = meKBD.name
        populate_tree()
        update_buttons()
        update_valid_addresses(meKBD.get_id())
    End Sub
    Sub EnableEqualizer()
        ' The equalizer is usable only while at least one key is valid; it is re-evaluated after
        ' each key edit or deletion.
        EQ_VOL_PAN.Enabled = meKBD.AtLeastOneKeysIsValid
    End Sub
    Sub populate_tree()
        KEYS_TREE.Nodes.Clear()
        ' Indexes 0 to 4 are listed with 3 skipped; a node's name is the one-based key number, so
        ' index 4 gives node "5".
        For n = 0 To 4
            If n = 3 Then
                Continue For
            End If
            Dim k As New TreeNode
            With k
                .Name = (n + 1).ToString
                ' An empty key shows only a fixed message. Other types show the pack name with
                ' ALL, a DIALER label, or the destination resolved against the plant, and list the
                ' pack's audio sequence as child nodes.
                Select Case meKBD.keys(n).type
                    Case KeyType.NONE
                        .Text = Funzioni.GetMess(212)
                    Case KeyType.ALL_KEY
                        .Text = (n + 1).ToString & " - " & meKBD.keys(n).exPACK.name & " - ALL"
                        .Nodes.AddRange(get_tree(meKBD.keys(n).exPACK.payload))
                    Case KeyType.DIALER_KEY
                        .Text = "DIALER - " & meKBD.keys(n).exPACK.name
                        .Nodes.AddRange(get_tree(meKBD.keys(n).exPACK.payload))
                    Case Else
                        .Text = (n + 1).ToString & " - " & meKBD.keys(n).exPACK.name & " - " & Funzioni.get_destination_name_loop(meKBD.keys(n).exPACK.destination, impianto)
                        .Nodes.AddRange(get_tree(meKBD.keys(n).exPACK.payload))
                End Select
            End With
            KEYS_TREE.Nodes.Add(k)
        Next
    End Sub
    ''' <summary>
    ''' Builds one child node per audio entry and stops at the first NONE. If entry 2 is NONE, ReDim
    ''' Preserve audio(1) keeps two nodes. If entry 0 is NONE, audio(-1) gives an empty array. With
    ''' no NONE, all three slots are filled.
    ''' </summary>
    Function get_tree(snd As exec_pack.soundPak) As TreeNode()
        Dim audio(2) As TreeNode
        For n = 0 To 2
            Dim x As exec_pack.audioInfo = snd.seq(n)
            If x.type = AudioType.NONE Then
                ReDim Preserve audio(n - 1)
                Exit For
            End If
            audio(n) = New TreeNode(Funzioni.convert_audio_names_type(x.type))
        Next
        Return audio
    End Function
    Sub update_valid_addresses(identificativo As String)

        ' rileva gli identificativi in uso
        ' popola la comboBox affinché l'utente possa scegliere un identificativo non in uso
        Dim kbds As List(Of KeyboardModule.Keyboard) = impianto.tastiere
        KBD_BUS_ID.Items.Clear()
        Dim usato As Boolean
        ' Each id from 1 to MAXIMUM_KEYBOARD_BUS is offered unless another keyboard holds it. The
        ' edited keyboard's own id is excluded from the check, so it stays listed: with ids 1 and
        ' 3 in use, editing 3 hides 1 and shows 3. Ids are compared with CInt, so they must be
        ' numeric text.
        For ID = 1 To MAXIMUM_KEYBOARD_BUS
            usato = False
            For index = 0 To kbds.Count - 1
                If CInt(kbds(index).get_id()) = ID And CInt(kbds(index).get_id()) <> CInt(identificativo) Then
                    usato = True
                End If
            Next
            If usato = False Then
                KBD_BUS_ID.Items.Add(ID)
            End If
        Next
        ' The items are Integers, so selecting by CInt shows the current id as selected.
        KBD_BUS_ID.SelectedItem = CInt(identificativo)
    End Sub
    Private Sub KBD_CANC_BUT_Click(sender As Object, e As EventArgs) Handles KBD_CANC_BUT.Click
        RaiseEvent result(Windows.Forms.DialogResult.Cancel, meKBD)
    End Sub

    Private Sub save_state(sender As Object, e As EventArgs) Handles KBD_OK_BUT.Click
        ' salva lo stato dei controlli in memoria
        ' aggiorna impianto in memoria
        ' aggiorna lo stato del project manager
        If KBD_BUS_0.Checked Then
            meKBD.set_bus("0")
        End If
        If KBD_BUS_1.Checked Then
            meKBD.set_bus("1")
        End If
        ' The selected Integer id is stored back as text, the same form get_id returns.
        meKBD.set_id(KBD_BUS_ID.SelectedItem.ToString)
        If MIC_CHECK.Checked Then
            meKBD.checkMIC = True
        End If
        ' An empty name box keeps the previous name.
        If KBD_NAME.Text <> "" Then
            meKBD.name = KBD_NAME.Text
        End If
        meKBD.UpdateEqualizerValues(EQ_VOL_PAN.NUM_VOL.Value, EQ_VOL_PAN.NUM_BASS.Value, EQ_VOL_PAN.NUM_MID.Value, EQ_VOL_PAN.NUM_TREB.Value)
        ObjManager.update_save_button()
        RaiseEvent result(Windows.Forms.DialogResult.OK, meKBD)
    End Sub

    Private Sub K_BUT_Click(sender As Object, e As EventArgs) Handles K_BUT_1.Click, K_BUT_2.Click, K_BUT_3.Click
        Dim cmd As String = CType(sender, Button).Name
        ' The third part of the button name after splitting on "_" is the one-based key number, so
        ' K_BUT_2 edits index 1.
        Dim num As Integer = cmd.Split("_")(2)
        edit_key(num - 1)
        EnableEqualizer()
    End Sub
    Sub edit_key(i As Integer)
        Dim ris As DialogResult = keyCONFIG(i)
        ' OK, Cancel and Abort all report the key to the project manager; meKBD.keys(i) then holds
        ' whatever keyCONFIG stored.
        If ris = Windows.Forms.DialogResult.OK Or ris = Windows.Forms.DialogResult.Cancel Or ris = Windows.Forms.DialogResult.Abort Then
            Funzioni.ProjMan.update_key_proj(meKBD.keys(i), i, meKBD.uniqueID, impianto)
        End If
        populate_tree()
        update_buttons()

    End Sub
    ''' <summary>
    ''' Returns the dialog outcome, forced to OK for keys that are not loop keys, which edit_key
    ''' uses to decide whether to notify the project manager.
    ''' </summary>
    Function keyCONFIG(i As Integer) As DialogResult
        Dim tasto As KeyboardModule.tKey = meKBD.keys(i)
        ' As on the other keyboards, an empty key can be set up only on a master plant, and then
        ' as a loop key; loop keys are edited as such, the others keep the plant's own setup.
        If tasto.type = KeyType.NONE Then
            If Not impianto.ismaster Then
                MessageBox.Show(Funzioni.GetMess(403), Funzioni.GetMess(402), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return DialogResult.Cancel
            End If
            ' An empty key gets a fresh sound packet before the dialog opens; the loop_key test
            ' below also counts NONE, so it is edited as a loop key.
            tasto.exPACK.init_pack(PackType.SOUND_PACKET, False)
        End If
        Dim loop_key As Boolean = tasto.type = KeyType.NONE Or tasto.type = KeyType.ETH_KEY Or tasto.type = KeyType.CMD_KEY Or tasto.type = KeyType.ALARM_KEY
        Dim KCFG As New KEY_CONFIG(tasto, loop_key, impianto)
        KCFG.ShowDialog()
        Dim ris As DialogResult = KCFG.DialogResult
        If Not loop_key Then
            ' The key is stored and saving enabled whatever the dialog returned.
            ris = DialogResult.OK
            ObjManager.update_save_button()
            meKBD.set_key(i, KCFG.returnKEY)
        ElseIf ris = DialogResult.OK Then
            ' Saving is enabled only when the returned key differs.
            If Not tasto.Equals(KCFG.returnKEY()) Then ObjManager.update_save_button()
            meKBD.set_key(i, KCFG.returnKEY)
        ElseIf ris = DialogResult.Abort Then
            ' Abort is a deleted key: it is always stored.
            ObjManager.update_save_button()
            meKBD.set_key(i, KCFG.returnKEY)
        End If
        ' The dialog is disposed only after returnKEY has been read.
        KCFG.Dispose()
        Return ris
    End Function

    Sub update_buttons()
        ' The message buttons and the dialer button show the name of the pack their key sends,
        ' empty while it is not configured.
        K_BUT_1.Text = meKBD.keys(0).exPACK.name
        K_BUT_2.Text = meKBD.keys(1).exPACK.name
        K_BUT_3.Text = meKBD.keys(2).exPACK.name
        ' PCK_SEL_BUT shows key index 4, the same key PCK_SEL_BUT_Click edits.
        PCK_SEL_BUT.Text = meKBD.keys(4).exPACK.name
    End Sub

    Private Sub show_dropdown(sender As Object, e As MouseEventArgs) Handles K_BUT_1.MouseDown, K_BUT_2.MouseDown, K_BUT_3.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim nome As String = CType(sender, Button).Name
            ' Stores the zero-based index for the delete menu item; the menu tag uses the last
            ' character of the button name, e.g. MENU2 for K_BUT_2.
            tasto_premuto = CInt(nome.Split("_")(2)) - 1
            kMNU.Tag = "MENU" & sender.name.ToString.ToCharArray.Last
            kMNU.Show(MousePosition)
        End If
    End Sub

    Private Sub kmnuDelKey_Click(sender As Object, e As EventArgs) Handles kmnuDelKey.Click
        Dim indice As Integer = tasto_premuto
        Dim exK As KeyboardModule.tKey = meKBD.keys(indice)
        ' Deleting an empty key is refused with a message; otherwise the user must confirm with OK
        ' before anything changes.
        If exK.type = KeyType.NONE Then
            MsgBox(Funzioni.GetMess(395), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If MsgBox(Funzioni.GetMess(108), MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            Exit Sub
        End If
        ' The deleted key is passed to the project manager; the refresh steps that follow read
        ' meKBD.keys again.
        exK.DeleteKey()
        Funzioni.ProjMan.update_key_proj(exK, indice, meKBD.uniqueID, impianto)
        ObjManager.update_save_button()
        EnableEqualizer()
        populate_tree()
        update_buttons()
    End Sub

    Private Sub PCK_SEL_BUT_Click(sender As Object, e As EventArgs) Handles PCK_SEL_BUT.Click
        edit_key(4)
    End Sub

    Private Sub AB_SHOW_BUT_Click(sender As Object, e As EventArgs) Handles AB_SHOW_BUT.Click
        ' Shows DIAL_SEL for this plant modally with True; nothing is read back from it before it
        ' is disposed.
        Dim dialSel As New DIAL_SEL(True, Me.impianto)
        dialSel.ShowDialog()
        dialSel.Dispose()
    End Sub
End Class
