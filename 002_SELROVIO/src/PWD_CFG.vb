Imports System.IO
Imports SELROVIO_LIB

Public Class PWD_CFG

    Private info_progetto As FileInfo

    Public Sub New(infoP As FileInfo)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        info_progetto = infoP
        Cancel.Text = Funzioni.GetMess(25)

        Me.AcceptButton = Me.OK

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        Dim i As BESTLOOP_MAIN

        ' The project is loaded and its XML read again on every OK press, before the password is
        ' compared.
        ProjMan.pre_init()
        ProjMan.setup_project(info_progetto)
        ProjMan.open_xml(info_progetto.FullName)

        ' The text box lowercases input, so only a lowercase stored password can match.
        If PasswordTextBox.Text = ProjMan.password() Then

            i = New BESTLOOP_MAIN(info_progetto)
            i.Owner = FormStart
            ' Hidden while the editor runs modally, closed once it returns.
            Me.Visible = False
            i.ShowDialog()
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Else

            MessageBox.Show(Funzioni.GetMess(389), Funzioni.GetMess(390), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Abort

    End Sub

End Class
