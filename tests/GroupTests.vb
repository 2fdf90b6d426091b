' Checks user groups through the groups window. SaveGroup puts PlantA and PlantB in a new project,
' opens the window's New dialog and, from a timer tick, toggles the given tree nodes, types the
' name and presses OK, then saves the project and the loop-zone flags. Reopen loads the saved file
' back, and Loops reads each slot's ZonaLoop flag straight from a plant file, so both sides are
' checked as they are on disk.
Imports System.IO

Public Class GroupTests

    Private Shared Function Reopen(blp As FileInfo) As grp.tGRP()
        ' The shared project is replaced before loading, so the groups returned come only from the
        ' file, not from what earlier steps left in memory.
        Funzioni.ProjMan = New project
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        Return Funzioni.ProjMan.get_user_groups
    End Function

    ''' <summary>ZonaLoop of each slot of the plant file, by slot name.</summary>
    Private Shared Function Loops(dir As String, name As String) As String
        Dim doc = Funzioni.ProjMan.open_raw_project(Path.Combine(dir, name, name & ".bpa"))
        ' A slot without a ZonaLoop child shows as "name=", because ?. yields Nothing there.
        Return String.Join(" ", doc.SelectNodes("//Slots/*").Cast(Of XmlNode).Select(Function(s) s.Name & "=" & s("ZonaLoop")?.InnerText))
    End Function

    ''' <summary>
    ''' Two plants in a project; a group made with the groups window's New (members' boxes clicked
    ''' in its dialog, then OK), then the project saved.
    ''' </summary>
    Private Shared Function SaveGroup(name As String, members As String(), ByRef dir As String, Optional master As Boolean = False) As FileInfo
        dir = CopyPlants()
        Dim blp = NewProject(dir, "G", "1234")
        Dim a = LoadPlant(dir, "PlantA", 1)
        a.set_ismaster(master)
        Funzioni.ProjMan.add_plant(a)
        Funzioni.ProjMan.add_plant(LoadPlant(dir, "PlantB", 2))
        ObjManager.set_save_button(New Windows.Forms.ToolStripButton)
        ' New opens GRP_CFG modally, so PerformClick in Click does not return until it closes; the
        ' tick, run by that dialog's message loop, plays the user's part.
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim cfg = Windows.Forms.Application.OpenForms.OfType(Of GRP_CFG).SingleOrDefault
                               If cfg Is Nothing Then Exit Sub
                               t.Stop()
                               Dim tree = CType(cfg.Controls.Find("zoneTREE", True).Single, Windows.Forms.TreeView)
                               For Each m In members
                                   Dim node = tree.Nodes.Find(m, True).Single
                                   ' Toggled as a user's click would be, not forced to ticked.
                                   node.Checked = Not node.Checked
                               Next
                               cfg.Controls.Find("GRP_NAME", True).Single.Text = name
                               CType(cfg.Controls.Find("OK_BUT", True).Single, Windows.Forms.Button).PerformClick()
                           End Sub
        t.Start()
        Click(New GRP_SEL, "NEW_GRP_BUT")
        t.Dispose()
        Funzioni.ProjMan.save_project(blp.FullName)
        ' The ZonaLoop flags that Loops reads change only after this call, apart from saving the
        ' project file.
        Funzioni.ProjMan.save_loop_info_zone()
        Return blp
    End Function

    ''' <summary>A click on a button of the groups window, shown; before it, the first group is selected.</summary>
    Private Shared Sub Click(sel As GRP_SEL, button As String)
        sel.Show()
        Dim list = CType(sel.Controls.Find("GRP_LSTW", True).Single, Windows.Forms.ListView)
        ' DEL_GRP_BUT acts on a group, so the first one is selected before the click.
        If list.Items.Count > 0 Then list.Items(0).Selected = True
        CType(sel.Controls.Find(button, True).Single, Windows.Forms.Button).PerformClick()
        sel.Close()
    End Sub

    <Fact>
    Public Sub GroupOfTwoPlantsZonesIsSavedMarksItsZonesAndGoesOnRemove()
        Dim dir As String = Nothing
        Dim blp = SaveGroup("Hall", {"PlantA/ZAC_2", "PlantB/ZAC_2_1"}, dir)
        Dim back = Reopen(blp)
        ' The first group made in an empty project gets "GL:1".
        Assert.Equal("GL:1", back.Single.fakebus)
        Assert.Equal("Hall", back.Single.name)
        Assert.Equal({"PlantA/ZAC_2", "PlantB/ZAC_2_1"}, back.Single.get_members)
        Assert.Equal("BUS1_1_2=True BUS1_1_3=False", Loops(dir, "PlantA"))
        ' Of PlantB's four slots only BUS1_2_1, the ticked ZAC_2_1, is flagged.
        Assert.Equal("BUS1_1_2=False BUS1_1_4=False BUS1_2_1=True BUS1_2_2=False", Loops(dir, "PlantB"))

        Click(New GRP_SEL, "DEL_GRP_BUT")
        Funzioni.ProjMan.save_project(blp.FullName)
        Funzioni.ProjMan.save_loop_info_zone()
        Assert.Empty(Reopen(blp))
        ' After the delete and the next save, PlantB's flag is cleared too.
        Assert.Equal("BUS1_1_2=False BUS1_1_4=False BUS1_2_1=False BUS1_2_2=False", Loops(dir, "PlantB"))
    End Sub

    <Fact>
    Public Sub WholeUnitTickedMarksOnlyThatUnitsZones()
        Dim dir As String = Nothing
        SaveGroup("Unit2", {"PlantB/ECU_2"}, dir)
        ' Ticking the unit node ECU_2 flags both of unit 2's zones and neither of unit 1's.
        Assert.Equal("BUS1_1_2=False BUS1_1_4=False BUS1_2_1=True BUS1_2_2=True", Loops(dir, "PlantB"))
    End Sub

    <Fact>
    Public Sub MastersLoopNodeCannotBeUnticked()
        Dim dir As String = Nothing
        Dim blp = SaveGroup("Hall", {"PlantA/ZAC_0", "PlantB/ZAC_2_1"}, dir, True)
        ' PlantA is master here; its ZAC_0 node is clicked once, yet it is still a member after
        ' saving and reopening.
        Assert.Equal({"PlantA/ZAC_0", "PlantB/ZAC_2_1"}, Reopen(blp).Single.get_members)
    End Sub
End Class
