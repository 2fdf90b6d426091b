' Startup window that loads the interface messages in the language named in Startup.cfg. It then
' either opens the project given as the first command-line argument while staying hidden, or waits
' for the user to open or create a project. A project opened by path is prepared through ProjMan
' and handed to ObjManager together with this form. The canShow flag ties Load, Activated and
' re_show together.
Imports System.IO
Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.info
Imports SELROVIO_LIB.header
Imports System.Windows.Forms

Public Class FormStart

    ''' <summary>
    ''' Applied on every activation; it is set false when a project comes from the command line and
    ''' true again in re_show.
    ''' </summary>
    Private canShow As Boolean = True
    Private browFold As FolderBrowserDialog
    Private myTempInfoProj As FileInfo
    'This function is used to show or not the Start Main form.
    Private Sub FormStart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Visible = canShow
    End Sub

    Private Sub FormStart_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim MessageFile As String = Application.StartupPath + "\Messages.eng"
        Dim LType As LanguageType
        Call ReadCurrentLanguage(LType)
        If LType = LanguageType.ITA Then
            MessageFile = Application.StartupPath + "\Messages.ita"
        End If
        ' With no messages loaded, setup stops here, so the labels and the title keep their
        ' designer values.
        If ReadMessageFile(MessageFile) = False Then
            Exit Sub
        End If
        If My.Application.CommandLineArgs.Count > 0 Then 'controllo che ci sia argomenti 
            canShow = False ' verra' nascosta
            ' Any failure while opening the argument's project shows message 204 and ends the
            ' application.
            Try
                Call open_project(My.Application.CommandLineArgs(0))
            Catch ex As Exception
                MsgBox(GetMess(204), MsgBoxStyle.Critical)
                Application.Exit()
            End Try
        Else ' visualizzo la form di default
            Label1.Text = GetMess(0)
            NEW_LAB.Text = GetMess(1)
        End If

        Me.Text = "SelroVio 2.20.3"
    End Sub

    ''' <summary>
    ''' Leaves ENG unless the first line of Startup.cfg, read from the working directory, holds ENG
    ''' or ITA between "=" and ";". For example, "LANG = ITA ;" trims to "ITA ;", and the part
    ''' before ";" trims to "ITA". A missing file or a missing ";" raises an error that is
    ''' swallowed, keeping ENG.
    ''' </summary>
    Public Sub ReadCurrentLanguage(ByRef LType As LanguageType)
        LType = LanguageType.ENG
        Try
            Dim reader As StreamReader
            reader = File.OpenText("Startup.cfg")
            Dim Line As String
            Line = reader.ReadLine()
            reader.Close()
            'Vado nel contenuto
            Line = Mid(Line, InStr(Line, "=") + 1)
            'rimuovo gli spazi iniziali e finali
            Line = Line.Trim
            Line = Strings.Left(Line, InStr(Line, ";") - 1)
            'rimuovo gli spazi
            Line = Line.Trim
            Select Case Line
                Case "ENG"
                    LType = LanguageType.ENG
                Case "ITA"
                    LType = LanguageType.ITA
                Case Else
                    'Errore
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Without a filename the user picks a .blp file and PWD_CFG takes it over. With a filename,
    ''' the steps run in order: pre_init, setup_project, open_xml, then start_bestloop with this
    ''' form.
    ''' </summary>
    Sub open_project(Optional ByVal filename As String = "")
        If filename = "" Then
            Dim OpDig As OpenFileDialog
            OpDig = New OpenFileDialog
            OpDig.DefaultExt = ".blp"
            OpDig.Filter = "BlueprintLoopProject|*.blp"
            OpDig.CheckPathExists = True
            OpDig.InitialDirectory = IO.Path.Combine(header.DOC_PATH & "\EV1000\LoopProjects")
            My.Settings.myDir = OpDig.InitialDirectory
            My.Settings.Save()
            If OpDig.ShowDialog() = Windows.Forms.DialogResult.OK Then 'metto qua perche se chiudo in Alt-F4 ho Focuss su altro windows (Open) 

                'prima di aprire il progetto
                'verifico le password dei dispositivi inclusi 
                myTempInfoProj = New FileInfo(OpDig.FileName)
                Dim dlg = New PWD_CFG(myTempInfoProj)
                dlg.ShowDialog()
                Me.DialogResult = DialogResult.OK
            End If
        Else
            ' Loaded as PWD_CFG loads a project opened from the dialog.
            myTempInfoProj = New FileInfo(filename)
            ProjMan.pre_init()
            ProjMan.setup_project(myTempInfoProj)
            ProjMan.open_xml(myTempInfoProj.FullName)
            ObjManager.start_bestloop(myTempInfoProj, Me)
        End If
    End Sub


    ''' <summary>
    ''' Accepting INFO_CONFIG stores its info as the current project, hides this form and starts the
    ''' project held in projectFILE.
    ''' </summary>
    Sub new_project() Handles NEWPROJ_BUT.Click
        Dim dlg = New INFO_CONFIG(Nothing, True, False)
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Funzioni.ProjMan.setup_project(dlg.getINFO)
            Funzioni.ProjMan.set_project_info(dlg.getINFO)
            myTempInfoProj = projectFILE
            Me.Visible = False
            ObjManager.start_bestloop(projectFILE, Me)
        End If
    End Sub
    ''' <summary>
    ''' Each line keeps only the trimmed text after its first comma, so "0, Welcome" adds "Welcome",
    ''' while a line without a comma is kept whole. The result tells whether any message was loaded.
    ''' </summary>
    Public Function ReadMessageFile(ByVal MessageFile As String) As Boolean
        Messages.Clear()
        'Leggo il file
        Try
            Dim reader As StreamReader
            Dim Line As String
            reader = File.OpenText(MessageFile)
            Do While reader.Peek <> -1
                Line = reader.ReadLine()
                'Vado nel contenuto
                Line = Mid(Line, InStr(Line, ",") + 1)
                'rimuovo gli spazi iniziali e finali
                Line = Line.Trim
                'aggiungo il messaggio
                Messages.Add(Line)
            Loop
            reader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If Messages.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub FormStart_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Ending this thread's message loop makes closing the start window close the application.
        Application.ExitThread()

    End Sub

    Sub re_show()
        ' Set before showing so the Activated handler does not hide the form again.
        canShow = True
        MyBase.Show()
        Me.Visible = True
        Me.Focus()

    End Sub

    Private Sub OPEN_BUT_Click(sender As Object, e As EventArgs) Handles OPEN_BUT.Click
        Try
            open_project()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub new_project(sender As Object, e As EventArgs) Handles NEWPROJ_BUT.Click

    End Sub
End Class
