' Dialog form that edits one GPI entry's sound pack: its name, alarm flag, priority, destination,
' volume and equalizer, play mode and a three-slot audio sequence. The constructor stores the
' passed configuration and copies its pack into the controls. Choosing audio for slot 0 cascades
' through the list change handlers into slots 1 and 2 and into the play controls. On OK, checkPACK
' writes every control back into the held configuration before validating it, and the form closes
' with OK only when validation passes. Callers then read the result through getGPI, while Cancel
' and deleteME close the form with Cancel and Abort.
Imports SELROVIO_LIB
Imports SELROVIO_LIB.header
Imports SELROVIO_LIB.Types
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.exec_pack
Public Class GPI_CONFIG

    ''' <summary>
    ''' Working copy of the configuration, read by the load methods and overwritten by checkPACK and
    ''' deleteME.
    ''' </summary>
    Private meGPI As gpiconf
    Private abilita_miu As Boolean
    ''' <summary>
    ''' Picks which set of audio types fill_audio0 offers for slot 0.
    ''' </summary>
    Private loop_configuration As Boolean
    ''' <summary>
    ''' File info for audio slots 0 to 2, kept apart from the list boxes. setAudioPak fills it from
    ''' the stored sequence, the info buttons replace it, and getAudio reads it back.
    ''' </summary>
    Private info(2) As String

    Public Sub New(ByVal cfgG As gpiconf, ByVal loop_c As Boolean, abilita As Boolean)
        InitializeComponent()
        KEY_ID_LAB.Text = GetMess(154) + " "
        AUDIOSEQ_GRP.Text = GetMess(207)
        INFO_AUDIO_2.Text = GetMess(205)
        INFO_AUDIO_1.Text = GetMess(205)
        INFO_AUDIO_0.Text = GetMess(205)
        PTY_GRP.Text = GetMess(209)
        KEY_CANC_BUT.Text = GetMess(25)
        TIMES_LAB_GPI_1.Text = GetMess(317)
        PLAYTIME.Text = GetMess(318)
        PLAYLOOP_0.Text = GetMess(319)
        GEN_SND.Text = GetMess(210)
        alarmCHECK.Text = GetMess(161)
        DEF_DEST_LAB.Text = GetMess(120) + ":"

        ' The fields are set before fill_audio0 and configure_soundpack run, since both read
        ' loop_configuration or meGPI.
        meGPI = cfgG
        abilita_miu = abilita
        loop_configuration = loop_c

        KEY_IMG.Image = My.Resources.GPI
        ' The list is filled before configure_soundpack selects the stored slot 0 type, because
        ' selection works by matching an item already in AUDIO_0.
        fill_audio0()
        configure_soundpack()

    End Sub

    Public Function getGPI() As gpiconf
        Return meGPI
    End Function

    Public Sub fill_audio0()
        ' Both sets offer the ZAC message; the other three types differ. A stored type missing
        ' from the chosen set leaves slot 0 unselected, which checkPACK then rejects.
        If Not loop_configuration Then
            AUDIO_0.Items.Clear()
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.WAVE_FILE))
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.ETH))
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.BEEP))
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.MSG_ZAC_0))
        Else
            AUDIO_0.Items.Clear()
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.MSG_ZAC_0))
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.WAVE_ETH))
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.MIC))
            AUDIO_0.Items.Add(convert_audio_names_type(AudioType.TONE))
        End If
    End Sub

    ''' <summary>
    ''' Shows the GPI's pack in the form. The audio of slot 0 is selected last, so the play mode
    ''' it locks wins over the stored one.
    ''' </summary>
    Public Sub configure_soundpack()
        PE_NAME.Text = meGPI.exPack.name
        alarmCHECK.Checked = meGPI.exPack.isALARM
        edit_priority_radio()
        edit_destination_list()
        edit_volume_equalizer(meGPI.exPack.payload)
        edit_playmode(meGPI.exPack.payload.playmode, meGPI.DURATION)
        setAudioPak(meGPI.exPack.payload.seq, 0)
    End Sub

    ''' <summary>
    ''' Selects the stored type of slot i in its list and loads that slot's file info. i must be 0
    ''' to 2, and seq must have an entry at i. Selecting slot 0 or 1 can raise that list's change
    ''' handler, which goes on to the next slot.
    ''' </summary>
    Public Sub setAudioPak(ByVal seq() As audioInfo, ByVal i As Integer)
        Select Case i
            Case 0
                AUDIO_0.SelectedItem = convert_audio_names_type(seq(0).type)
            Case 1
                AUDIO_1.SelectedItem = convert_audio_names_type(seq(1).type)
            Case 2
                AUDIO_2.SelectedItem = convert_audio_names_type(seq(2).type)
        End Select
        info(i) = seq(i).info
    End Sub

    Public Sub edit_volume_equalizer(ByVal sndpack As soundPak)
        EQ_VOL_PAN.cfgEQ(sndpack.vol, sndpack.bass, sndpack.mid, sndpack.treb, "")
    End Sub

    Public Sub edit_destination_list()
        DEF_DEST_LIST.Items.Clear()
        ' Each destination's description is listed, and the entry whose key equals the stored
        ' destination is selected. If several keys match, the last one wins; if none match,
        ' nothing is selected.
        Dim target_list = ProjMan.get_all_possible_destinations()
        For i = 0 To target_list.Count - 1
            DEF_DEST_LIST.Items.Add(target_list(i).description)
            If target_list(i).key = meGPI.exPack.destination Then DEF_DEST_LIST.SelectedIndex = i
        Next
    End Sub

    ''' <summary>
    ''' Shows a stored play mode in three cases. Playmode 0 means looping with no period. A positive
    ''' playmode with no duration means playing that many times. A positive playmode with a duration
    ''' means looping for that period. A negative playmode matches no case and leaves the controls
    ''' as they were.
    ''' </summary>
    Public Sub edit_playmode(ByVal playmode As Integer, Optional ByVal duration As Integer = 0)
        ' NumericUpDown throws when Value exceeds Maximum, so both maxima are raised to fit the
        ' stored values before any Value is set.
        If playmode > PLAY_TIMES.Maximum Then
            PLAY_TIMES.Maximum = playmode + 1
        End If
        If duration > PLAY_PERIOD.Maximum Then
            PLAY_PERIOD.Maximum = duration + 1
        End If
        If playmode = 0 Then
            PLAY_PERIOD.Value = 0
            PLAY_TIMES.Enabled = False
            PLAY_PERIOD.Enabled = True
            LOOP_PAN.Enabled = True
            PLAYLOOP_0.Checked = True
            PLAYTIME.Checked = False
        End If
        If playmode > 0 And duration = 0 Then
            PLAY_TIMES.Value = playmode
            PLAY_PERIOD.Value = 0
            PLAY_TIMES.Enabled = True
            PLAY_PERIOD.Enabled = False
            LOOP_PAN.Enabled = True
            PLAYLOOP_0.Checked = False
            ' Checking PLAYTIME runs its handler, which disables the period box and zeroes it.
            PLAYTIME.Checked = True
        End If
        If playmode > 0 And duration > 0 Then
            ' Setting the period can run PLAY_PERIOD_ValueChanged, which may rewrite PLAY_TIMES,
            ' so the stored count is assigned after it.
            PLAY_PERIOD.Value = duration
            PLAY_TIMES.Value = playmode
            PLAY_TIMES.Enabled = False
            PLAY_PERIOD.Enabled = True
            LOOP_PAN.Enabled = True
            PLAYLOOP_0.Checked = True
            PLAYTIME.Checked = False
        End If
    End Sub

    Private Sub OK_BUT_Click(sender As Object, e As EventArgs) Handles OK_BUT.Click
        save_state()
    End Sub

    ''' <summary>
    ''' Returns the number after the second underscore in the checked radio's name, such as 3 from
    ''' KEY_PTY_3, or 5 when no radio in the group is checked.
    ''' </summary>
    Public Function get_radio_priority() As Integer
        get_radio_priority = 5
        For Each mRADIO As Control In PTY_GRP.Controls
            If TypeOf mRADIO Is RadioButton Then
                With CType(mRADIO, RadioButton)
                    If .Checked Then
                        get_radio_priority = CInt(.Name.Split("_"c)(2))
                    End If
                End With
            End If
        Next
    End Function

    Public Sub edit_priority_radio()
        ' The stored priority must match an existing KEY_PTY_n radio in the group; otherwise
        ' target_radio is Nothing and setting Checked throws.
        Dim target_radio As RadioButton = PTY_GRP.Controls.Item("KEY_PTY_" & meGPI.exPack.priority)
        target_radio.Checked = True
        ' Removing the checked radio and adding it again moves it to the end of the group's
        ' control collection.
        PTY_GRP.Controls.RemoveByKey("KEY_PTY_" & meGPI.exPack.priority.ToString)
        PTY_GRP.Controls.Add(target_radio)
    End Sub

    Public Sub save_state()
        ' checkPACK has already written the controls into meGPI whether or not it passes. On
        ' failure the message is shown and the dialog stays open. totPEID goes up once per
        ' accepted save.
        If checkPACK() Then
            totPEID += 1
            Me.DialogResult = DialogResult.OK
        Else
            MsgBox(GetMess(52), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub KEY_CANC_BUT_Click(sender As Object, e As EventArgs) Handles KEY_CANC_BUT.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Public Function get_sound_pack() As soundPak
        get_sound_pack = New soundPak
        Dim eq = EQ_VOL_PAN.getEQ
        get_sound_pack.vol = eq.vol
        get_sound_pack.bass = eq.bass
        get_sound_pack.mid = eq.mid
        get_sound_pack.treb = eq.treb
        If PLAYLOOP_0.Checked = True Then
            get_sound_pack.playmode = 0
        Else
            get_sound_pack.playmode = Convert.ToInt32(PLAY_TIMES.Value)
        End If

        ' In loop mode with no period the play count is 0.
        If PLAYLOOP_0.Checked And PLAY_PERIOD.Value = 0 Then get_sound_pack.playmode = 0
        If PLAYLOOP_0.Checked And PLAY_PERIOD.Value > 0 Then
            ' meGPI.DURATION is read here, so checkPACK sets it from PLAY_PERIOD before calling
            ' this. The count is duration over audio length plus one, rounded by CInt: 12 over 4
            ' gives 4, and 10 over 3 gives 4.33, rounded to 4. With zero audio length the message
            ' is shown and playmode stays 0.
            If meGPI.AUDIOLEN <> 0 Then
                get_sound_pack.playmode = CInt(meGPI.DURATION / meGPI.AUDIOLEN + 1)
            Else
                MsgBox(GetMess(52), MsgBoxStyle.Critical)
            End If

        End If

        ' Play-times mode takes the count straight from PLAY_TIMES, overriding the loop branches.
        If PLAYTIME.Checked Then get_sound_pack.playmode = Convert.ToInt32(PLAY_TIMES.Value)

        get_sound_pack.seq = getAudio()

    End Function

    Public Function getAudio() As audioInfo()
        ' Builds three fresh entries, one per slot, by finding the list box named AUDIO_i in the
        ' sequence group. A slot with no selection keeps the defaults set by initINFOTYPE.
        Dim seq As audioInfo() = New audioInfo(2) {}
        For i = 0 To 2
            Dim tmpaudio As New audioInfo
            tmpaudio.initINFOTYPE()
            For Each COMB As ListBox In AUDIOSEQ_GRP.Controls.OfType(Of ListBox)()
                If COMB.Name = "AUDIO_" & i.ToString Then
                    If COMB.SelectedIndex > -1 Then
                        tmpaudio.type = convert_audio_type_names(COMB.SelectedItem.ToString)
                        ' Only ZAC messages, wave files and Ethernet waves keep their file info. Any
                        ' other type clears both the returned info and the stored info(i).
                        If tmpaudio.type = AudioType.MSG_ZAC_0 Or tmpaudio.type = AudioType.WAVE_FILE Or tmpaudio.type = AudioType.WAVE_ETH Then
                            tmpaudio.info = info(i)
                        Else
                            tmpaudio.info = ""
                            info(i) = ""
                        End If
                    End If
                End If
            Next
            seq(i) = tmpaudio
        Next
        Return seq
    End Function

    Private Sub AUDIO_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AUDIO_0.SelectedIndexChanged
        ' The dependent lists are cleared before the selection check, so deselecting slot 0 also
        ' empties slots 1 and 2.
        AUDIO_1.Items.Clear()
        AUDIO_2.Items.Clear()
        If CType(sender, ListBox).SelectedIndex < 0 Then Exit Sub
        Dim a0t = setAUDIO0PAN()
        setupAUDIO1(a0t)
        ' Reloads info(1) from the stored sequence and tries to select the stored slot 1 type in
        ' AUDIO_1.
        setAudioPak(meGPI.exPack.payload.seq, 1)
    End Sub

    Public Function setAUDIO0PAN() As audioType
        ' Adjusts the play controls for the chosen slot 0 type and returns that type. A beep
        ' forces play-times mode with one play and locks both the loop panel and the info button.
        ' Wave file and Ethernet types match no case and leave the controls as they are.
        setAUDIO0PAN = convert_audio_type_names(AUDIO_0.SelectedItem.ToString)
        Select Case setAUDIO0PAN
            Case AudioType.MSG_ZAC_0
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = True
            Case AudioType.BEEP
                PLAYTIME.Checked = True : PLAY_TIMES.Value = 1
                LOOP_PAN.Enabled = False
                INFO_AUDIO_0.Enabled = False
            Case AudioType.WAVE_ETH
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = True
            Case AudioType.MIC
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = False
            Case AudioType.TONE
                LOOP_PAN.Enabled = True
                INFO_AUDIO_0.Enabled = False
        End Select
    End Function

    Public Sub setupAUDIO1(ByVal a0TYPE As header.audioType)
        ' The slot 0 type is not read; slot 1 is always disabled.
        AUDIO_1.Enabled = False
    End Sub

    Private Sub AUDIO_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AUDIO_1.SelectedIndexChanged
        If CType(sender, ListBox).SelectedIndex < 0 Then Exit Sub
        Dim a1typ = convert_audio_type_names(AUDIO_1.SelectedItem.ToString)
        ' setupAUDIO2 ignores its argument and disables slot 2.
        setupAUDIO2(CStr(a1typ))
        setAudioPak(meGPI.exPack.payload.seq, 2)
    End Sub

    Public Sub setupAUDIO2(ByVal a1TYPE As String)
        AUDIO_2.Enabled = False
    End Sub

    Private Sub KEY_NAME_TextChanged(sender As Object, e As EventArgs) Handles PE_NAME.TextChanged
        ' OK is enabled only when the name has a character other than a plain space. A name made
        ' only of spaces cannot be saved, while other whitespace such as tabs still counts.
        OK_BUT.Enabled = (PE_NAME.Text.Replace(" ", "").Length > 0)
    End Sub

    Private Sub infobut_click(sender As Object, e As EventArgs) Handles INFO_AUDIO_0.Click, INFO_AUDIO_2.Click, INFO_AUDIO_1.Click
        Dim mobj As Button = CType(sender, Button)
        ' The slot index is the third underscore-separated part of the button name, as 1 from
        ' INFO_AUDIO_1.
        Dim index = CInt(mobj.Name.Split("_"c)(2))
        ' getWavINFO returns the file passed in unless the WAV dialog ends with OK, so cancelling
        ' keeps the file stored for this slot.
        info(index) = getWavINFO(info(index))
    End Sub

    Public Function getWavINFO(ByVal thisFILE As String) As String
        ' Opens the WAV picker on the SLU repository, passing it the current file, and disposes
        ' the picker once it closes.
        Dim wav_repo = ProjMan.get_repo(header.RepoType.SLU_REPO)
        Dim wav_selector As New WAV_CONFIG(wav_repo, thisFILE)
        getWavINFO = thisFILE
        If wav_selector.ShowDialog = DialogResult.OK Then getWavINFO = wav_selector.getWAV
        wav_selector.Dispose()
    End Function

    Private Sub PLAY_TIMES_ValueChanged(sender As Object, e As EventArgs) Handles PLAY_TIMES.ValueChanged
    End Sub

    Private Sub DEL_BUT_Click(sender As Object, e As EventArgs)
        If MsgBox(GetMess(107), MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical) = MsgBoxResult.Ok Then
            deleteME()
        End If
    End Sub

    Public Sub deleteME()
        ' Blanks the destination and name, drops the payload, and resets priority to 5 and type to
        ' NONE. It then ends the dialog with Abort, a result distinct from the OK and Cancel used
        ' elsewhere in the form.
        meGPI.exPack.destination = ""
        meGPI.exPack.name = ""
        meGPI.exPack.payload = Nothing
        meGPI.exPack.priority = 5
        meGPI.exPack.type = header.PackType.NONE
        Me.DialogResult = DialogResult.Abort
    End Sub

    ''' <summary>
    ''' Writes the controls into meGPI first, then validates. Each failing check turns its controls
    ''' red and returns False. The checks are nested, so only the first failure is marked: controls
    ''' of passing checks go back to black, and later controls keep their previous colour.
    ''' </summary>
    Public Function checkPACK(Optional ByVal onlycheck As Boolean = False) As Boolean
        checkPACK = True

        ' DURATION is set before get_sound_pack, which reads it to derive the loop count.
        meGPI.DURATION = Convert.ToInt32(PLAY_PERIOD.Value)
        meGPI.exPack.priority = get_radio_priority()
        meGPI.exPack.payload = get_sound_pack()
        meGPI.exPack.isALARM = alarmCHECK.Checked
        meGPI.exPack.name = PE_NAME.Text

        ' With no selection, SelectedItem is Nothing, which VB's = treats as equal to an empty
        ' string, so this also catches a missing destination.
        If DEF_DEST_LIST.SelectedItem = "" Then
            DEF_DEST_LAB.ForeColor = Color.Red
            checkPACK = False
        Else
            DEF_DEST_LAB.ForeColor = Color.Black
            ' The destination key is the text before the first hyphen with spaces removed, as A1
            ' from "A1 - Hall".
            meGPI.exPack.destination = DEF_DEST_LIST.SelectedItem.ToString.Split("-"c)(0).Replace(" ", "")
            ' A wave file or Ethernet wave slot needs file info, while other types pass with empty
            ' info.
            If (meGPI.exPack.payload.seq(0).type = AudioType.WAVE_FILE Or meGPI.exPack.payload.seq(0).type = AudioType.WAVE_ETH) And _
                    meGPI.exPack.payload.seq(0).info = "" Then
                AUDIO_0.ForeColor = Color.Red
                INFO_AUDIO_0.ForeColor = Color.Red
                checkPACK = False
            Else
                AUDIO_0.ForeColor = Color.Black
                INFO_AUDIO_0.ForeColor = Color.Black
                If AUDIO_0.SelectedIndex < 0 Then
                    AUDIO_0.ForeColor = Color.Red
                    checkPACK = False
                Else
                    AUDIO_0.ForeColor = Color.Black
                    If (meGPI.exPack.payload.seq(1).type = AudioType.WAVE_FILE Or meGPI.exPack.payload.seq(1).type = AudioType.WAVE_ETH) And meGPI.exPack.payload.seq(1).info = "" Then
                        AUDIO_1.ForeColor = Color.Red
                        INFO_AUDIO_1.ForeColor = Color.Red
                        checkPACK = False
                    Else
                        AUDIO_1.ForeColor = Color.Black
                        INFO_AUDIO_1.ForeColor = Color.Black

                        If (meGPI.exPack.payload.seq(2).type = AudioType.WAVE_FILE Or meGPI.exPack.payload.seq(2).type = AudioType.WAVE_ETH) And meGPI.exPack.payload.seq(2).info = "" Then
                            AUDIO_2.ForeColor = Color.Red
                            INFO_AUDIO_2.ForeColor = Color.Red
                            checkPACK = False
                        Else
                            AUDIO_2.ForeColor = Color.Black
                            INFO_AUDIO_2.ForeColor = Color.Black
                            If AUDIO_0.SelectedIndex < 0 Then
                                AUDIO_0.ForeColor = Color.Red
                                checkPACK = False
                            Else
                                AUDIO_0.ForeColor = Color.Black
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function

    Public Function checkMSG(ByVal dest As String, ByVal type As audioType, ByVal info As Integer) As Boolean
        ' Returns True for any input.
        checkMSG = True

    End Function

    Private Sub GPI_CONFIG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub PLAY_PERIOD_ValueChanged(sender As Object, e As EventArgs) Handles PLAY_PERIOD.ValueChanged
        ' Keeps the play count in step with the period. The count is period over audio length,
        ' rounded by Convert.ToInt32, plus one, so 12 over 4 gives 4. The maximum is raised first,
        ' the count is written only in loop mode, and nothing happens when the audio length is
        ' zero.
        If meGPI.AUDIOLEN > 0 Then
            Dim ntimes As Integer = Convert.ToInt32(PLAY_PERIOD.Value / meGPI.AUDIOLEN)
            If ntimes + 1 > PLAY_TIMES.Maximum Then PLAY_TIMES.Maximum = ntimes + 1
            If PLAYLOOP_0.Checked Then PLAY_TIMES.Value = ntimes + 1
        End If
    End Sub

    Private Sub PLAYTIME_CheckedChanged(sender As Object, e As EventArgs) Handles PLAYTIME.CheckedChanged
        ' Switches to play-times mode and zeroes the period, which no longer applies.
        If PLAYTIME.Checked Then
            PLAY_TIMES.Enabled = True
            PLAY_PERIOD.Enabled = False
            PLAY_PERIOD.Value = 0
        End If
    End Sub

    Private Sub PLAYLOOP_0_CheckedChanged(sender As Object, e As EventArgs) Handles PLAYLOOP_0.CheckedChanged
        ' Loop mode edits the period instead of the count, and the values already set are kept.
        If PLAYLOOP_0.Checked Then
            PLAY_TIMES.Enabled = False
            PLAY_PERIOD.Enabled = True
        End If
    End Sub

    Private Sub PLAY_PERIOD_KeyUp(sender As Object, e As KeyEventArgs) Handles PLAY_PERIOD.KeyUp
        ' Repeats the PLAY_PERIOD_ValueChanged calculation on each key release. Reading Value
        ' commits the typed text, so the count follows typing.
        If meGPI.AUDIOLEN > 0 Then
            Dim ntimes As Integer = Convert.ToInt32(PLAY_PERIOD.Value / meGPI.AUDIOLEN)
            If ntimes + 1 > PLAY_TIMES.Maximum Then PLAY_TIMES.Maximum = ntimes + 1
            If PLAYLOOP_0.Checked Then PLAY_TIMES.Value = ntimes + 1
        End If
    End Sub

End Class
