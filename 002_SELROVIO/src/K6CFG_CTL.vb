Public Class K6CFG_CTL
    Dim meKBD As SELROVIO_LIB.KeyboardModule.Keyboard 'istanza della tastiera da configurare
    Dim impianto As SELROVIO_LIB.plant.tPLANT 'istanza dell'impianto di cui fa parte la tastiera configurata
    Dim tasto_premuto As Integer 'memorizza l'ultimo tasto premuto per configurazione

    ''' <summary>
    ''' Raised with OK or Cancel and the same meKBD instance. Key edits are already written to meKBD
    ''' and the project by then, so Cancel does not undo them.
    ''' </summary>
    Public Event result(ByVal dr As DialogResult, ByVal kbd As SELROVIO_LIB.KeyboardModule.Keyboard)

    Public Sub New(ByVal cfgKBD As SELROVIO_LIB.KeyboardModule.Keyboard, ByVal imp As SELROVIO_LIB.plant.tPLANT)
        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()

        'impostazione delle label della tastiera
        Me.KBD_NAME_LAB.Text = SELROVIO_LIB.Funzioni.GetMess(154) 'name
        Me.MIC_CHECK.Text = SELROVIO_LIB.Funzioni.GetMess(228) 'mic
        Me.KEY_SETTINGS_GRP.Text = SELROVIO_LIB.Funzioni.GetMess(136) 'key settings
        Me.KBD_SETTINGS_GRP.Text = SELROVIO_LIB.Funzioni.GetMess(99) 'kbd settings
        Me.kmnuDelKey.Text = SELROVIO_LIB.Funzioni.GetMess(54) 'remove config
        Me.KBD_CANC_BUT.Text = SELROVIO_LIB.Funzioni.GetMess(25) 'cancel

        Me.GroupBox1.Text = SELROVIO_LIB.Funzioni.GetMess(302) 'Equalizer
        'impostazione dei valori di equalizzazione e pan
        Dim volL As Integer
        Dim bass As Integer
        Dim mid As Integer
        Dim treb As Integer
        cfgKBD.GetEqualizerMeanValues(volL, bass, mid, treb)
        Me.EQ_VOL_PAN.cfgEQ(volL, bass, mid, treb, "")

        meKBD = cfgKBD
        impianto = imp
        ' Must run after meKBD is assigned. The equalizer stays disabled until at least one key is
        ' valid.
        Me.EnableEqualizer()

        KBD_BUS_0.Checked = meKBD.get_bus() = "0"
        KBD_BUS_1.Checked = meKBD.get_bus() = "1"

        Me.MIC_CHECK.Checked = meKBD.checkMIC

        Me.KBD_NAME.Text = meKBD.name

        'popolazione struttura tasti configurati
        populate_tree()

        'attivazione dei pulsanti secondo lo stato
        update_buttons()

        'popolazione combobox indirizzi
        update_valid_addresses(meKBD.get_id())
    End Sub

    Public Sub populate_tree()
        Dim treNode As System.Windows.Forms.TreeNode 'nodo da inserire
        KEYS_TREE.Nodes.Clear() 'ripulisce struttura ad albero TREE_KEYS
        ' Seven keys, 0 to 6. The node Name is the 1-based key number.
        For i As Integer = 0 To 6
            treNode = New System.Windows.Forms.TreeNode
            With treNode
                .Name = (i + 1).ToString()
                Select Case meKBD.keys(i).type
                    Case SELROVIO_LIB.header.KeyType.NONE
                        .Text = SELROVIO_LIB.Funzioni.GetMess(212) 'not configured
                    Case SELROVIO_LIB.header.KeyType.ALL_KEY
                        .Text = (i + 1).ToString() + " - " + meKBD.keys(i).exPACK.name + " - ALL"
                        .Nodes.AddRange(get_tree(Me.meKBD.keys(i).exPACK.payload))
                    Case Else
                        .Text = (i + 1).ToString() + " - " + meKBD.keys(i).exPACK.name + " - " + SELROVIO_LIB.Funzioni.get_destination_name_loop(meKBD.keys(i).exPACK.destination, impianto) 'name dest1-dest2
                        .Nodes.AddRange(get_tree(meKBD.keys(i).exPACK.payload))
                End Select
            End With
            KEYS_TREE.Nodes.Add(treNode)
        Next
    End Sub

    ''' <summary>
    ''' Builds one child node per audio step, reading at most three and stopping at the first step
    ''' of type none. A sequence of [a, b, none] gives two nodes. If the first step is none, ReDim
    ''' to -1 leaves an empty array, so the key gets no children.
    ''' </summary>
    Public Function get_tree(ByVal snd As SELROVIO_LIB.exec_pack.soundPak) As System.Windows.Forms.TreeNode()
        Dim t(2) As System.Windows.Forms.TreeNode
        For i = 0 To 2
            If snd.seq(i).type = SELROVIO_LIB.header.AudioType.none Then
                ReDim Preserve t(i - 1)
                Exit For
            Else
                t(i) = New System.Windows.Forms.TreeNode(SELROVIO_LIB.Funzioni.convert_audio_names_type(snd.seq(i).type))
            End If
        Next
        get_tree = t
    End Function

    ''' <summary>
    ''' Offers bus ids 1 to 54, leaving out any id held by another keypad in the plant. This
    ''' keypad's own id stays in the list. For example, if others use 3 and 5 and this one is 5, the
    ''' list has 5 but not 3. Every id must be numeric, or CInt throws.
    ''' </summary>
    Public Sub update_valid_addresses(ByVal identificativo As String)
        Dim kbds As List(Of SELROVIO_LIB.KeyboardModule.Keyboard) = impianto.tastiere

        Me.KBD_BUS_ID.Items.Clear()
        Dim exist As Boolean
        For i As Integer = 1 To SELROVIO_LIB.header.MAXIMUM_KEYBOARD_BUS
            exist = False
            For j As Integer = 0 To kbds.Count - 1
                If CInt(kbds(j).get_id()) = i And CInt(kbds(j).get_id()) <> CInt(identificativo) Then
                    exist = True
                End If
            Next
            If exist = False Then
                KBD_BUS_ID.Items.Add(i)
            End If
        Next

        ' Items are boxed Integers, so the selection has to be set with an Integer, not the id
        ' string.
        KBD_BUS_ID.SelectedItem = CInt(identificativo)
    End Sub

    'MANAGE RESULT
    Private Sub KBD_CANC_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KBD_CANC_BUT.Click
        RaiseEvent result(DialogResult.Cancel, meKBD)
    End Sub

    Private Sub save_state(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KBD_OK_BUT.Click

        ' If neither radio button is checked, the bus stays unchanged.
        If (Me.KBD_BUS_0.Checked) Then 'BUS_0
            meKBD.set_bus("0")
        End If
        If (Me.KBD_BUS_1.Checked) Then 'BUS_1 
            meKBD.set_bus("1")
        End If

        'bus id
        meKBD.set_id(KBD_BUS_ID.SelectedItem.ToString())

        'mic control
        If Me.MIC_CHECK.Checked Then
            meKBD.checkMIC = True
        End If

        'name
        If Me.KBD_NAME.Text <> "" Then
            meKBD.name = Me.KBD_NAME.Text
        End If

        Dim vol As Integer = Convert.ToInt32(EQ_VOL_PAN.NUM_VOL.Value)
        Dim bass As Integer = Convert.ToInt32(EQ_VOL_PAN.NUM_BASS.Value)
        Dim mid As Integer = Convert.ToInt32(EQ_VOL_PAN.NUM_MID.Value)
        Dim treb As Integer = Convert.ToInt32(EQ_VOL_PAN.NUM_TREB.Value)
        meKBD.UpdateEqualizerValues(vol, bass, mid, treb)

        ObjManager.update_save_button()

        RaiseEvent result(DialogResult.OK, meKBD)
    End Sub

    'MANAGE KEYS CONFIGURATION
    Private Sub K_BUT_CLICK(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles K_BUT_1.Click, K_BUT_2.Click, K_BUT_3.Click, K_BUT_4.Click, K_BUT_5.Click, K_BUT_6.Click, K_BUT_7.Click
        Dim nome As String = CType(sender, Button).Name
        ' Depends on button names of the form K_BUT_n, where part 2 is the key number 1 to 7.
        ' Renaming a button breaks this.
        Dim num As Integer = nome.Split("_")(2)
        edit_key(num - 1)
        EnableEqualizer()
        populate_tree()
    End Sub

    Sub EnableEqualizer()
        Me.EQ_VOL_PAN.Enabled = meKBD.AtLeastOneKeysIsValid()
    End Sub

    Sub edit_key(ByVal i As Integer)
        Dim dr As DialogResult
        dr = keyCONFIG(i)
        ' Cancel and Abort also push the key to the project, not just OK.
        If dr = DialogResult.OK Or dr = DialogResult.Cancel Or dr = DialogResult.Abort Then 'aggiorna progetto
            SELROVIO_LIB.Funzioni.ProjMan.update_key_proj(meKBD.keys(i), i, meKBD.uniqueID, impianto)
        End If
        populate_tree() 'ripopola albero
        update_buttons() 'aggiorna comandi
    End Sub

    Public Function keyCONFIG(ByVal i As Integer) As System.Windows.Forms.DialogResult
        Dim tmp_key As SELROVIO_LIB.KeyboardModule.tKey 'appoggio per configurazione tasto
        tmp_key = meKBD.keys(i)
        ' NONE keys can be set up only on a master plant. Otherwise the user gets a warning and
        ' Cancel is returned.
        If tmp_key.type = SELROVIO_LIB.header.KeyType.NONE Then 'chiamata master
            If impianto.ismaster Then
                tmp_key.exPACK.init_pack(SELROVIO_LIB.header.PackType.SOUND_PACKET, False)
                Dim cfg As New KEY_CONFIG(tmp_key, True, impianto)
                cfg.ShowDialog() 'visualizza finestra di configurazione
                Dim dresult As System.Windows.Forms.DialogResult = cfg.DialogResult
                If dresult = DialogResult.OK Then 'ritorno ok
                    ' The save button is flagged only when the returned key differs from the one
                    ' passed in.
                    If Not Equals(tmp_key, cfg.returnKEY) Then
                        ObjManager.update_save_button() 'attiva pulsante save
                    End If
                    meKBD.set_key(i, cfg.returnKEY) 'aggiorna stato tastiera
                End If
                ' Abort means a reset: the returned key is always stored and the save button is
                ' flagged.
                If dresult = DialogResult.Abort Then 'ritorno reset
                    ObjManager.update_save_button() 'attiva pulsante save
                    meKBD.set_key(i, cfg.returnKEY) 'aggiorna stato tastiera
                End If
                cfg.Dispose()
                Return dresult
            Else
                MessageBox.Show(SELROVIO_LIB.Funzioni.GetMess(403), SELROVIO_LIB.Funzioni.GetMess(402), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return DialogResult.Cancel
            End If
        ElseIf tmp_key.type = SELROVIO_LIB.header.KeyType.ETH_KEY Or tmp_key.type = SELROVIO_LIB.header.KeyType.CMD_KEY Or tmp_key.type = SELROVIO_LIB.header.KeyType.ALARM_KEY Then
            Dim cfg As New KEY_CONFIG(tmp_key, True, impianto)
            cfg.ShowDialog() 'visualizza finestra di configurazione
            Dim dresult As System.Windows.Forms.DialogResult = cfg.DialogResult
            If dresult = DialogResult.OK Then 'ritorno ok
                If Not Equals(tmp_key, cfg.returnKEY) Then
                    ObjManager.update_save_button() 'attiva pulsante save
                End If
                meKBD.set_key(i, cfg.returnKEY) 'aggiorna stato tastiera
            End If
            If dresult = DialogResult.Abort Then 'ritorno reset
                ObjManager.update_save_button() 'attiva pulsante save
                meKBD.set_key(i, cfg.returnKEY) 'aggiorna stato tastiera
            End If
            cfg.Dispose()
            Return dresult
        Else
            ' For other key types, the returned key is stored and save is flagged whatever the
            ' dialog result, and OK is always returned.
            Dim cfg As New KEY_CONFIG(tmp_key, False, impianto)
            cfg.ShowDialog() 'visualizza finestra di configurazione
            ObjManager.update_save_button() 'attiva pulsante save
            meKBD.set_key(i, cfg.returnKEY) 'aggiorna stato vettore totale
            cfg.Dispose()
            Return DialogResult.OK
        End If
    End Function

    Sub update_buttons()
        ' Button K_BUT_n shows the name of the pack key n - 1 sends, empty while it is not
        ' configured.
        For i As Integer = 0 To 6
            Me.Controls.Find("K_BUT_" & (i + 1).ToString(), True)(0).Text = meKBD.keys(i).exPACK.name
        Next
    End Sub

    'MANAGE DROP DOWN MENU
    Private Sub kmnuDelKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kmnuDelKey.Click

        Dim i = tasto_premuto
        Dim keyTMP As SELROVIO_LIB.KeyboardModule.tKey = meKBD.keys(i)
        ' Only ETH_KEY keys can have their configuration removed from this menu.
        If Not keyTMP.type = SELROVIO_LIB.header.KeyType.ETH_KEY Then
            MsgBox(SELROVIO_LIB.Funzioni.GetMess(395), MsgBoxStyle.Exclamation) 'can not erase configuration
        Else
            Dim msgResult As MsgBoxResult = MsgBox(SELROVIO_LIB.Funzioni.GetMess(108), MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) 'erase configuration?
            If Not msgResult = MsgBoxResult.Ok Then
                Exit Sub
            End If
            keyTMP.DeleteKey()
            'aggiorna smartmaster
            SELROVIO_LIB.Funzioni.ProjMan.update_key_proj(keyTMP, i, meKBD.uniqueID, impianto)
            ObjManager.update_save_button()
            ' Removing a key can leave no valid key, so the equalizer state is recomputed.
            EnableEqualizer()
            populate_tree()
            update_buttons()
        End If
    End Sub

    Private Sub show_dropdown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles K_BUT_4.MouseDown, K_BUT_1.MouseDown, K_BUT_2.MouseDown, K_BUT_3.MouseDown, K_BUT_5.MouseDown, K_BUT_6.MouseDown, K_BUT_7.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim n As String = CType(sender, System.Windows.Forms.Button).Name
            ' Stores the 0-based key index here, because the menu click handler has no other way
            ' to know which button opened the menu.
            tasto_premuto = CInt(n.Split("_")(2)) - 1
            ' Takes only the last character of the name, so it holds only for single-digit key
            ' numbers.
            Me.kMNU.Tag = "MENU" & sender.name.ToString.ToCharArray.Last 'seleziona tasto
            Me.kMNU.Show(System.Windows.Forms.Control.MousePosition)
        End If
    End Sub

End Class
