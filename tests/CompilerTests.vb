Imports System.IO

''' <summary>
''' Tools > Compile on copies of the sample plants: PlantA master, its Desk key 1 sent to a group
''' holding PlantB's zone 1:1:2.
''' </summary>
Public Class CompilerTests

    Public Shared Function LoopProject(master As Boolean, ParamArray members As String()) As String
        Dim folder = Samples.CopyPlants()
        Samples.NewProject(folder, "Loop", "")
        Dim a = Samples.LoadPlant(folder, "PlantA", 1)
        a.set_ismaster(master)
        Funzioni.ProjMan.add_plant(a)
        Funzioni.ProjMan.add_plant(Samples.LoadPlant(folder, "PlantB", 2))
        Dim g As New grp.tGRP With {.name = "Hall", .fakebus = Funzioni.ProjMan.get_new_user_group_address}
        g.clear_members()
        For Each m In If(members.Length = 0, {"PlantB/ZAC_2"}, members)
            g.member = m
        Next
        Funzioni.ProjMan.add_user_group(g)
        Dim k As New KeyboardModule.tKey
        k.setTYPE(header.KeyType.ETH_KEY)
        k.exPACK.init_pack(header.PackType.SOUND_PACKET, False)
        k.exPACK.name = "Evac"
        k.exPACK.destination = g.fakebus
        Dim snd As exec_pack.soundPak = k.exPACK.payload
        snd.seq(0).type = header.AudioType.MSG_ZAC_0 : snd.seq(0).info = "evacuation.wav"
        k.exPACK.payload = snd
        Funzioni.ProjMan.update_key_proj(k, 0, 1001, a)
        Globals.ObjManager.set_area_panel(New Windows.Forms.Panel)
        Return folder
    End Function

    ''' <summary>Runs work, closing each message box it shows; returns the boxes' texts.</summary>
    Public Shared Function Answering(work As Func(Of Object)) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(x) x.Modal).ToList
                                   texts.Add(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f))
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        work()
        t.Dispose()
        Return texts
    End Function

    Private Shared Function Compile() As List(Of String)
        Return Answering(Function() New COMPROGRAM_MAN(True))
    End Function

    Private Shared Function Tables(folder As String) As Dictionary(Of String, Byte())
        Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).ToDictionary(Function(f) f, Function(f) File.ReadAllBytes(f))
    End Function

    <Fact>
    Public Sub MasterKeyToSlaveZoneWritesSlaveRowsAndAgainTheSame()
        Dim folder = LoopProject(True)
        Assert.Equal({Funzioni.GetMess(40)}, Compile())
        Dim bin = Path.Combine(folder, "PlantB", "bin")
        Dim pe = File.ReadAllBytes(Path.Combine(bin, "tabPE.bin"))
        Dim addr = File.ReadAllBytes(Path.Combine(bin, "tabADDR.bin"))
        Dim src = File.ReadAllBytes(Path.Combine(bin, "tabSRC.bin"))
        ' The key's event (kbd 0:3, key 1, PE 1, ADDR 1, ext id 1), a slave zone message (type 5, id 2)
        ' and zone 1:1:2 as bit 5 of the mask.
        Assert.Equal({1, 6, 0, 3, 1, 0, 1, 0, 1, 0, 1, 0}, src.Skip(16).Take(12).Select(Function(b) CInt(b)))
        Assert.Equal(Text.Encoding.ASCII.GetBytes("Evac      "), pe.Skip(34).Take(10))
        Assert.Equal({5, 0, 2, 0}, pe.Skip(44).Take(4).Select(Function(b) CInt(b)))
        Assert.Equal({4, 0}, addr.Skip(32).Take(2).Select(Function(b) CInt(b)))
        Assert.Equal(Text.Encoding.ASCII.GetBytes("Hall      "), addr.Skip(48).Take(10))
        Dim first = Tables(folder)
        Compile()
        Assert.Equal(first, Tables(folder))
    End Sub

    <Fact>
    Public Sub GroupHoldingAWholeUnitAddressesOnlyThatUnitsZones()
        Dim folder = LoopProject(True, "PlantB/ECU_2", "PlantB/ZAC_2_1", "PlantB/ZAC_2_2")
        Compile()
        Dim addr = File.ReadAllBytes(Path.Combine(folder, "PlantB", "bin", "tabADDR.bin"))
        ' Unit 2's zones only (second byte); zone 1:1:2 (4 in the first byte) is not in the group.
        Assert.Equal({0, 48}, addr.Skip(32).Take(2).Select(Function(b) CInt(b)))
    End Sub

    ''' <summary>Dialer book entry 5 of the master sent to the group Hall.</summary>
    Private Shared Sub DialerEntryToHall()
        Dim a = Funzioni.ProjMan.get_plant(0)
        Funzioni.ProjMan.load_plant_dabs(a.plant_path, a)
        Dim entry = Funzioni.ProjMan.get_dab_entry(5)
        entry.set_dest("GL:1 - Hall")
        Funzioni.ProjMan.set_dab_entry(entry)
    End Sub

    <Fact>
    Public Sub DialerEntryToAGroupHoldingAWholeMasterUnitAddressesOnlyThatUnitsZones()
        Dim folder = LoopProject(True, "PlantA/ECU_2", "PlantA/ZAC_2_1", "PlantA/ZAC_2_2")
        DialerEntryToHall()
        Compile()
        Dim bin = Path.Combine(folder, "PlantA", "bin")
        Dim row = BitConverter.ToUInt16(File.ReadAllBytes(Path.Combine(bin, "tabDAB.bin")), 5 * 4 + 2)
        Dim addr = File.ReadAllBytes(Path.Combine(bin, "tabADDR.bin"))
        ' Unit 2's zones only (second byte); zone 1:1:2 (4 in the first byte) is not in the group.
        Assert.Equal({0, 48}, addr.Skip(row * 32).Take(2).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub DialerEntrySharingTheMasterKeysAddressRowCompilesAgainTheSame()
        Dim folder = LoopProject(True, "PlantA/ZAC_2", "PlantB/ZAC_2_1")
        DialerEntryToHall()
        Assert.Equal({Funzioni.GetMess(40)}, Compile())
        Dim first = Tables(folder)
        Assert.Equal({Funzioni.GetMess(40)}, Compile())
        Assert.Equal(first, Tables(folder))
    End Sub

    ''' <summary>Each event row as its first six bytes with the PE and ADDR rows it points at.</summary>
    Private Shared Function Routes(src As Byte(), pe As Byte(), addr As Byte()) As String()
        Return Enumerable.Range(0, src.Length \ 16).Select(Function(i) BitConverter.ToString(src.Skip(i * 16).Take(6).Concat(pe.Skip(BitConverter.ToInt16(src, i * 16 + 6) * 32).Take(32)).Concat(addr.Skip(BitConverter.ToInt16(src, i * 16 + 8) * 32).Take(32)).ToArray)).ToArray
    End Function

    ''' <summary>
    ''' After a compile, PlantB's tables are changed as the plant setup tool changes them: an event
    ''' added after the loop's rows with rows of its own, one added sharing the loop's ADDR row, or
    ''' PlantB's own event removed. The project is opened again (Desk key 1 is none again) and the
    ''' loop's rows go by Compile, by Compile with no master, or by removing PlantB. Each event of
    ''' PlantB's own still points at the rows it had, and no loop row is left.
    ''' </summary>
    <Theory>
    <InlineData("added", "compile")>
    <InlineData("removed", "compile")>
    <InlineData("added", "no master")>
    <InlineData("sharing", "no master")>
    <InlineData("added", "plant removed")>
    <InlineData("sharing", "plant removed")>
    <InlineData("removed", "plant removed")>
    Public Sub LoopRowsGoneLeaveEachOwnEventPointingAtItsOwnRows(edit As String, way As String)
        Dim folder = LoopProject(True)
        Compile()
        Dim bin = Path.Combine(folder, "PlantB", "bin")
        Dim tab = Function(t As String) File.ReadAllBytes(Path.Combine(bin, "tab" & t & ".bin"))
        ' PlantB's own event (PE 0, ADDR 0), then the loop's (PE 1, ADDR 1, ext id 1).
        Dim src = tab("SRC"), pe = tab("PE"), addr = tab("ADDR")
        Select Case edit
            Case "added", "sharing"
                src = src.Concat(New Byte() {1, 6, 0, 5, 2, 0, 2, 0, If(edit = "added", 2, 1), 0, 0, 0, 0, 0, 0, 0}).ToArray
                pe = pe.Concat(Enumerable.Repeat(CByte(7), 32)).ToArray
                If edit = "added" Then addr = addr.Concat(Enumerable.Repeat(CByte(9), 32)).ToArray
            Case "removed"
                src = src.Skip(16).Select(Function(b, i) If(i = 6 Or i = 8, CByte(0), b)).ToArray
                pe = pe.Skip(32).ToArray
                addr = addr.Skip(32).ToArray
        End Select
        File.WriteAllBytes(Path.Combine(bin, "tabSRC.bin"), src)
        File.WriteAllBytes(Path.Combine(bin, "tabPE.bin"), pe)
        File.WriteAllBytes(Path.Combine(bin, "tabADDR.bin"), addr)
        Dim own = Routes(Enumerable.Range(0, src.Length \ 16).Where(Function(i) src(i * 16 + 10) = 0).SelectMany(Function(i) src.Skip(i * 16).Take(16)).ToArray, pe, addr)
        Dim blp = Path.Combine(folder, "Loop.blp")
        Funzioni.ProjMan.save_project(blp)
        Funzioni.ProjMan.pre_init()
        Funzioni.ProjMan.setup_project(New FileInfo(blp))
        Funzioni.ProjMan.open_xml(blp)
        Select Case way
            Case "compile"
                Compile()
            Case "no master"
                Funzioni.ProjMan.set_ismaster(False, Funzioni.ProjMan.get_plant(0))
                Compile()
            Case "plant removed"
                Dim main As New BESTLOOP_MAIN(New FileInfo(blp))
                main.Controls.Find("PLANT_2", True).Cast(Of PLANT_PAN).Single.ContextMenuStrip.Items("PlantDel").PerformClick()
        End Select
        Assert.Equal(own, Routes(tab("SRC"), tab("PE"), tab("ADDR")))
    End Sub

    <Fact>
    Public Sub ZoneGpiWithTheSlotFileMissingSaysSoAndWritesNoSlotFile()
        Dim folder = LoopProject(True)
        Dim slots = Path.Combine(folder, "PlantA", "bin", "tabSLOTS.bin")
        File.Delete(slots)
        Dim unit = Funzioni.ProjMan.get_plant(0).get_slu()
        Dim z As zac.tZAC = unit.slot(2)
        z.gpi_0.ENABLE = header.GPIEN.ENABLED
        Dim snd As exec_pack.soundPak = z.gpi_0.exPack.payload
        snd.seq(0).type = header.AudioType.MSG_ZAC_0
        unit.slot(2) = z
        Assert.Equal({Funzioni.GetMess(238), Funzioni.GetMess(40)}, Compile())
        Assert.False(File.Exists(slots))
    End Sub

    <Fact>
    Public Sub NoMasterWarnsFailsAndWritesNothing()
        Dim folder = LoopProject(False)
        Dim before = Tables(folder)
        Assert.Equal({Funzioni.GetMess(419), Funzioni.GetMess(287)}, Compile())
        Assert.Equal(before, Tables(folder))
    End Sub
End Class
