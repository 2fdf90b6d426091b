' Tests a unit's configuration editor, its slot queries and the GPI dialog against projects built
' from the sample plants. The modal dialogs block the test thread, so a WinForms timer runs inside
' the dialog's message loop. It finds the open form, fills in its controls and clicks its buttons,
' then stops itself so it acts only once. The editor test then saves the project through the main
' window and reopens it with pre_init, setup_project and open_xml, checking the names, flags and
' slots that were written.
Imports SELROVIO

Public Class LoopUnitTests

    ''' <summary>
    ''' PlantA's unit (ZACs in slots 2 and 3) with an MML in slot 3 instead, the plant set as master.
    ''' </summary>
    Private Shared Function MasterUnitWithMml() As SluTypes.SluUnit
        Dim d = CopyPlants()
        NewProject(d, "Loop", "pw")
        Dim p = LoadPlant(d, "PlantA", 1)
        Funzioni.ProjMan.add_plant(p)
        ' The plant is made master through the project, as the summary above describes for this
        ' unit.
        Funzioni.ProjMan.set_ismaster(True, p)
        Dim unit = p.get_slu()
        ' The MML replaces the ZAC in slot 3 and names slot "2" as its ZAC, so the slot queries
        ' below see a ZAC with an MML to its right.
        unit.slot(3) = New MmlModule.MmlBus With {.name = "Music", .slotZac = "2", .fakeBus = "1:1:3", .en_mvl = True}
        Return unit
    End Function

    <Fact>
    Public Sub EditorOkThenSaveWritesTheUnitIntoTheMasterFileAndReopens()
        Dim d = CopyPlants()
        Dim blp = NewProject(d, "Loop", "pw")
        Dim p = LoadPlant(d, "PlantA", 1)
        Funzioni.ProjMan.add_plant(p)
        Funzioni.ProjMan.set_ismaster(True, p)
        ' The main window is built before the edit, so its save_project later writes the edited
        ' unit into the master file.
        Dim main As New BESTLOOP_MAIN(blp)
        ' The same gpi0 object is edited here and passed to the GPI panel, so its enable flag and
        ' pack name reach the saved file.
        Dim gpi = p.get_slu().gpi0
        gpi.ENABLE = header.GPIEN.ENABLED
        gpi.exPack.name = "Evac"
        ' The unit's panel opens the editor: slot 3 removed, ZAC AB and MML in 4 and 5, a ZAC A in
        ' 6 with an MML in 7 removed together, a name, spare, and GPI 1; then OK.
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dlg = Windows.Forms.Application.OpenForms.OfType(Of SLU_CONFIG).SingleOrDefault
                               If dlg Is Nothing Then Exit Sub
                               t.Stop()
                               Dim editor = CType(dlg.Controls("SLU_CFG"), SLUCFG_CTL)
                               ' update_dropdown prepares the context menu for the given slot. The
                               ' menu item, a non-public property, is then fetched by reflection
                               ' and clicked, as a user's right-click choice would be.
                               Dim menu = Sub(slot As Integer, item As String)
                                              editor.update_dropdown(slot)
                                              CType(GetType(SLUCFG_CTL).GetProperty(item, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(editor), Windows.Forms.ToolStripItem).PerformClick()
                                          End Sub
                               menu(3, "slotDEL") : menu(4, "slotZACAB") : menu(5, "slotMML")
                               menu(6, "slotZACA") : menu(7, "slotMML") : menu(6, "slotDEL")
                               editor.Controls.Find("SLU_NAME", True).Single.Text = "Lobby unit"
                               CType(editor.Controls.Find("EN_SPARE", True).Single, Windows.Forms.CheckBox).Checked = True
                               CType(editor.Controls.Find("GPI_PANEL", True).Single, GPI_PAN).set_GPI(gpi, p.get_slu().gpi1)
                               CType(editor.Controls.Find("OK_BUT", True).Single, Windows.Forms.Button).PerformClick()
                           End Sub
        t.Start()
        ' OK closes the editor with DialogResult.OK, which is what setCONFIG returns here.
        Assert.Equal(Windows.Forms.DialogResult.OK, New SLU_PAN(p.get_slu()).setCONFIG())
        t.Dispose()
        ' The zones that the group dialog lists follow the cards at once.
        Assert.Equal({"1:1:2-PlantA zone 2", "1:1:4-ZAC 1:1:4"}, CType(Funzioni.ProjMan.get_plant(0).get_zone()("PlantA"), List(Of String)).OrderBy(Function(z) z))
        main.save_project()
        ' This is the same reload sequence that the Open button's password dialog uses: clear the
        ' project, set it up from the file, then read the XML.
        Funzioni.ProjMan.pre_init()
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        Dim unit = Funzioni.ProjMan.get_plant(0).get_slu()
        Assert.Equal({"Lobby unit", "True", "Evac"}, {unit.name, unit.hasBCK.ToString, unit.gpi0.exPack.name})
        Assert.Equal(header.GPIEN.ENABLED, unit.gpi0.ENABLE)
        ' Slot 3 was deleted, and 6 was deleted together with its MML in 7, which leaves the
        ' original ZAC in 2 plus the new ZAC AB in 4 and the MML in 5.
        Assert.Equal({2, 4, 5}, unit.slot.Keys.Cast(Of Integer).OrderBy(Function(k) k))
        Assert.Equal("AB", CType(unit.slot(4), zac.tZAC).tipo_zac)
        Assert.IsType(Of MmlModule.MmlBus)(unit.slot(5))
    End Sub

    <Fact>
    Public Sub RightSlotQueriesOnZacWithMml()
        Dim unit = MasterUnitWithMml()
        Dim isMml As Boolean
        ' For slot 2, the slot to its right holds the MML, so the call returns False and sets
        ' isMml to True.
        Assert.False(unit.RightSlotIsEmpty(2, isMml))
        Assert.True(isMml)
        Assert.True(unit.RightSlotIsEmpty(3, isMml))
        Assert.False(unit.RightSlotIsEmpty(7, isMml))
        Dim m As New MmlModule.MmlBus, s As New SacModule.SacBusInfo With {.name = "kept"}
        ' GetNextMML fills m from the MML to the right of slot 2. GetNextSAC finds no SAC there
        ' and leaves s as it was, so its name stays "kept".
        unit.GetNextMML(m, 2)
        unit.GetNextSAC(s, 2)
        Assert.Equal("Music", m.name)
        Assert.Equal("kept", s.name)
        unit.GetNextMML(m, 3)
        ' With no MML to the right of slot 3, GetNextMML leaves m with an empty name.
        Assert.Equal("", m.name)
    End Sub

    <Fact>
    Public Sub GpiDialogWritesBackItsSoundPack()
        NewProject(CopyPlants(), "Loop", "pw")
        ' Audio types are told apart by their texts.
        Call New FormStart().ReadMessageFile(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Messages.eng"))
        ' The group GL:1 is added first, so the pack's destination GL:1 is a known group when the
        ' dialog loads it.
        Funzioni.ProjMan.add_user_group(New grp.tGRP With {.name = "Hall", .fakebus = "GL:1"})
        Dim g As New Types.gpiconf
        g.init_gpi(header.PackType.SOUND_PACKET, False)
        g.exPack.name = "Alarm" : g.exPack.destination = "GL:1" : g.exPack.priority = 3
        Dim snd As exec_pack.soundPak = g.exPack.payload
        snd.vol = 4 : snd.bass = -2 : snd.mid = 1 : snd.treb = 3 : snd.playmode = 2
        snd.seq(0).type = header.AudioType.WAVE_ETH : snd.seq(0).info = "chime.wav"
        g.exPack.payload = snd
        ' checkPACK reads the dialog's fields back into the GPI that getGPI returns. The asserts
        ' check that every sound setting and the destination survive the dialog unchanged.
        Dim f As New GPI_CONFIG(g, True, False)
        Assert.True(f.checkPACK())
        Dim back As exec_pack.soundPak = f.getGPI.exPack.payload
        Assert.Equal({4, -2, 1, 3, 2}, {back.vol, back.bass, back.mid, back.treb, back.playmode})
        Assert.Equal(header.AudioType.WAVE_ETH, back.seq(0).type)
        Assert.Equal("chime.wav", back.seq(0).info)
        Assert.Equal({"GL:1", "3"}, {f.getGPI.exPack.destination, f.getGPI.exPack.priority.ToString})
    End Sub
End Class
