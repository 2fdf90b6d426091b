<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZAC_CONFIG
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
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OK_BUT
        '
        Me.OK_BUT.Location = New System.Drawing.Point(263, 289)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(187, 146)
        Me.OK_BUT.TabIndex = 0
        Me.OK_BUT.Text = "OK"
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'ZAC_CONFIG
        '
        Me.AcceptButton = Me.OK_BUT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(962, 658)
        Me.Controls.Add(Me.OK_BUT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ZAC_CONFIG"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
End Class
