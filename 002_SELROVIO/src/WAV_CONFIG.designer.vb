<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WAV_CONFIG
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FILE_SEL_LAB = New System.Windows.Forms.Label()
        Me.CANC_BUT = New System.Windows.Forms.Button()
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.WAV_LIST = New System.Windows.Forms.ListBox()
        Me.EDIT_REPO = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'FILE_SEL_LAB
        '
        Me.FILE_SEL_LAB.AutoSize = True
        Me.FILE_SEL_LAB.Location = New System.Drawing.Point(16, 12)
        Me.FILE_SEL_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FILE_SEL_LAB.Name = "FILE_SEL_LAB"
        Me.FILE_SEL_LAB.Size = New System.Drawing.Size(12, 17)
        Me.FILE_SEL_LAB.TabIndex = 8
        Me.FILE_SEL_LAB.Text = ":"
        '
        'CANC_BUT
        '
        Me.CANC_BUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CANC_BUT.Location = New System.Drawing.Point(249, 220)
        Me.CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.CANC_BUT.Name = "CANC_BUT"
        Me.CANC_BUT.Size = New System.Drawing.Size(100, 28)
        Me.CANC_BUT.TabIndex = 7
        Me.CANC_BUT.UseVisualStyleBackColor = True
        '
        'OK_BUT
        '
        Me.OK_BUT.Enabled = False
        Me.OK_BUT.Location = New System.Drawing.Point(128, 220)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.OK_BUT.TabIndex = 6
        Me.OK_BUT.Text = "OK"
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'WAV_LIST
        '
        Me.WAV_LIST.FormattingEnabled = True
        Me.WAV_LIST.ItemHeight = 16
        Me.WAV_LIST.Location = New System.Drawing.Point(16, 32)
        Me.WAV_LIST.Margin = New System.Windows.Forms.Padding(4)
        Me.WAV_LIST.Name = "WAV_LIST"
        Me.WAV_LIST.Size = New System.Drawing.Size(411, 180)
        Me.WAV_LIST.Sorted = True
        Me.WAV_LIST.TabIndex = 5
        '
        'EDIT_REPO
        '
        Me.EDIT_REPO.Location = New System.Drawing.Point(20, 220)
        Me.EDIT_REPO.Margin = New System.Windows.Forms.Padding(4)
        Me.EDIT_REPO.Name = "EDIT_REPO"
        Me.EDIT_REPO.Size = New System.Drawing.Size(100, 28)
        Me.EDIT_REPO.TabIndex = 9
        Me.EDIT_REPO.UseVisualStyleBackColor = True
        Me.EDIT_REPO.Visible = False
        '
        'WAV_CONFIG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 261)
        Me.Controls.Add(Me.EDIT_REPO)
        Me.Controls.Add(Me.FILE_SEL_LAB)
        Me.Controls.Add(Me.CANC_BUT)
        Me.Controls.Add(Me.OK_BUT)
        Me.Controls.Add(Me.WAV_LIST)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "WAV_CONFIG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FILE_SEL_LAB As System.Windows.Forms.Label
    Friend WithEvents CANC_BUT As System.Windows.Forms.Button
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
    Friend WithEvents WAV_LIST As System.Windows.Forms.ListBox
    Friend WithEvents EDIT_REPO As System.Windows.Forms.Button
End Class
