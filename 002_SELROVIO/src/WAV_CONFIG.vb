' Lets the user pick one audio entry from a repository's list of keys. The constructor warns when
' the list is empty and otherwise fills it, preselecting a given entry. Choosing an entry enables
' OK and looks up its length, which callers read through getWAV and selaudioLen once the dialog
' closes.
Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

Public Class WAV_CONFIG
    Dim meRepo As SdCardModule.tREPO = Nothing
    ''' <summary>
    ''' Length of the chosen entry, parsed from audiolenTABLE and forced to at least 1 on every
    ''' selection change.
    ''' </summary>
    Public selaudioLen As Integer

    Public Sub New(ByVal cfgRepo As SdCardModule.tREPO, Optional ByVal selected_wav As String = "")

        ' Chiamata richiesta dalla Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungete le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        set_label()

        meRepo = cfgRepo
        If meRepo.list_of_mnemokeys.Count = 0 Then
            If cfgRepo.type = header.RepoType.ZAC_REPO Then
                MsgBox(GetMess(283), MsgBoxStyle.Exclamation)
            Else
                MsgBox(GetMess(146), MsgBoxStyle.Exclamation) 'Nessun file presente
            End If
        Else
            populate_list(selected_wav)
        End If
    End Sub

    Public Sub set_label()
        CANC_BUT.Text = GetMess(25)
        EDIT_REPO.Text = GetMess(186)
        FILE_SEL_LAB.Text = GetMess(47)

    End Sub

    Public Sub populate_list(Optional ByVal selected_wav As String = "")

        WAV_LIST.Items.Clear()
        Dim trovato As Integer = -1
        Dim realindex As String = ""
        For Each item As String In meRepo.list_of_mnemokeys
            WAV_LIST.Items.Add(item)
            If item = selected_wav Then
                ' trovato only flags that a match was seen, and realindex keeps the matched text
                ' for the selection below.
                trovato = 100
                realindex = item
            End If
        Next

        If Not trovato < 0 Then
            ' FindString returns the first item that begins with this text, ignoring case, so an
            ' earlier key that starts with selected_wav is the one selected.
            WAV_LIST.SelectedIndex = WAV_LIST.FindString(realindex)
        End If

    End Sub

    Public Function getWAV() As String
        Return WAV_LIST.SelectedItem.ToString
    End Function

    Private Sub CANC_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CANC_BUT.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    Private Sub OK_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub WAV_LIST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WAV_LIST.SelectedIndexChanged
        OK_BUT.Enabled = WAV_LIST.SelectedIndex >= 0
        selaudioLen = 0
        If WAV_LIST.SelectedIndex >= 0 Then
            selaudioLen = Integer.Parse(meRepo.audiolenTABLE(WAV_LIST.Items(WAV_LIST.SelectedIndex)))

        End If
        ' A zero length, or no selection at all, is stored as 1.
        If selaudioLen = 0 Then selaudioLen = 1
    End Sub
End Class
