Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

''' <summary>
''' Name and password of a loop project. The password is kept masked (encPWD); none is kept empty,
''' so that PWD_CFG opens the project with an empty password.
''' </summary>
Public Class INFO_CONFIG
    Private meINFO As info.tINFO

    Public Sub New(ByVal cfgINFO As info.tINFO, ByVal isNew As Boolean, ByVal readOnlyInfo As Boolean)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        meINFO = cfgINFO
        NAME_LAB.Text = GetMess(154)
        PWD_LAB.Text = GetMess(390)
        Cancel.Text = GetMess(25)
        If isNew Then
            Me.Text = GetMess(1)
        Else
            PROJ_NAME.Text = meINFO.projname
            If meINFO.pwd <> "-" Then PROJ_PWD.Text = decPWD(meINFO.pwd)
            Me.Text = meINFO.projname
            ' An existing project keeps its folder and file: a new name is only the name shown.
            AddHandler PROJ_NAME.TextChanged, AddressOf PROJ_NAME_TextChanged
        End If
        PROJ_NAME.ReadOnly = readOnlyInfo
        PROJ_PWD.ReadOnly = readOnlyInfo

        Me.AcceptButton = Me.OK
        Me.CancelButton = Me.Cancel
    End Sub

    ''' <summary>
    ''' What was typed once OK was pressed; otherwise the info given to New.
    ''' </summary>
    Public Function getINFO() As info.tINFO
        Return meINFO
    End Function

    Private Sub PROJ_NAME_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Text = PROJ_NAME.Text
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If PROJ_NAME.Text.Trim = "" Then
            MessageBox.Show(GetMess(52), GetMess(402), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        meINFO.projname = PROJ_NAME.Text
        meINFO.pwd = encPWD(PROJ_PWD.Text)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
