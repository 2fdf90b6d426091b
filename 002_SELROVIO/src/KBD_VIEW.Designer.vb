<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KBD_VIEW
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
        Me.areaKBD = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'areaKBD
        '
        Me.areaKBD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.areaKBD.AutoScroll = True
        Me.areaKBD.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.areaKBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.areaKBD.Location = New System.Drawing.Point(124, 21)
        Me.areaKBD.Name = "areaKBD"
        Me.areaKBD.Size = New System.Drawing.Size(279, 309)
        Me.areaKBD.TabIndex = 17
        '
        'KBD_VIEW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(527, 350)
        Me.Controls.Add(Me.areaKBD)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MinimizeBox = False
        Me.Name = "KBD_VIEW"
        Me.Text = "Basi Microfoniche dell'Impianto"
        Me.ResumeLayout(False)

End Sub
    Friend WithEvents areaKBD As System.Windows.Forms.Panel

End Class
