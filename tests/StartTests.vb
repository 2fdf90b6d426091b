' Tests the start window's ways into a project: reading the messages file and Startup.cfg, opening
' a saved project through the password dialog, creating one with New, and opening one by path.
' Modal dialogs are driven by WinForms timers whose Tick runs while a dialog's message loop is
' pumping, either filling in INFO_CONFIG or closing every modal form and counting them. Tests
' replace the global Funzioni.ProjMan with a new project before loading, so what is asserted can
' only come from the file just read.
Imports System.IO

Public Class StartTests

    Private Shared Function TempFile(name As String, text As String) As String
        ' Each call gets its own folder, so tests can write files with fixed names such as
        ' Messages.eng or Startup.cfg without clashing.
        Dim dir = Path.Combine(Path.GetTempPath(), "selrovio-start-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, name), text)
        Return Path.Combine(dir, name)
    End Function

    ''' <summary>Runs act, closing each modal window it opens; gives how many there were.</summary>
    Friend Shared Function ModalsClosed(act As Action) As Integer
        Dim n As Integer = 0
        ' A Forms timer ticks on the UI thread, so its Tick only runs while act is pumping
        ' messages, for example inside a modal dialog; each modal stays open up to about 200 ms
        ' before being closed.
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot first, because Close changes OpenForms
                               ' during the loop.
                               For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(x) x.Modal).ToList
                                   n += 1
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        act()
        ' Disposing after act stops the timer, so it cannot close windows opened by later steps.
        t.Dispose()
        Return n
    End Function

    <Fact>
    Public Sub MessagesFileGivesEachIndexItsTextAndAnEmptyFileFails()
        Dim start As New FormStart
        Dim file = TempFile("Messages.eng", "0,Open project" & vbLf & "1, New project " & vbLf & "2,Save, then close" & vbLf)
        Assert.True(start.ReadMessageFile(file))
        Assert.Equal("New project", Funzioni.GetMess(1))
        Assert.Equal("Save, then close", Funzioni.GetMess(2))
        Assert.False(start.ReadMessageFile(TempFile("Messages.eng", "")))
        ' After the empty file fails, index 0 gives "", so the failed read has not left the
        ' earlier messages in place.
        Assert.Equal("", Funzioni.GetMess(0))
    End Sub

    <Theory>
    <InlineData("Language = ITA;", Funzioni.LanguageType.ITA)>
    <InlineData("Language = ENG;", Funzioni.LanguageType.ENG)>
    <InlineData("Language = ITA", Funzioni.LanguageType.ENG)>
    Public Sub StartupCfgChoosesTheLanguage(line As String, expected As Funzioni.LanguageType)
        Dim here = Environment.CurrentDirectory
        ' lt starts as ITA, so the third case, a line missing its semicolon, shows that the reader
        ' sets ENG rather than leaving the value unchanged.
        Dim lt As Funzioni.LanguageType = Funzioni.LanguageType.ITA
        Environment.CurrentDirectory = Path.GetDirectoryName(TempFile("Startup.cfg", line))
        Try
            Call New FormStart().ReadCurrentLanguage(lt)
        Finally
            Environment.CurrentDirectory = here
        End Try
        Assert.Equal(expected, lt)
    End Sub

    <Fact>
    Public Sub NewProjectIsLoadedByPasswordOkAndRefusedWithAWrongPassword()
        Dim blp = NewProject(CopyPlants(), "Loop", "abc")
        Funzioni.ProjMan.save_project(blp.FullName)
        ' After the save, ProjMan is replaced, so the name and password checked below can only
        ' come from the file the dialog loads.
        Funzioni.ProjMan = New project
        Dim dlg As New PWD_CFG(blp)
        dlg.Show()
        dlg.Controls.Find("PasswordTextBox", True)(0).Text = "abd"
        ' The error box only: no main window.
        Assert.Equal(1, ModalsClosed(Sub() CType(dlg.Controls.Find("OK", True)(0), Windows.Forms.Button).PerformClick()))
        dlg.Close()
        ' OK loaded the project; the right password is the one it compares with.
        Assert.Equal("Loop", Funzioni.ProjMan.get_project_info.projname)
        Assert.Equal("abc", Funzioni.ProjMan.password)
    End Sub

    ''' <summary>
    ''' The caption and the plant panels of the main window that act opens, which is then closed
    ''' again (closing it shows the start window).
    ''' </summary>
    Friend Shared Function MainOpenedBy(act As Action) As String()
        act()
        Dim main = Windows.Forms.Application.OpenForms.OfType(Of BESTLOOP_MAIN).Single
        ' The first element is the caption; the rest are the names of the PLANT_PAN controls under
        ' areaBAM, sorted so the result does not depend on the order the panels were added in.
        Dim seen = {main.Text}.Concat(main.Controls.Find("areaBAM", True).Single.Controls.OfType(Of PLANT_PAN).Select(Function(c) c.Name).OrderBy(Function(n) n)).ToArray
        ' Any modal raised while closing is closed, so the call returns.
        ModalsClosed(AddressOf main.Close)
        Return seen
    End Function

    <Fact>
    Public Sub NewWritesTheProjectFileAndOpensItInTheMainWindow()
        ' A random name keeps this project file from clashing with one left by an earlier run.
        Dim name = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Funzioni.ProjMan = New project
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        ' The timer waits until new_project's INFO_CONFIG dialog exists and stops itself, so it
        ' fills the form only once, then presses OK.
        AddHandler t.Tick, Sub()
                               Dim dlg = Windows.Forms.Application.OpenForms.OfType(Of INFO_CONFIG).SingleOrDefault
                               If dlg Is Nothing Then Exit Sub
                               t.Stop()
                               dlg.Controls.Find("PROJ_NAME", True)(0).Text = name
                               dlg.Controls.Find("PROJ_PWD", True)(0).Text = "abc"
                               CType(dlg.Controls.Find("OK", True)(0), Windows.Forms.Button).PerformClick()
                           End Sub
        t.Start()
        Dim main = MainOpenedBy(AddressOf New FormStart().new_project)
        t.Dispose()
        ' The file new_project wrote is reopened with a fresh ProjMan to check the saved name and
        ' password; its folder is deleted afterwards.
        Dim blp = Funzioni.projectFILE
        Assert.EndsWith(name, main(0))
        Assert.Equal(name & ".blp", blp.Name)
        Funzioni.ProjMan = New project
        Funzioni.ProjMan.setup_project(blp)
        Funzioni.ProjMan.open_xml(blp.FullName)
        Assert.Equal({name, "abc"}, {Funzioni.ProjMan.get_project_info.projname, Funzioni.ProjMan.password})
        blp.Directory.Delete(True)
    End Sub

    <Fact>
    Public Sub OpenWithAPathShowsThatProjectsPlants()
        Dim dir = CopyPlants()
        Dim blp = NewProject(dir, "Cmd", "")
        ' The ids 1 and 2 given here are what the panel names PLANT_1 and PLANT_2 expected below
        ' end with.
        Funzioni.ProjMan.add_plant(LoadPlant(dir, "PlantA", 1))
        Funzioni.ProjMan.add_plant(LoadPlant(dir, "PlantB", 2))
        Funzioni.ProjMan.save_project(blp.FullName)
        Funzioni.ProjMan = New project
        Dim main = MainOpenedBy(Sub() Call New FormStart().open_project(blp.FullName))
        ' Skip(1) drops the caption.
        Assert.Equal({"PLANT_1", "PLANT_2"}, main.Skip(1))
    End Sub
End Class
