<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KBDVVFP_PAN
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Me.FRONT_PIC = New System.Windows.Forms.PictureBox()
        Me.BUS_FRONT_LAB = New System.Windows.Forms.Label()
        Me.NAME_FRONT_LAB = New System.Windows.Forms.Label()
        Me.kmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.FRONT_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.kmenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRONT_PIC
        '
        Me.FRONT_PIC.Image = My.Resources.Resources.KBVVFP_BK
        Me.FRONT_PIC.Location = New System.Drawing.Point(3, 20)
        Me.FRONT_PIC.Name = "FRONT_PIC"
        Me.FRONT_PIC.Size = New System.Drawing.Size(163, 189)
        Me.FRONT_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.FRONT_PIC.TabIndex = 22
        Me.FRONT_PIC.TabStop = False
        '
        'BUS_FRONT_LAB
        '
        Me.BUS_FRONT_LAB.BackColor = System.Drawing.Color.Transparent
        Me.BUS_FRONT_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BUS_FRONT_LAB.ForeColor = System.Drawing.Color.Black
        Me.BUS_FRONT_LAB.Location = New System.Drawing.Point(3, 0)
        Me.BUS_FRONT_LAB.Name = "BUS_FRONT_LAB"
        Me.BUS_FRONT_LAB.Size = New System.Drawing.Size(70, 16)
        Me.BUS_FRONT_LAB.TabIndex = 23
        Me.BUS_FRONT_LAB.Text = "BUS"
        Me.BUS_FRONT_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NAME_FRONT_LAB
        '
        Me.NAME_FRONT_LAB.AutoSize = True
        Me.NAME_FRONT_LAB.BackColor = System.Drawing.Color.Transparent
        Me.NAME_FRONT_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NAME_FRONT_LAB.ForeColor = System.Drawing.Color.Black
        Me.NAME_FRONT_LAB.Location = New System.Drawing.Point(3, 193)
        Me.NAME_FRONT_LAB.Name = "NAME_FRONT_LAB"
        Me.NAME_FRONT_LAB.Size = New System.Drawing.Size(120, 16)
        Me.NAME_FRONT_LAB.TabIndex = 24
        Me.NAME_FRONT_LAB.Text = "ABCDEFGHIJ"
        Me.NAME_FRONT_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'kmenu
        '
        Me.kmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaToolStripMenuItem})
        Me.kmenu.Name = "kmenu"
        Me.kmenu.Size = New System.Drawing.Size(68, 26)
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        Me.EliminaToolStripMenuItem.Size = New System.Drawing.Size(67, 22)
        '
        'KBDVVFP_PAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Red
        Me.ContextMenuStrip = Me.kmenu
        Me.Controls.Add(Me.NAME_FRONT_LAB)
        Me.Controls.Add(Me.BUS_FRONT_LAB)
        Me.Controls.Add(Me.FRONT_PIC)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "KBDVVFP_PAN"
        Me.Size = New System.Drawing.Size(169, 216)
        CType(Me.FRONT_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.kmenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents NAME_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents BUS_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents kmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRONT_PIC As System.Windows.Forms.PictureBox


End Class
