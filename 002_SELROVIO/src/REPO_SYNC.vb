Imports SELROVIO_LIB

Public Class REPO_SYNC
    Private meQueue As Queue(Of Types.WaveRepoInfo)
    Private meRepoType As header.RepoType

    Public Sub New(repoTypeCfg As header.RepoType, ByRef queueCFG As Queue(Of Types.WaveRepoInfo))

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        meQueue = queueCFG
        meRepoType = repoTypeCfg

        ' Shown modeless at construction so sync() can display progress; the Refresh calls repaint
        ' it while the loop blocks.
        MyBase.Show()

    End Sub

    Public Sub sync()
        Dim extRepo As String = ""
        Dim dirInfo As IO.DirectoryInfo
        If meRepoType = header.RepoType.SLU_REPO Then
            extRepo = ".slu"
            dirInfo = Funzioni.repoSLUInfo
        ElseIf meRepoType = header.RepoType.ZAC_REPO Then
            extRepo = ".zac"
            dirInfo = Funzioni.repoSLUInfo
        Else
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        dirInfo.Create()
        Me.SYNCBAR.Value = 0
        Me.SYNCBAR.Maximum = meQueue.Count
        Me.Refresh()
        ' A failure ends the copy with its message; items not yet dequeued remain in the caller's
        ' queue.
        Try
            Dim elem As SELROVIO_LIB.Types.WaveRepoInfo
            Do While (meQueue.Count > 0)
                Me.Refresh()
                elem = meQueue.Dequeue()
                ' File.Copy does not overwrite, so any existing copy is removed first.
                IO.File.Delete(dirInfo.FullName + elem.id + extRepo)
                IO.File.Copy(elem.path, dirInfo.FullName + elem.id + extRepo)
                Me.SYNCBAR.Value += 1
            Loop
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        ObjManager.update_save_button()

    End Sub

End Class
