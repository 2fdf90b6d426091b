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
        Funzioni.ProjMan.set_ismaster(True, p)
        Dim unit = p.get_slu()
        unit.slot(3) = New MmlModule.MmlBus With {.name = "Music", .slotZac = "2", .fakeBus = "1:1:3", .en_mvl = True}
        Return unit
    End Function

    <Fact>
    Public Sub EditorOkStoresUnitWithZacAndMmlIntoMaster()
        Dim dlg As New SLU_CONFIG(MasterUnitWithMml())
        Dim editor = CType(dlg.Controls("SLU_CFG"), SLUCFG_CTL)
        editor.saveState()
        Funzioni.ProjMan.update_slu_proj(dlg.getSLU)
        Dim saved = Funzioni.ProjMan.get_plant_list()(0).get_slu()
        Assert.IsType(Of zac.tZAC)(saved.slot(2))
        Assert.Equal("Music", CType(saved.slot(3), MmlModule.MmlBus).name)
        Assert.Equal("Main SLU", saved.name)
    End Sub

    <Fact>
    Public Sub RightSlotQueriesOnZacWithMml()
        Dim unit = MasterUnitWithMml()
        Dim isMml As Boolean
        Assert.False(unit.RightSlotIsEmpty(2, isMml))
        Assert.True(isMml)
        Assert.True(unit.RightSlotIsEmpty(3, isMml))
        Assert.False(unit.RightSlotIsEmpty(7, isMml))
        Dim m As New MmlModule.MmlBus, s As New SacModule.SacBusInfo With {.name = "kept"}
        unit.GetNextMML(m, 2)
        unit.GetNextSAC(s, 2)
        Assert.Equal("Music", m.name)
        Assert.Equal("kept", s.name)
        unit.GetNextMML(m, 3)
        Assert.Equal("", m.name)
    End Sub

    <Fact>
    Public Sub GpiDialogWritesBackItsSoundPack()
        NewProject(CopyPlants(), "Loop", "pw")
        ' Audio types are told apart by their texts.
        Call New FormStart().ReadMessageFile(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Messages.eng"))
        Funzioni.ProjMan.add_user_group(New grp.tGRP With {.name = "Hall", .fakebus = "GL:1"})
        Dim g As New Types.gpiconf
        g.init_gpi(header.PackType.SOUND_PACKET, False)
        g.exPack.name = "Alarm" : g.exPack.destination = "GL:1" : g.exPack.priority = 3
        Dim snd As exec_pack.soundPak = g.exPack.payload
        snd.vol = 4 : snd.bass = -2 : snd.mid = 1 : snd.treb = 3 : snd.playmode = 2
        snd.seq(0).type = header.AudioType.WAVE_ETH : snd.seq(0).info = "chime.wav"
        g.exPack.payload = snd
        Dim f As New GPI_CONFIG(g, True, False)
        Assert.True(f.checkPACK())
        Dim back As exec_pack.soundPak = f.getGPI.exPack.payload
        Assert.Equal({4, -2, 1, 3, 2}, {back.vol, back.bass, back.mid, back.treb, back.playmode})
        Assert.Equal(header.AudioType.WAVE_ETH, back.seq(0).type)
        Assert.Equal("chime.wav", back.seq(0).info)
        Assert.Equal({"GL:1", "3"}, {f.getGPI.exPack.destination, f.getGPI.exPack.priority.ToString})
    End Sub
End Class
