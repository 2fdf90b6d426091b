<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class REPO_SYNC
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
        Me.SYNCBAR = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'SYNCBAR
        '
        Me.SYNCBAR.Location = New System.Drawing.Point(16, 84)
        Me.SYNCBAR.Margin = New System.Windows.Forms.Padding(4)
        Me.SYNCBAR.Maximum = 9
        Me.SYNCBAR.Name = "SYNCBAR"
        Me.SYNCBAR.Size = New System.Drawing.Size(393, 28)
        Me.SYNCBAR.Style = System.Windows.Forms.ProgressBarStyle.Blocks
        Me.SYNCBAR.TabIndex = 2
        '
        'REPO_SYNC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 196)
        Me.Controls.Add(Me.SYNCBAR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "REPO_SYNC"
        Me.Text = "REPO_SYNC"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SYNCBAR As System.Windows.Forms.ProgressBar
End Class
