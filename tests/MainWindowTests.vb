' Tests the main window as a user drives it: adding plants from files, the plant panels'
' right-click menus, keyboard editing in the details tree, saving on close, and repository copy
' errors. Main builds a project from copies of the sample plants, numbering plants from 1 so that
' their panels are named PLANT_1, PLANT_2 and so on. Menu walks a panel's nested menu by item
' names. Reopened reloads the saved file into the shared Funzioni.ProjMan with pre_init,
' setup_project and open_xml. Modal dialogs are answered by timers or by StartTests.ModalsClosed,
' which reports how many modal forms it closed.
Imports System.IO

Public Class MainWindowTests

    ''' <summary>A project holding the sample plants named, open in the main window.</summary>
    Private Shared Function Main(ByRef blp As FileInfo, ParamArray names As String()) As BESTLOOP_MAIN
        Dim dir = CopyPlants()
        blp = NewProject(dir, "Loop", "")
        For i = 0 To names.Length - 1
            ' Plant numbers start at 1, so the first panel is PLANT_1.
            Funzioni.ProjMan.add_plant(LoadPlant(dir, names(i), i + 1))
        Next
        Return New BESTLOOP_MAIN(blp)
    End Function

    Private Shared Function Pan(main As BESTLOOP_MAIN, id As Integer) As PLANT_PAN
        ' SingleOrDefault returns Nothing once a panel is gone, which the removal test relies on.
        Return main.Controls.Find("PLANT_" & id, True).Cast(Of PLANT_PAN).SingleOrDefault
    End Function

    ''' <summary>A click on an item of the plant panel's right-click menu, by the path of names.</summary>
    Private Shared Sub Menu(main As BESTLOOP_MAIN, id As Integer, ParamArray path As String())
        Dim items = Pan(main, id).ContextMenuStrip.Items
        ' Every name but the last opens a submenu, and the last one is clicked. For "PlantSetAs",
        ' "SetAsMaster", the menu goes into PlantSetAs and clicks SetAsMaster.
        For Each name In path.Take(path.Length - 1)
            items = CType(items(name), Windows.Forms.ToolStripMenuItem).DropDownItems
        Next
        items(path.Last).PerformClick()
    End Sub

    ''' <summary>The plant names of blp, opened again as the Open button's password dialog loads it.</summary>
    Private Shared Function Reopened(blp As FileInfo) As String()
        ' pre_init clears the shared project first, so the list holds only the plants read from
        ' the file.
        Funzioni.ProjMan.pre_init()
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        Return Funzioni.ProjMan.get_plant_list.Select(Function(p) p.plant_name).ToArray
    End Function

    Private Shared Function Masters() As Boolean()
        Return Funzioni.ProjMan.get_plant_list.Select(Function(p) p.ismaster).ToArray
    End Function

    <Fact>
    Public Sub AddPlantLoadsTheChosenFileWithKeyboardsAndTablesAndStacksItUnderThePrevious()
        Dim blp As FileInfo = Nothing
        Dim main = MainWindowTests.Main(blp)
        Dim dir = CopyPlants()
        Dim add = CType(CType(main.Controls.Find("toolBarMain", True).Single, Windows.Forms.ToolStrip).Items("tbtnAdd"), Windows.Forms.ToolStripDropDownButton).DropDownItems("tmnuPLANT")
        For Each name In {"PlantA", "PlantB"}
            ' The file dialog is answered as a user does: the file's name, then Open.
            Dim t As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim dlg = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).FirstOrDefault(Function(f) f.Modal)
                                   If dlg Is Nothing Then Exit Sub
                                   t.Stop()
                                   dlg.Controls.OfType(Of Windows.Forms.ComboBox).Last(Function(c) c.GetType Is GetType(Windows.Forms.ComboBox)).Text = Path.Combine(dir, name, name & ".bpa")
                                   dlg.Controls.OfType(Of Windows.Forms.Button).Single(Function(b) b.Text = "Open").PerformClick()
                               End Sub
            t.Start()
            add.PerformClick()
            t.Dispose()
        Next
        Assert.Equal({"PlantA", "PlantB"}, Funzioni.ProjMan.get_plant_list.Select(Function(p) p.plant_name))
        Dim a = Funzioni.ProjMan.get_plant(0)
        Assert.Equal({"Desk", "Dialer"}, a.tastiere.Select(Function(k) k.get_name))
        ' Every table list of the first plant must be non-empty, which shows that each table file
        ' was loaded with the plant.
        Assert.All({a.get_file_pe, a.get_file_addr, a.get_file_src, a.get_file_dab, a.get_file_slu}, Sub(t) Assert.NotEmpty(t))
        Assert.Equal(New Drawing.Point(1, 1), Pan(main, 1).Location)
        ' The second panel starts at the first one's bottom edge, which makes the two a stack.
        Assert.Equal(New Drawing.Point(1, Pan(main, 1).Bottom), Pan(main, 2).Location)
    End Sub

    <Fact>
    Public Sub ASecondPlantCannotBecomeMasterUntilTheFirstIsSlave()
        Dim blp As FileInfo = Nothing
        Dim main = MainWindowTests.Main(blp, "PlantA", "PlantB")
        Menu(main, 1, "PlantSetAs", "SetAsMaster")
        ' The warning, and B stays slave.
        Assert.Equal(1, StartTests.ModalsClosed(Sub() Menu(main, 2, "PlantSetAs", "SetAsMaster")))
        Assert.Equal({True, False}, Masters)
        Menu(main, 1, "PlantSetAs", "SetAsSlave")
        ' Once plant 1 is slave, plant 2 may become master, and the flags swap.
        Menu(main, 2, "PlantSetAs", "SetAsMaster")
        Assert.Equal({False, True}, Masters)
        ' The dialer table was read once, when the plant was added.
        Assert.Equal(1000, Funzioni.ProjMan.get_plant(1).get_file_dab.Count)
    End Sub

    <Fact>
    Public Sub KeyboardEditedFromTheDetailsTreeIsStoredOnOkOnlyAndCancelClosesOnlyTheEditor()
        Dim blp As FileInfo = Nothing
        ' The project is saved so the password dialog below can open it from its file.
        MainWindowTests.Main(blp, "PlantA").save_project()
        ' Opened as Open does it: the password dialog shows the main window modally. Message boxes
        ' (closing the main window shows the start window, which has no texts here) are closed.
        Dim stillOpen As Boolean = False
        ' On every tick this timer closes each modal form other than the main window, so stray
        ' message boxes cannot block the test.
        Dim boxes As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler boxes.Tick, Sub()
                                   For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(x) x.Modal AndAlso TypeOf x IsNot BESTLOOP_MAIN).ToList
                                       f.Close()
                                   Next
                               End Sub
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        ' This timer waits for the main window, edits the keyboard once with OK and once with
        ' Cancel, records whether the window is still open, and then closes it.
        AddHandler t.Tick, Sub()
                               Dim main = Windows.Forms.Application.OpenForms.OfType(Of BESTLOOP_MAIN).SingleOrDefault
                               If main Is Nothing Then Exit Sub
                               t.Stop()
                               main.show_list()
                               Dim edit = Sub(name As String, button As String)
                                              ' Each edit selects the keyboard's tree node again,
                                              ' so the editor in OBJ_CFG is shown afresh before
                                              ' its name is typed.
                                              ObjManager.show_selected_control(CType(main.Controls.Find("LIST_TREE", True).Single, Windows.Forms.TreeView).Nodes.Find("K1001/PlantA", True).Single)
                                              Dim ctl = main.Controls.Find("OBJ_CFG", True).Single.Controls.OfType(Of K6CFG_CTL).Single
                                              ctl.Controls.Find("KBD_NAME", True).Single.Text = name
                                              CType(ctl.Controls.Find(button, True).Single, Windows.Forms.Button).PerformClick()
                                          End Sub
                               edit("Front desk", "KBD_OK_BUT")
                               edit("Ignored", "KBD_CANC_BUT")
                               ' This is True only if Cancel left the main window visible and
                               ' without a dialog result.
                               stillOpen = main.Visible AndAlso main.DialogResult = Windows.Forms.DialogResult.None
                               main.Close()
                           End Sub
        t.Start()
        boxes.Start()
        Dim dlg As New PWD_CFG(blp)
        dlg.Show()
        ' OK shows the main window modally, so this click returns only after the timer closes it.
        CType(dlg.Controls.Find("OK", True)(0), Windows.Forms.Button).PerformClick()
        t.Dispose()
        boxes.Dispose()
        dlg.Close()
        Assert.True(stillOpen)
        ' The name given with OK is kept, and the one given with Cancel is not.
        Assert.Equal("Front desk", Funzioni.ProjMan.get_plant(0).tastiere(0).get_name)
    End Sub

    <Fact>
    Public Sub ARemovedPlantIsGoneAfterSaveAndReopen()
        Dim blp As FileInfo = Nothing
        Dim main = MainWindowTests.Main(blp, "PlantA", "PlantB")
        Menu(main, 1, "PlantDel")
        ' Deleting the plant removes its panel, so no control named PLANT_1 is left.
        Assert.Null(Pan(main, 1))
        main.save_project()
        Assert.Equal({"PlantB"}, Reopened(blp))
    End Sub

    <Fact>
    Public Sub AnEditIsSavedWhenTheMainWindowCloses()
        Dim blp As FileInfo = Nothing
        MainWindowTests.Main(blp, "PlantA", "PlantB").save_project()
        ' Opened as a path on the command line, so closing shows the start window.
        Call New FormStart().open_project(blp.FullName)
        Dim main = Windows.Forms.Application.OpenForms.OfType(Of BESTLOOP_MAIN).Single
        Menu(main, 1, "PlantDel")
        ' Closing the window saves the project. Any box shown while it closes is closed by
        ' ModalsClosed.
        StartTests.ModalsClosed(AddressOf main.Close)
        Assert.Equal({"PlantB"}, Reopened(blp))
    End Sub

    <Fact>
    Public Sub DetailsTreeLabelsAVvfpKeyboard()
        Dim blp As FileInfo = Nothing
        Dim main = MainWindowTests.Main(blp, "PlantA")
        Dim kbd As New KeyboardModule.Keyboard(header.KbdType.KBVVFP)
        kbd.set_name("Gate")
        Funzioni.ProjMan.get_plant(0).tastiere.Add(kbd)
        CType(CType(main.Controls.Find("BarraMenu", True).Single, Windows.Forms.MenuStrip).Items("mnuView"), Windows.Forms.ToolStripMenuItem).DropDownItems("VIEW_LIST").PerformClick()
        Dim node = CType(main.Controls.Find("LIST_TREE", True).Single, Windows.Forms.TreeView).Nodes.Find("K" & kbd.uniqueID & "/PlantA", True).Single
        ' The expected label is message 102, then the type text VVFP, then the keyboard's name.
        Assert.Equal(Funzioni.GetMess(102) & " VVFP - Gate", node.Text)
    End Sub

    <Fact>
    Public Sub AFailedRepositoryCopySaysWhy()
        Dim dir = CopyPlants()
        ' The repository folder lies inside the copied plants, and its path ends with a separator.
        Funzioni.repoSLUInfo = New DirectoryInfo(Path.Combine(dir, "SD") & Path.DirectorySeparatorChar)
        ObjManager.set_save_button(New Windows.Forms.ToolStripButton)
        Dim q As New Queue(Of Types.WaveRepoInfo)
        ' The wave file named here does not exist in the copy, so copying it fails.
        q.Enqueue(New Types.WaveRepoInfo With {.id = "001", .path = Path.Combine(dir, "missing.wav")})
        Dim sync As New REPO_SYNC(header.RepoType.SLU_REPO, q)
        ' The failed copy shows exactly one modal box.
        Assert.Equal(1, StartTests.ModalsClosed(AddressOf sync.sync))
        sync.Close()
    End Sub
End Class
