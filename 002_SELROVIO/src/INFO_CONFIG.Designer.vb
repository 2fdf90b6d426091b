<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class INFO_CONFIG
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NAME_LAB = New System.Windows.Forms.Label()
        Me.PROJ_NAME = New System.Windows.Forms.TextBox()
        Me.PWD_LAB = New System.Windows.Forms.Label()
        Me.PROJ_PWD = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'NAME_LAB
        '
        Me.NAME_LAB.Location = New System.Drawing.Point(12, 9)
        Me.NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.NAME_LAB.Name = "NAME_LAB"
        Me.NAME_LAB.Size = New System.Drawing.Size(293, 28)
        Me.NAME_LAB.TabIndex = 0
        Me.NAME_LAB.Text = "&Name"
        Me.NAME_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PROJ_NAME
        '
        Me.PROJ_NAME.Location = New System.Drawing.Point(15, 37)
        Me.PROJ_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.PROJ_NAME.Name = "PROJ_NAME"
        Me.PROJ_NAME.Size = New System.Drawing.Size(400, 22)
        Me.PROJ_NAME.TabIndex = 1
        '
        'PWD_LAB
        '
        Me.PWD_LAB.Location = New System.Drawing.Point(12, 67)
        Me.PWD_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PWD_LAB.Name = "PWD_LAB"
        Me.PWD_LAB.Size = New System.Drawing.Size(293, 28)
        Me.PWD_LAB.TabIndex = 2
        Me.PWD_LAB.Text = "&Password"
        Me.PWD_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PROJ_PWD
        '
        Me.PROJ_PWD.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.PROJ_PWD.Location = New System.Drawing.Point(15, 95)
        Me.PROJ_PWD.Margin = New System.Windows.Forms.Padding(4)
        Me.PROJ_PWD.Name = "PROJ_PWD"
        Me.PROJ_PWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PROJ_PWD.Size = New System.Drawing.Size(400, 22)
        Me.PROJ_PWD.TabIndex = 3
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(157, 135)
        Me.OK.Margin = New System.Windows.Forms.Padding(4)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(125, 28)
        Me.OK.TabIndex = 4
        Me.OK.Text = "&OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(290, 135)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(125, 28)
        Me.Cancel.TabIndex = 5
        Me.Cancel.Text = "&"
        '
        'INFO_CONFIG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 176)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.PROJ_PWD)
        Me.Controls.Add(Me.PWD_LAB)
        Me.Controls.Add(Me.PROJ_NAME)
        Me.Controls.Add(Me.NAME_LAB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "INFO_CONFIG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents PROJ_NAME As System.Windows.Forms.TextBox
    Friend WithEvents PWD_LAB As System.Windows.Forms.Label
    Friend WithEvents PROJ_PWD As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button

End Class
