<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COMPROGRAM_MAN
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.progrStatLab = New System.Windows.Forms.TextBox()
        Me.progrSTATBAR = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'progrStatLab
        '
        Me.progrStatLab.Location = New System.Drawing.Point(13, 27)
        Me.progrStatLab.Margin = New System.Windows.Forms.Padding(4)
        Me.progrStatLab.Multiline = True
        Me.progrStatLab.Name = "progrStatLab"
        Me.progrStatLab.ReadOnly = True
        Me.progrStatLab.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.progrStatLab.Size = New System.Drawing.Size(543, 95)
        Me.progrStatLab.TabIndex = 4
        '
        'progrSTATBAR
        '
        Me.progrSTATBAR.Location = New System.Drawing.Point(12, 130)
        Me.progrSTATBAR.Margin = New System.Windows.Forms.Padding(4)
        Me.progrSTATBAR.Name = "progrSTATBAR"
        Me.progrSTATBAR.Size = New System.Drawing.Size(545, 28)
        Me.progrSTATBAR.TabIndex = 3
        '
        'COMPROGRAM_MAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 169)
        Me.Controls.Add(Me.progrStatLab)
        Me.Controls.Add(Me.progrSTATBAR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "COMPROGRAM_MAN"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents progrStatLab As System.Windows.Forms.TextBox
    Friend WithEvents progrSTATBAR As System.Windows.Forms.ProgressBar
End Class
