' Dialog form that edits one keyboard key's execution pack: name, alarm flag, priority,
' destination, play mode and three chained audio slots. The constructor stores the key, loop flag
' and plant, fills slot 0's choices and loads the stored pack. Selecting slot 0 sets off the
' selection-change handlers, which rebuild slot 1, then slot 2, and reselect their stored types.
' Each slot's extra data (a wave file or a message) lives in the info array and is edited through
' WAV_CONFIG dialogs. On OK, checkPACK writes the form back into the key and validates it; the
' caller reads the key with returnKEY, and DialogResult is OK, Cancel, or Abort after deletion.
Imports SELROVIO_LIB

Public Class KEY_CONFIG
    ''' <summary>
    ''' The key being edited. configure_soundpack reads it, and checkPACK writes the form back into
    ''' it, so returnKEY gives the state from the last check.
    ''' </summary>
    Dim meKEY As KeyboardModule.tKey
    ''' <summary>
    ''' One entry per audio slot, indexed like AUDIO_0..AUDIO_2 and INFO_AUDIO_0..INFO_AUDIO_2. It
    ''' is filled from the stored pack by setAudioPak and by the info buttons, and read by getAudio.
    ''' </summary>
    Dim info(2) As String 'whould've been nice to have as root level attribute of tKey but made more sense like this
    ''' <summary>
    ''' True for a loop key: it changes slot 0's choices in fill_audio0 and makes
    ''' edit_destination_list offer every project destination instead of only the key's own one.
    ''' </summary>
    Dim loop_configuration As Boolean
    ''' <summary>
    ''' Plant used only to name the key's own destination in edit_destination_list.
    ''' </summary>
    Dim impianto As plant.tPLANT

    ''' <summary>
    ''' The key and flags must be stored before fill_audio0 and configure_soundpack, which read
    ''' them. fill_audio0 must run first, so that configure_soundpack can select slot 0 from a
    ''' filled list.
    ''' </summary>
    Sub New(ByVal cfgK As KeyboardModule.tKey, ByVal loop_c As Boolean, ByVal imp As plant.tPLANT)
        InitializeComponent()

        'parte immagine
        KEY_ID_LAB.Text = Funzioni.GetMess(154) & " "
        AUDIOSEQ_GRP.Text = Funzioni.GetMess(207)
        INFO_AUDIO_0.Text = Funzioni.GetMess(205)
        INFO_AUDIO_1.Text = Funzioni.GetMess(205)
        INFO_AUDIO_2.Text = Funzioni.GetMess(205)
        PTY_GRP.Text = Funzioni.GetMess(209)
        KEY_CANC_BUT.Text = Funzioni.GetMess(25)
        TIMES_LAB_GPI_1.Text = Funzioni.GetMess(317)
        PLAYTIME.Text = Funzioni.GetMess(318)
        PLAYLOOP_0.Text = Funzioni.GetMess(319)
        GEN_SND.Text = Funzioni.GetMess(210)
        alarmCHECK.Text = Funzioni.GetMess(161)
        DEF_DEST_LAB.Text = Funzioni.GetMess(120) & ":"
        DEL_BUT.Text = Funzioni.GetMess(109)
        Me.Text = Funzioni.GetMess(53)
        MyBase.Location = New Point(0, 0)

        meKEY = cfgK
        loop_configuration = loop_c
        impianto = imp

        fill_audio0()
        configure_soundpack()
        set_image()
    End Sub

    Private Sub infobut_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles INFO_AUDIO_0.Click, INFO_AUDIO_1.Click, INFO_AUDIO_2.Click
        Dim bin As Button = CType(sender, Button)
        ' The slot index is the third part of the button name, so INFO_AUDIO_2 gives 2; the
        ' buttons must keep that naming pattern.
        Dim bin_ind As Integer = bin.Name.Split("_")(2)
        ' A cancelled WAV_CONFIG returns the file passed in, so cancelling keeps this slot's file.
        info(bin_ind) = getWavINFO(info(bin_ind))
    End Sub
    ''' <summary>
    ''' Opens WAV_CONFIG on the SLU repository with the current file and returns the chosen wave on
    ''' OK, otherwise the file passed in. The dialog is disposed either way.
    ''' </summary>
    Public Function getWavINFO(ByVal thisFILE As String) As String
        Dim ris As String = thisFILE
        Dim thisREPO As SdCardModule.tREPO = Funzioni.ProjMan.get_repo(header.RepoType.SLU_REPO)
        Dim cfgSET As WAV_CONFIG = New WAV_CONFIG(thisREPO, thisFILE)
        If cfgSET.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ris = cfgSET.getWAV()
        End If
        cfgSET.Dispose()
        Return ris
    End Function
    Public Sub fill_audio0()
        ' Slot 0 choices depend on the key: a dialer gets wave and microphone, another key adds
        ' ETH and MSG_ZAC_0, and a loop key gets only ETH, MSG_ZAC_0 and WAVE_ETH.
        If meKEY.type = header.KeyType.DIALER_KEY Then
            AUDIO_0.Items.Clear()
            AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.WAVE_FILE))
            AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.MIC))
        Else
            If Not loop_configuration Then
                AUDIO_0.Items.Clear()
                AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.WAVE_FILE))
                AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.MIC))
                AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.ETH))
                AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.MSG_ZAC_0))
            Else
                AUDIO_0.Items.Clear()
                AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.ETH))
                AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.MSG_ZAC_0))
                AUDIO_0.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.WAVE_ETH))
            End If
        End If
    End Sub
    Public Function returnKEY() As KeyboardModule.tKey
        Return meKEY
    End Function
    ''' <summary>
    ''' Selects the stored type of slot i in its list and restores that slot's info. Changing the
    ''' selection can fire the list's SelectedIndexChanged handler, which rebuilds the next slot.
    ''' </summary>
    Public Sub setAudioPak(ByVal seq As exec_pack.audioInfo(), ByVal i As Integer)

        Select Case i
            Case 0
                AUDIO_0.SelectedItem = Funzioni.convert_audio_names_type(seq(0).type)
            Case 1
                AUDIO_1.SelectedItem = Funzioni.convert_audio_names_type(seq(1).type)
            Case 2
                AUDIO_2.SelectedItem = Funzioni.convert_audio_names_type(seq(2).type)
        End Select
        info(i) = seq(i).info 'index saved into audioInfo.info field
    End Sub

    Public Sub edit_priority_radio()
        ' The radio is found by the name KEY_PTY_ plus the priority, the same pattern
        ' get_radio_priority parses. Removing and re-adding the checked radio moves it to the end
        ' of PTY_GRP.Controls.
        Dim PTY_RAD As RadioButton = PTY_GRP.Controls("KEY_PTY_" & meKEY.exPACK.priority) 'search in PTY_GRP controls specific priority radio
        PTY_RAD.Checked = True
        PTY_GRP.Controls.RemoveByKey("KEY_PTY_" & meKEY.exPACK.priority.ToString)
        PTY_GRP.Controls.Add(PTY_RAD)
    End Sub
    Public Sub edit_destination_list()

        ' ALL and dialer keys get one fixed, disabled entry. A loop key lists every project
        ' destination and selects the one whose key matches. Any other key shows only its own
        ' destination as code, dash, name.
        DEF_DEST_LIST.Items.Clear()
        If meKEY.type = header.KeyType.ALL_KEY Then
            DEF_DEST_LIST.Items.Add("ALL")
            DEF_DEST_LIST.SelectedIndex = 0
            DEF_DEST_LIST.Enabled = False

        ElseIf meKEY.type = header.KeyType.DIALER_KEY Then 'mi sa che non verrà mai eseguito da qui questo settaggio potrebbe essere fatto direttamente solo per tastierini servizio
            DEF_DEST_LIST.Items.Add("DIALER")
            DEF_DEST_LIST.SelectedIndex = 0
            DEF_DEST_LIST.Enabled = False
        Else
            If loop_configuration Then
                Dim pD As List(Of Types.BusItem) = Funzioni.ProjMan.get_all_possible_destinations()
                For rig As Integer = 0 To pD.Count - 1
                    DEF_DEST_LIST.Items.Add(pD(rig).description)
                    If pD(rig).key = meKEY.exPACK.destination Then
                        DEF_DEST_LIST.SelectedIndex = rig
                    End If
                Next
            Else
                ' For example, destination 1:2:3 gives an item starting "1:2:3 - ", which
                ' checkPACK turns back into 1:2:3.
                Dim dest_loop As String = meKEY.exPACK.destination & " - " & Funzioni.get_destination_name_loop(meKEY.exPACK.destination, impianto)
                DEF_DEST_LIST.Items.Add(dest_loop)
                DEF_DEST_LIST.SelectedItem = dest_loop
            End If
        End If
    End Sub

    Public Sub edit_playmode(ByVal playmode As Integer)
        ' A positive play mode is a repeat count shown in PLAY_TIMES; zero or less means loop.
        ' This matches get_sound_pack, which writes 0 for loop.
        If playmode > 0 Then
            PLAYLOOP_0.Checked = False
            PLAY_TIMES.Value = playmode
            PLAYTIME.Checked = True
        Else
            PLAYLOOP_0.Checked = True
            PLAYTIME.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the key's pack in the form. The audio of slot 0 is selected last, so the play mode
    ''' it locks wins over the stored one.
    ''' </summary>
    Public Sub configure_soundpack()
        PE_NAME.Text = meKEY.exPACK.name
        alarmCHECK.Checked = meKEY.exPACK.isALARM
        edit_priority_radio()
        edit_destination_list()
        edit_playmode(meKEY.exPACK.payload.playmode)
        ' Selecting slot 0 also restores slots 1 and 2 through the change handlers.
        setAudioPak(meKEY.exPACK.payload.seq, 0)
    End Sub

    Public Sub set_image()
        If meKEY.type = header.KeyType.DIALER_KEY Then
            KEY_IMG.Image = My.Resources.btnDialer
        Else
            KEY_IMG.Image = My.Resources.BUT_DN
        End If
    End Sub

    ''' <summary>
    ''' A key set up here for the first time becomes a loop key; any other key keeps its type.
    ''' </summary>
    Public Function get_key_type() As header.KeyType
        If meKEY.type = header.KeyType.NONE Then Return header.KeyType.ETH_KEY
        Return meKEY.type
    End Function

    '-------------PACKET PART----------------
    Private Sub save_state(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        ' checkPACK copies the form into meKEY even when it fails. Only a valid pack increments
        ' Funzioni.totPEID and sets OK, which closes a form shown with ShowDialog.
        If checkPACK() Then
            Funzioni.totPEID += 1
            MyBase.DialogResult = DialogResult.OK
        Else
            MsgBox(Funzioni.GetMess(52), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub AUDIO_0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AUDIO_0.SelectedIndexChanged
        ' Slots 1 and 2 are emptied first, so no choice made under the old slot 0 type survives.
        ' With nothing selected in slot 0, they stay empty.
        AUDIO_1.Items.Clear()
        AUDIO_2.Items.Clear()
        If CType(sender, ListBox).SelectedIndex < 0 Then Exit Sub
        ' The panel and play mode are set first. Then slot 1 is rebuilt, and its index 0 selection
        ' rebuilds slot 2. Only then is slot 1's stored type reselected, which rebuilds slot 2
        ' again and restores its stored choice.
        Dim a0TYPE As header.AudioType = setAUDIO0PAN()
        setupAUDIO1(a0TYPE)
        setAudioPak(meKEY.exPACK.payload.seq, 1)

    End Sub
    Public Function setAUDIO0PAN() As header.AudioType
        Dim selTYPE As header.AudioType = Funzioni.convert_audio_type_names(AUDIO_0.SelectedItem.ToString)

        ' MIC and ETH force a single play and disable the loop panel, and PRESET_PA forces loop;
        ' the other types leave the play mode alone. INFO_AUDIO_0 is enabled for WAVE_FILE,
        ' MSG_ZAC_0 and WAVE_ETH and disabled for the other listed types. A type not listed here
        ' changes neither control.
        Select Case selTYPE
            Case header.AudioType.WAVE_FILE
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = True
            Case header.AudioType.MSG_ZAC_0
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = True
            Case header.AudioType.MIC
                PLAYTIME.Checked = True
                PLAY_TIMES.Value = 1
                LOOP_PAN.Enabled = False
                INFO_AUDIO_0.Enabled = False
            Case header.AudioType.TEMPORIZED_LIST
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = False
                info(0) = 1
            Case header.AudioType.CONFIRM
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = False
                info(0) = 0
            Case header.AudioType.ETH
                PLAYTIME.Checked = True
                PLAY_TIMES.Value = 1
                LOOP_PAN.Enabled = False
                INFO_AUDIO_0.Enabled = False
                '--aggiunto 2021: explicitado quel che avveniva di fatto--
            Case header.AudioType.PRESET_PA
                PLAYLOOP_0.Checked = True
                PLAY_TIMES.Value = 1
                LOOP_PAN.Enabled = False
                INFO_AUDIO_0.Enabled = False
                '--------------------------------------------------------

                '--aggiunti 15 Nov 2022--
            Case header.AudioType.WAVE_ETH
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = True

            Case header.AudioType.PRESET_RP
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = False

            Case header.AudioType.PRESET_HR
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = False
        End Select

        Return selTYPE
    End Function

    Public Sub setupAUDIO1(ByVal a0TYPE As header.AudioType)
        ' Entry 0 is the GetMess(211) text and is selected at the end, so slot 1 starts on it.
        ' WAVE_FILE allows wave or microphone next, MIC allows only wave, and the fixed types
        ' listed below disable slot 1. Types not listed leave its enabled state as it was.
        AUDIO_1.Items.Add(Funzioni.GetMess(211))
        Select Case a0TYPE
            Case header.AudioType.WAVE_FILE
                AUDIO_1.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.WAVE_FILE))
                AUDIO_1.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.MIC))
                AUDIO_1.Enabled = True
            Case header.AudioType.MIC
                AUDIO_1.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.WAVE_FILE))
                AUDIO_1.Enabled = True
            Case header.AudioType.CONFIRM, header.AudioType.TEMPORIZED_LIST, header.AudioType.PRESET_PA, header.AudioType.ETH, header.AudioType.MSG_ZAC_0
                AUDIO_1.Enabled = False
        End Select
        AUDIO_1.SelectedIndex = 0
    End Sub

    Public Function checkPACK(Optional ByVal onlycheck As Boolean = False) As Boolean 'preventiva eliminazione
        Dim goon As Boolean = True
        ' Every form value is written into meKEY before validation, so the key is updated even
        ' when the check fails.
        meKEY.exPACK.priority = get_radio_priority()
        meKEY.exPACK.payload = get_sound_pack()
        meKEY.exPACK.isALARM = alarmCHECK.Checked
        meKEY.exPACK.name = PE_NAME.Text
        meKEY.type = get_key_type()
        If meKEY.type = header.KeyType.DIALER_KEY Then
            ' Dialer keys skip destination validation and get the fixed destination F:F:F.
            meKEY.exPACK.destination = "F:F:F"

        Else
            ' An unselected list gives Nothing, which VB compares equal to an empty string, so a
            ' missing destination fails here.
            If DEF_DEST_LIST.SelectedItem = "" Then
                goon = False
                DEF_DEST_LAB.ForeColor = Color.Red
            Else
                DEF_DEST_LAB.ForeColor = Color.Black
                ' The destination code is the text before the first dash, with spaces removed:
                ' "1:2:3 - Hall" gives 1:2:3, and "ALL" stays ALL.
                meKEY.exPACK.destination = DEF_DEST_LIST.SelectedItem.ToString.Split("-")(0).Replace(" ", "")
            End If
        End If
        ' Only the two wave types need a file in info; other types pass with empty info.
        If (meKEY.exPACK.payload.seq(0).type = header.AudioType.WAVE_FILE Or meKEY.exPACK.payload.seq(0).type = header.AudioType.WAVE_ETH) And meKEY.exPACK.payload.seq(0).info = "" Then
            AUDIO_0.ForeColor = Color.Red
            INFO_AUDIO_0.ForeColor = Color.Red
            goon = False
        Else
            AUDIO_0.ForeColor = Color.Black
            INFO_AUDIO_0.ForeColor = Color.Black
        End If
        ' This check runs after the wave check, so its result decides AUDIO_0's colour, while the
        ' wave check's red stays on INFO_AUDIO_0.
        If AUDIO_0.SelectedIndex < 0 Then
            AUDIO_0.ForeColor = Color.Red
            goon = False
        Else
            AUDIO_0.ForeColor = Color.Black
        End If

        Return goon
    End Function

    Public Function get_radio_priority() As Integer
        ' Priority 5 is used when no radio is checked. Otherwise the priority is the part after
        ' the second underscore of the checked radio's name, so KEY_PTY_3 gives 3.
        Dim pri As Integer = 5
        For Each bu As Control In PTY_GRP.Controls
            If TypeOf (bu) Is RadioButton Then
                Dim rb As RadioButton = CType(bu, RadioButton)
                If rb.Checked Then
                    pri = rb.Name.Split("_")(2)
                End If
            End If
        Next
        Return pri
    End Function

    Public Function get_sound_pack() As exec_pack.soundPak
        Dim sp As exec_pack.soundPak
        If PLAYLOOP_0.Checked Then
            sp.playmode = 0
        Else
            sp.playmode = PLAY_TIMES.Value
        End If
        sp.seq = getAudio()
        Return sp
    End Function

    Public Function getAudio() As exec_pack.audioInfo()
        ' Builds all three slots. A slot whose list has no selection keeps the values set by
        ' initINFOTYPE.
        Dim ris(2) As exec_pack.audioInfo
        For i As Integer = 0 To 2
            Dim a As exec_pack.audioInfo = Nothing
            'inizializzazione audioinfo---
            a.initINFOTYPE()
            For Each lst As ListBox In AUDIOSEQ_GRP.Controls.OfType(Of ListBox)()
                If lst.Name = "AUDIO_" & i.ToString Then
                    If lst.SelectedIndex > -1 Then
                        a.type = Funzioni.convert_audio_type_names(lst.SelectedItem.ToString)
                        ' Only file or message types keep their info. For other types, info is
                        ' cleared in the result and in the info array, so switching that slot back
                        ' later starts with no file.
                        If a.type = header.AudioType.MSG_ZAC_0 Or a.type = header.AudioType.WAVE_FILE Or a.type = header.AudioType.WAVE_ETH Then
                            a.info = info(i)
                        Else
                            a.info = ""
                            info(i) = ""
                        End If
                    Else

                    End If
                End If
            Next
            ris(i) = a
        Next
        Return ris
    End Function

    Private Sub KEY_CANC_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KEY_CANC_BUT.Click
        MyBase.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub DEL_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DEL_BUT.Click
        ' Asks for confirmation first; only OK deletes the key.
        If MsgBox(Funzioni.GetMess(107), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            deleteME()
        End If
    End Sub
    Public Sub deleteME()
        meKEY.DeleteKey()
        ' Abort, not Cancel, lets the caller tell a deleted key from an abandoned edit.
        MyBase.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    Private Sub AUDIO_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AUDIO_1.SelectedIndexChanged
        ' Clearing the list from the slot 0 handler can leave no selection; the handler then stops
        ' before reading SelectedItem.
        If CType(sender, ListBox).SelectedIndex < 0 Then Exit Sub
        Dim a1TYPE As header.AudioType = Funzioni.convert_audio_type_names(AUDIO_1.SelectedItem.ToString)
        setupAUDIO2(a1TYPE)
        setAudioPak(meKEY.exPACK.payload.seq, 2)
    End Sub
    ''' <summary>
    ''' Slot 2 is rebuilt from scratch on each change of slot 1. Entry 0 is the GetMess(211) text
    ''' and is selected at the end. WAVE_FILE in slot 1 offers wave and microphone, MIC offers wave,
    ''' and any other type offers only entry 0.
    ''' </summary>
    Public Sub setupAUDIO2(ByVal a1TYPE As String)
        AUDIO_2.Items.Clear()
        AUDIO_2.Items.Add(Funzioni.GetMess(211))
        Select Case a1TYPE
            Case header.AudioType.WAVE_FILE
                AUDIO_2.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.WAVE_FILE))
                ' The microphone entry is left out when the first slot is the microphone.
                If Not (Funzioni.convert_audio_type_names(AUDIO_0.SelectedItem.ToString) = header.AudioType.MIC) Then AUDIO_2.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.MIC))
            Case header.AudioType.MIC
                AUDIO_2.Items.Add(Funzioni.convert_audio_names_type(header.AudioType.WAVE_FILE))
            Case header.AudioType.ETH, header.AudioType.PRESET_PA
        End Select
        AUDIO_2.SelectedIndex = 0
    End Sub
End Class
