Imports System.IO

Public Class GroupTests

    Private Shared Function Reopen(blp As FileInfo) As grp.tGRP()
        Funzioni.ProjMan = New project
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        Return Funzioni.ProjMan.get_user_groups
    End Function

    ''' <summary>ZonaLoop of each slot of the plant file, by slot name.</summary>
    Private Shared Function Loops(dir As String, name As String) As String
        Dim doc = Funzioni.ProjMan.open_raw_project(Path.Combine(dir, name, name & ".bpa"))
        Return String.Join(" ", doc.SelectNodes("//Slots/*").Cast(Of XmlNode).Select(Function(s) s.Name & "=" & s("ZonaLoop")?.InnerText))
    End Function

    ''' <summary>Two plants in a project; g's members are ticked in GRP_CFG and its OK taken.</summary>
    Private Shared Function SaveGroup(g As grp.tGRP, ByRef dir As String) As FileInfo
        dir = CopyPlants()
        Dim blp = NewProject(dir, "G", "1234")
        Funzioni.ProjMan.add_plant(LoadPlant(dir, "PlantA", 1))
        Funzioni.ProjMan.add_plant(LoadPlant(dir, "PlantB", 2))
        ObjManager.set_save_button(New Windows.Forms.ToolStripButton)
        g.fakebus = Funzioni.ProjMan.get_new_user_group_address()
        Dim cfg As New GRP_CFG(g)
        cfg.save_state()
        Funzioni.ProjMan.add_user_group(cfg.returnGRP())
        Funzioni.ProjMan.save_project(blp.FullName)
        Funzioni.ProjMan.save_loop_info_zone()
        Return blp
    End Function

    <Fact>
    Public Sub GroupOfTwoPlantsZonesIsSavedMarksItsZonesAndGoesOnDelete()
        Dim dir As String = Nothing
        Dim g As New grp.tGRP With {.name = "Hall", .members = New List(Of String) From {"PlantA/ZAC_2", "PlantB/ZAC_2_1"}}
        Dim blp = SaveGroup(g, dir)
        Dim back = Reopen(blp)
        Assert.Equal("GL:1", back.Single.fakebus)
        Assert.Equal("Hall", back.Single.name)
        Assert.Equal({"PlantA/ZAC_2", "PlantB/ZAC_2_1"}, back.Single.get_members)
        Assert.Equal("BUS1_1_2=True BUS1_1_3=False", Loops(dir, "PlantA"))
        Assert.Equal("BUS1_1_2=False BUS1_1_4=False BUS1_2_1=True BUS1_2_2=False", Loops(dir, "PlantB"))

        Funzioni.ProjMan.remove_user_group(back.Single)
        Funzioni.ProjMan.save_project(blp.FullName)
        Funzioni.ProjMan.save_loop_info_zone()
        Assert.Empty(Reopen(blp))
        Assert.Equal("BUS1_1_2=False BUS1_1_4=False BUS1_2_1=False BUS1_2_2=False", Loops(dir, "PlantB"))
    End Sub

    <Fact>
    Public Sub WholeUnitTickedMarksOnlyThatUnitsZones()
        Dim dir As String = Nothing
        Dim g As New grp.tGRP With {.name = "Unit2", .members = New List(Of String) From {"PlantB/ECU_2"}}
        SaveGroup(g, dir)
        Assert.Equal("BUS1_1_2=False BUS1_1_4=False BUS1_2_1=True BUS1_2_2=True", Loops(dir, "PlantB"))
    End Sub
End Class
