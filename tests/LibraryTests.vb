' Tests that a unit, its keyboards, plant files and whole projects survive a save and a load with
' their settings intact. SoundKey builds a key that carries a sound packet, used for keys and GPIs
' alike. ToXml wraps a unit's save_xml output in one SLU element, so the result can be read back
' with load_xml and searched by element name. The project tests work on the shared
' Funzioni.ProjMan and replace it with a new project before reopening, so the asserts see only
' what was read from the file.
Imports System.IO
Imports System.Xml

Public Class LibraryTests

    ''' <summary>
    ''' Every field gets a distinct value (volume 7, bass -2, playmode 2), so a field read back into
    ''' the wrong place fails an assert. The round-trip test expects isALARM to read back True for a
    ''' key whose packet was set up with True here.
    ''' </summary>
    Private Shared Function SoundKey(dest As String) As KeyboardModule.tKey
        Dim k As New KeyboardModule.tKey
        k.setTYPE(header.KeyType.ETH_KEY)
        k.exPACK.init_pack(header.PackType.SOUND_PACKET, True)
        k.exPACK.name = "Evac"
        k.exPACK.destination = dest
        k.exPACK.priority = 3
        ' The payload is read into a local, edited, and then assigned back to the packet, so the
        ' edits reach the packet however payload stores them.
        Dim snd As exec_pack.soundPak = k.exPACK.payload
        snd.vol = 7 : snd.bass = -2 : snd.mid = 1 : snd.treb = 4 : snd.playmode = 2
        ' Two sequence steps of different audio types: a wave file name, and a zone message whose
        ' info is "2". The round trip checks both the text and the type.
        snd.seq(0).type = header.AudioType.WAVE_FILE : snd.seq(0).info = "evacuation.wav"
        snd.seq(1).type = header.AudioType.MSG_ZAC_0 : snd.seq(1).info = "2"
        k.exPACK.payload = snd
        Return k
    End Function

    ''' <summary>
    ''' save_xml writes only the unit's children, so the SLU element supplies the single root that
    ''' LoadXml needs. The same element is later searched directly, as in
    ''' node("Keyboards")("K4242").
    ''' </summary>
    Private Shared Function ToXml(unit As SluTypes.SluUnit) As XmlNode
        Dim mem As New MemoryStream
        ' ASCII is used both to write and to decode the text below, so the bytes parse back
        ' exactly as they were written.
        Dim w As New XmlTextWriter(mem, Text.Encoding.ASCII)
        w.WriteStartElement("SLU")
        unit.save_xml(w)
        w.WriteEndElement()
        ' Close flushes the writer into the memory stream before ToArray reads it.
        ' MemoryStream.ToArray still works after the stream is closed.
        w.Close()
        Dim doc As New XmlDocument
        doc.LoadXml(Text.Encoding.ASCII.GetString(mem.ToArray))
        Return doc("SLU")
    End Function

    <Fact>
    Public Sub SluNodeWithSlotsGpisAndKeysReadsBackEqual()
        ' Slot 2 holds a ZAC, slot 3 a SAC and slot 5 an MML, and gpi0 and two keyboards are set,
        ' so every kind of content is written and read back at once.
        Dim unit As New SluTypes.SluUnit(header.DEFAULT_SLU_ADDRESS)
        Dim z As New zac.tZAC("1:1:2", "AB")
        z.gpi_1.ENABLE = header.GPIEN.ENABLED
        z.gpi_1.exPack = SoundKey("GL:1").exPACK
        unit.slot.Add(2, z)
        Dim s As New SacModule.SacBusInfo With {.name = "Sac", .slotZac = "2", .autovol = True, .fakeBus = "1:1:3"}
        unit.slot.Add(3, s)
        Dim m As New MmlModule.MmlBus With {.name = "Mml", .slotZac = "4", .fakeBus = "1:1:5", .eq_vol = 9, .en_mvl = True}
        unit.slot.Add(5, m)
        unit.gpi0.ENABLE = header.GPIEN.ENABLED
        unit.gpi0.MODE = header.GPIMODE.ON_OFF
        unit.gpi0.DURATION = 30
        unit.gpi0.exPack = SoundKey("GL:2").exPACK
        Dim kb As New KeyboardModule.Keyboard(header.KbdType.KBD6)
        kb.uniqueID = 4242
        kb.set_hwid("KB-7")
        kb.set_key(4, SoundKey("GL:3"))
        unit.add_kbd(kb.uniqueID, kb)
        ' A keyboard of no listed type is written with the type text "ERR".
        Dim bare As New KeyboardModule.Keyboard(header.KbdType.NONE)
        bare.uniqueID = 4243
        unit.add_kbd(bare.uniqueID, bare)

        ' One element serves both load_xml and the direct reads of keyboard elements, which are
        ' named "K" followed by their uniqueID.
        Dim node = ToXml(unit)
        Dim back As New SluTypes.SluUnit(header.DEFAULT_SLU_ADDRESS)
        back.load_xml(node)

        Assert.Equal("AB", back.get_zac(2).tipo_zac)
        Assert.Equal(header.GPIEN.ENABLED, back.get_zac(2).gpi_1.ENABLE)
        Assert.Equal("GL:1", back.get_zac(2).gpi_1.exPack.destination)
        Assert.True(DirectCast(back.slot(3), SacModule.SacBusInfo).autovol)
        Assert.Equal(9, DirectCast(back.slot(5), MmlModule.MmlBus).eq_vol)
        Assert.Equal(header.GPIMODE.ON_OFF, back.gpi0.MODE)
        Assert.Equal(30, back.gpi0.DURATION)
        Dim snd As exec_pack.soundPak = back.gpi0.exPack.payload
        Assert.Equal(-2, snd.bass)
        Assert.Equal("evacuation.wav", snd.seq(0).info)
        Assert.Equal(header.AudioType.MSG_ZAC_0, snd.seq(1).type)

        ' Keyboards are rebuilt straight from their XML elements, which checks the Keyboard
        ' constructor that takes an XmlElement.
        Dim kback As New KeyboardModule.Keyboard(CType(node("Keyboards")("K4242"), XmlElement))
        Assert.Equal(kb.uniqueID, kback.uniqueID)
        ' The bare keyboard, written with the type text "ERR", reads back as KbdType.NONE.
        Assert.Equal(header.KbdType.NONE, New KeyboardModule.Keyboard(CType(node("Keyboards")("K4243"), XmlElement)).type)
        ' The keyboard read back is added to the loaded unit, and that unit is written again, so
        ' the hardware id has to survive a second write.
        back.add_kbd(kback.uniqueID, kback)
        Assert.Equal("KB-7", ToXml(back)("Keyboards")("K4242")("HwID").InnerText)
        Dim key = kback.keys(4)
        Assert.Equal(header.KeyType.ETH_KEY, key.type)
        Assert.True(key.exPACK.isALARM)
        Assert.Equal(3, key.exPACK.priority)
        Assert.Equal(2, CType(key.exPACK.payload, exec_pack.soundPak).playmode)
        ' Key 0 was never set, so the keys that were not written read back as type NONE.
        Assert.Equal(header.KeyType.NONE, kback.keys(0).type)
    End Sub

    <Fact>
    Public Sub KeyboardPositionsGoToTheKeyboardsOfBusZeroByTheirId()
        Dim unit As New SluTypes.SluUnit(header.DEFAULT_SLU_ADDRESS)
        Dim ids = {3, 70, 110}
        For Each i In ids
            Dim kb As New KeyboardModule.Keyboard(header.KbdType.KBD1)
            kb.uniqueID = 1000 + i
            kb.set_id(i.ToString)
            unit.add_kbd(kb.uniqueID, kb)
        Next
        ' There is one {n, 2n} pair for each n from 0 to 110. The keyboard with id 70 gets the
        ' pair {70, 140}, and the assert expects xPOS 70, so the x position comes from the pair's
        ' first entry. 111 pairs are needed so that id 110 has one.
        unit.set_kbd_positions(Enumerable.Range(0, 111).Select(Function(i) New Integer() {i, 2 * i}).ToList)
        Assert.Equal(ids, ids.Select(Function(i) unit.seek_kbd_by_id(1000 + i).xPOS))
    End Sub

    <Fact>
    Public Sub UnitFileSaveLeavesNoPlainCopyAtTheDriveRoot()
        Dim plain = "C:\TempSave.xml"
        Dim before = Date.UtcNow
        Dim target = Path.Combine(Samples.CopyPlants(), "Unit.bpa")
        Call New SluTypes.SluUnit(header.DEFAULT_SLU_ADDRESS).save_xml_file(target)
        Assert.True(File.Exists(target))
        ' The assert fails only if the fixed file exists and was written during this save. A file
        ' that was already there from before is allowed.
        Assert.False(File.Exists(plain) AndAlso File.GetLastWriteTimeUtc(plain) >= before)
    End Sub

    <Fact>
    Public Sub PlantFileLoadsKeyboardsZonesAndLoopUnit()
        Dim folder = Samples.CopyPlants()
        Samples.NewProject(folder, "Loop", "")
        ' PlantB is loaded as plant number 2. Its zone texts carry an address, a dash and a label,
        ' and its dialer table has 1000 entries.
        Dim b = Samples.LoadPlant(folder, "PlantB", 2)
        Assert.Equal("Gate", b.tastiere.Single.get_name)
        Assert.Equal(2, b.plant_slu.get_zacs.Count)
        Assert.Equal(1, b.get_ecu_number)
        Dim zones As List(Of String) = b.zone("PlantB")
        Assert.Contains("1:1:4-PlantB zone 4", zones)
        Assert.Contains("1:2:1-PlantB unit 2 zone 1", zones)
        Assert.Equal(1, b.get_file_src.Count)
        Assert.Equal(1000, b.get_file_dab.Count)
        Assert.Equal("101 - Reception", b.DabEntries(1).get_dest)
    End Sub

    <Fact>
    Public Sub ProjectWithPlantsGroupsAndDialerReopensTheSame()
        Dim folder = Samples.CopyPlants()
        Dim blp = Samples.NewProject(folder, "Loop", "1234")
        Dim a = Samples.LoadPlant(folder, "PlantA", 1)
        a.set_ismaster(True)
        Funzioni.ProjMan.load_plant_dabs(a.plant_path, a)
        a.set_position(New Integer() {10, 20})
        Funzioni.ProjMan.add_plant(a)
        Funzioni.ProjMan.add_plant(Samples.LoadPlant(folder, "PlantB", 2))
        ' The group address comes from the project, and the next one after a reopen is GL:2. So
        ' this group got GL:1, which is the address get_user_group is asked for later.
        Dim g As New grp.tGRP With {.name = "Hall", .fakebus = Funzioni.ProjMan.get_new_user_group_address}
        g.clear_members()
        ' After clear_members, each assignment to member adds a member, so both members come back
        ' in order from get_members.
        g.member = "PlantA/ZAC_2"
        g.member = "PlantB/ZAC_2_1"
        Funzioni.ProjMan.add_user_group(g)
        Dim entry = Funzioni.ProjMan.get_dab_entry(7)
        entry.set_dest("GL:1 - Hall")
        Funzioni.ProjMan.set_dab_entry(entry)
        Funzioni.ProjMan.save_project(blp.FullName)

        ' A new project replaces the shared one, so everything asserted below must come from
        ' open_xml.
        Funzioni.ProjMan = New project
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        Assert.Equal("1234", Funzioni.ProjMan.password)
        Dim plants = Funzioni.ProjMan.get_plant_list
        Assert.Equal({"PlantA", "PlantB"}, plants.Select(Function(p) p.plant_name))
        Assert.True(plants(0).ismaster)
        Assert.False(plants(1).ismaster)
        Assert.Equal(20, plants(0).yPOS)
        ' PlantB has one keyboard and ECU number 1, as the plant-file test shows, so the sum is 2.
        Assert.Equal(2, plants(1).tastiere.Count + plants(1).get_ecu_number)
        Dim back = Funzioni.ProjMan.get_user_group("GL:1")
        Assert.Equal("Hall", back.name)
        Assert.Equal({"PlantA/ZAC_2", "PlantB/ZAC_2_1"}, back.get_members)
        Assert.Equal("GL:2", Funzioni.ProjMan.get_new_user_group_address)
        Assert.Equal("GL:1 - Hall", Funzioni.ProjMan.get_dab_entry(7).get_dest)
        Assert.Equal("101 - Reception", Funzioni.ProjMan.get_dab_entry(1).get_dest)
        ' Entry 7, once given a destination, is left out of get_valid_dab_id.
        Assert.DoesNotContain(7, Funzioni.ProjMan.get_valid_dab_id)
    End Sub
End Class
