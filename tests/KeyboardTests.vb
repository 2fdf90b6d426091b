' Tests keys, keyboards and the dialer book of a master plant. MasterA builds the common start: a
' new project holding PlantA as master, with its dialer book loaded and one group, Lobby; SoundKey
' makes a key whose sound pack has given equalizer values. Most tests change something through a
' dialog or the project, save, then either load the saved file into a fresh project object or read
' the plant file's XML through open_raw_project, so what is checked is what reached disk. Answered
' drives a modal form from a timer while the action that opened it is blocked.
Imports System.IO

Public Class KeyboardTests

    ''' <summary>A new project with PlantA as master, its dialer book loaded, and the group GL:1 Lobby.</summary>
    Private Shared Function MasterA(ByRef blp As FileInfo) As plant.tPLANT
        Dim folder = CopyPlants()
        blp = NewProject(folder, "Loop", "")
        Dim a = LoadPlant(folder, "PlantA", 1)
        a.set_ismaster(True)
        Funzioni.ProjMan.load_plant_dabs(a.plant_path, a)
        Funzioni.ProjMan.add_plant(a)
        ' The first group address is "GL:1", the destination that the keys and dialer entries
        ' below use.
        Dim g As New grp.tGRP With {.name = "Lobby", .fakebus = Funzioni.ProjMan.get_new_user_group_address}
        g.clear_members()
        g.member = "PlantA/ZAC_2"
        Funzioni.ProjMan.add_user_group(g)
        Return a
    End Function

    Private Shared Function SoundKey(vol As Integer, bass As Integer, mid As Integer, treb As Integer) As KeyboardModule.tKey
        Dim k As New KeyboardModule.tKey
        k.exPACK.init_pack(header.PackType.SOUND_PACKET, False)
        ' The pack's payload is read as a soundPak, edited, and stored back into the pack.
        Dim snd As exec_pack.soundPak = k.exPACK.payload
        snd.vol = vol : snd.bass = bass : snd.mid = mid : snd.treb = treb
        k.exPACK.payload = snd
        Return k
    End Function

    ''' <summary>act, while the first form of type T that it opens is driven by drive.</summary>
    Private Shared Sub Answered(Of T As Windows.Forms.Form)(act As Action, drive As Action(Of T))
        ' act blocks while the modal form is open; the timer's ticks run in that form's message
        ' loop, so drive can act on it.
        Dim tm As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f = Windows.Forms.Application.OpenForms.OfType(Of T).FirstOrDefault
                                If f Is Nothing Then Exit Sub
                                ' Stopped before drive, so the same form is not driven twice.
                                tm.Stop()
                                drive(f)
                            End Sub
        tm.Start()
        act()
        tm.Dispose()
    End Sub

    Private Shared Function Find(Of T As Windows.Forms.Control)(form As Windows.Forms.Control, name As String) As T
        Return CType(form.Controls.Find(name, True).Single, T)
    End Function

    <Fact>
    Public Sub KeySetToAGroupWithASoundIsWrittenToTheMasterFileAndReadBack()
        Dim blp As FileInfo = Nothing
        Dim a = MasterA(blp)
        ' Audio types are told apart by their texts.
        Call New FormStart().ReadMessageFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Messages.eng"))
        Dim desk = a.tastiere(0)
        ' What the key dialog is given for an empty key, with what the user then picks in it.
        Dim k = SoundKey(0, 0, 0, 0)
        k.exPACK.name = "Evac" : k.exPACK.destination = "GL:1" : k.exPACK.priority = 3 : k.exPACK.isALARM = True
        Dim snd As exec_pack.soundPak = k.exPACK.payload
        snd.playmode = 2
        snd.seq(0).type = header.AudioType.WAVE_ETH : snd.seq(0).info = "chime.wav"
        k.exPACK.payload = snd
        Dim cfg As New KEY_CONFIG(k, True, a)
        ' The dialog accepts the pack as filled in, so returnKEY gives the key to store.
        Assert.True(cfg.checkPACK())
        desk.set_key(1, cfg.returnKEY)
        ' Key 1 is stored both in the desk object and, through update_key_proj, in the project.
        Funzioni.ProjMan.update_key_proj(desk.keys(1), 1, desk.uniqueID, a)
        ' As the equalizer test shows, this sets every key that has a pack, so key 1, made with
        ' zeros, reads back 5, -2, 1, 4.
        desk.UpdateEqualizerValues(5, -2, 1, 4)
        Funzioni.ProjMan.update_kbd_proj(desk, 0, 0)
        Funzioni.ProjMan.save_project(blp.FullName)
        Funzioni.ProjMan.save_master_settings()

        ' A new project object is loaded from the saved file, so nothing read back comes from
        ' memory.
        Funzioni.ProjMan = New project
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        Dim back = Funzioni.ProjMan.get_plant(0).tastiere(0)
        Dim key = back.keys(1)
        Assert.Equal(header.KeyType.ETH_KEY, key.type)
        Assert.Equal({"Evac", "GL:1", "3", "True"}, {key.exPACK.name, key.exPACK.destination, key.exPACK.priority.ToString, key.exPACK.isALARM.ToString})
        snd = key.exPACK.payload
        Assert.Equal({5, -2, 1, 4, 2}, {snd.vol, snd.bass, snd.mid, snd.treb, snd.playmode})
        Assert.Equal(header.AudioType.WAVE_ETH, snd.seq(0).type)
        Assert.Equal("chime.wav", snd.seq(0).info)
        ' Only the first step of the sequence was set; the second stays NONE.
        Assert.Equal(header.AudioType.NONE, snd.seq(1).type)
        Assert.Equal(header.KeyType.NONE, back.keys(0).type)
        ' The other keyboard's dialer key 4, which this test never touched, survives the save and
        ' the reopen.
        Assert.Equal(header.KeyType.DIALER_KEY, Funzioni.ProjMan.get_plant(0).tastiere(1).keys(4).type)
    End Sub

    <Fact>
    Public Sub SacCardHardwareIdInTheMasterFileIsKeptWhenTheProjectIsReopenedAndSaved()
        Dim blp As FileInfo = Nothing
        Dim a = MasterA(blp)
        ' A SAC card in the master's file as the plant setup tool writes it, with its hardware id.
        a.plant_slu.slot.Add(4, New SacModule.SacBusInfo With {.name = "Sac", .slotZac = "2", .fakeBus = "1:1:4", .HwId = "SAC-HW4"})
        Funzioni.ProjMan.save_project(blp.FullName)
        Funzioni.ProjMan.save_master_settings()

        Funzioni.ProjMan = New project
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        ' Saving from the main window rewrites the master's plant file; the id must still be in
        ' its BUS1_1_4 slot node afterwards.
        Call New BESTLOOP_MAIN(blp).save_project()
        Dim slots = Funzioni.ProjMan.open_raw_project(a.plant_path)("BPAUDIOPROJ")("Architecture")("SLU")("Slots")
        Assert.Equal("SAC-HW4", slots("BUS1_1_4")("HwID").InnerText)
    End Sub

    <Fact>
    Public Sub CancellingTheFileDialogKeepsTheSlotsFile()
        Dim blp As FileInfo = Nothing
        Dim a = MasterA(blp)
        Call New FormStart().ReadMessageFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Messages.eng"))
        Dim k = SoundKey(0, 0, 0, 0)
        k.exPACK.name = "Evac" : k.exPACK.destination = "GL:1"
        Dim snd As exec_pack.soundPak = k.exPACK.payload
        snd.seq(0).type = header.AudioType.WAVE_ETH : snd.seq(0).info = "chime.wav"
        k.exPACK.payload = snd
        Dim cfg As New KEY_CONFIG(k, True, a)
        ' Shown without waiting, so its button can be clicked from here, while WAV_CONFIG, opened
        ' by INFO_AUDIO_0, is cancelled by Answered.
        cfg.Show()
        Answered(Of WAV_CONFIG)(Sub() Find(Of Windows.Forms.Button)(cfg, "INFO_AUDIO_0").PerformClick(),
                                Sub(wav) Find(Of Windows.Forms.Button)(wav, "CANC_BUT").PerformClick())
        Assert.True(cfg.checkPACK())
        cfg.Close()
        snd = cfg.returnKEY.exPACK.payload
        ' Cancel in the file dialog leaves the step's file name as it was.
        Assert.Equal("chime.wav", snd.seq(0).info)
    End Sub

    <Fact>
    Public Sub EqualizerIsTheRoundedMeanOfKeysWithAPackAndUpdatesOnlyThose()
        Dim kb As New KeyboardModule.Keyboard(header.KbdType.KBD6)
        Dim v = 9, b = 9, m = 9, t = 9
        ' With no key holding a pack, the means come out 0 whatever the variables held before.
        Assert.False(kb.AtLeastOneKeysIsValid)
        kb.GetEqualizerMeanValues(v, b, m, t)
        Assert.Equal({0, 0, 0, 0}, {v, b, m, t})

        kb.set_key(2, SoundKey(5, -3, 1, 7))
        ' Key 5's zeros count in the mean, so the divisor is 2: vol (5 + 0) / 2 = 2.5, bass (-3 +
        ' 0) / 2 = -1.5.
        kb.set_key(5, SoundKey(0, 0, 0, 0))
        Assert.True(kb.AtLeastOneKeysIsValid)
        kb.GetEqualizerMeanValues(v, b, m, t)
        ' 2.5, -1.5, 0.5 and 3.5 round to even.
        Assert.Equal({2, -2, 0, 4}, {v, b, m, t})

        kb.UpdateEqualizerValues(6, -1, 2, 3)
        For Each i In {2, 5}
            Dim snd As exec_pack.soundPak = kb.keys(i).exPACK.payload
            Assert.Equal({6, -1, 2, 3}, {snd.vol, snd.bass, snd.mid, snd.treb})
        Next
        ' Key 0 never got a pack, so its payload stays Nothing: only keys with a pack are updated.
        Assert.Null(kb.keys(0).exPACK.payload)
    End Sub

    <Fact>
    Public Sub DialerEntryMovedToAnotherNumberThenClearedIsWrittenToTheMasterFile()
        Dim blp As FileInfo = Nothing
        Dim a = MasterA(blp)
        Dim save As New Windows.Forms.ToolStripButton
        ObjManager.set_save_button(save)
        Dim entry = Funzioni.ProjMan.get_dab_entry(5)
        entry.set_dest("GL:1 - Lobby")
        Funzioni.ProjMan.set_dab_entry(entry)
        Funzioni.ProjMan.save_dab_master()
        Dim dab = Function() Funzioni.ProjMan.open_raw_project(a.plant_path)("BPAUDIOPROJ")("DAB")
        ' Entry 5's node holds "DEST" followed by its destination text.
        Assert.Equal("DESTGL:1 - Lobby", dab()("ID5").InnerText)

        ' Edit: the user gives the entry the number 9 and adds it.
        Dim cfg As New DIAL_CFG(entry)
        ' Picking 9 in the number box and saving the dialog's state moves the entry: ID5 becomes
        ' empty and 5 is listed by get_valid_dab_id again.
        CType(cfg.Controls.Find("SEL_ID_CMB", True)(0), Windows.Forms.ComboBox).SelectedItem = 9
        cfg.save_state()
        Funzioni.ProjMan.save_dab_master()
        Assert.Equal({"DESTempty", "DESTGL:1 - Lobby"}, {dab()("ID5").InnerText, dab()("ID9").InnerText})
        Assert.Contains(5, Funzioni.ProjMan.get_valid_dab_id)

        ' Clearing entry 9 empties its node and lists 9 again; entry 1 from the sample book is
        ' left as it was.
        Funzioni.ProjMan.clear_dab_entry(Funzioni.ProjMan.get_dab_entry(9))
        Funzioni.ProjMan.save_dab_master()
        Assert.Equal("DESTempty", dab()("ID9").InnerText)
        Assert.Contains(9, Funzioni.ProjMan.get_valid_dab_id)
        Assert.Equal("DEST101 - Reception", dab()("ID1").InnerText)
    End Sub

    <Fact>
    Public Sub DialerBookEditWaitsForAnEntryAndStaysOffWithoutConfiguration()
        Dim blp As FileInfo = Nothing
        Dim a = MasterA(blp)
        Dim entry = Funzioni.ProjMan.get_dab_entry(5)
        entry.set_dest("GL:1 - Lobby")
        Funzioni.ProjMan.set_dab_entry(entry)
        ' Run once with the loop configuration flag on and once with it off.
        For Each loopConfig In {True, False}
            Dim sel As New DIAL_SEL(loopConfig, a)
            sel.Show()
            Dim edit = Find(Of Windows.Forms.Button)(sel, "EDIT_BUT")
            ' Clicked before any entry is chosen, it opens nothing.
            Assert.Equal(0, StartTests.ModalsClosed(Sub() edit.PerformClick()))
            Find(Of Windows.Forms.ListBox)(sel, "SEL_LST").SelectedItem = 5
            ' Once an entry is selected, Edit and Delete are enabled exactly when the flag is on.
            Assert.Equal({loopConfig, loopConfig}, {edit.Enabled, Find(Of Windows.Forms.Button)(sel, "DEL_BUT").Enabled})
            sel.Close()
        Next
    End Sub
End Class
