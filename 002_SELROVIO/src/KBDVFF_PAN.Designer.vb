<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KBDVFF_PAN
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
        Me.NAME_FRONT_LAB = New System.Windows.Forms.Label()
        Me.BUS_FRONT_LAB = New System.Windows.Forms.Label()
        Me.FRONT_PIC = New System.Windows.Forms.PictureBox()
        CType(Me.FRONT_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NAME_FRONT_LAB
        '
        Me.NAME_FRONT_LAB.AutoSize = True
        Me.NAME_FRONT_LAB.BackColor = System.Drawing.Color.Transparent
        Me.NAME_FRONT_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NAME_FRONT_LAB.ForeColor = System.Drawing.Color.Black
        Me.NAME_FRONT_LAB.Location = New System.Drawing.Point(3, 200)
        Me.NAME_FRONT_LAB.Name = "NAME_FRONT_LAB"
        Me.NAME_FRONT_LAB.Size = New System.Drawing.Size(92, 16)
        Me.NAME_FRONT_LAB.TabIndex = 24
        Me.NAME_FRONT_LAB.Text = "ABCDEFGHIJ"
        Me.NAME_FRONT_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BUS_FRONT_LAB
        '
        Me.BUS_FRONT_LAB.AutoSize = True
        Me.BUS_FRONT_LAB.BackColor = System.Drawing.Color.Transparent
        Me.BUS_FRONT_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BUS_FRONT_LAB.ForeColor = System.Drawing.Color.Black
        Me.BUS_FRONT_LAB.Location = New System.Drawing.Point(3, 0)
        Me.BUS_FRONT_LAB.Name = "BUS_FRONT_LAB"
        Me.BUS_FRONT_LAB.Size = New System.Drawing.Size(36, 16)
        Me.BUS_FRONT_LAB.TabIndex = 23
        Me.BUS_FRONT_LAB.Text = "BUS"
        Me.BUS_FRONT_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FRONT_PIC
        '
        Me.FRONT_PIC.Image = My.Resources.Resources.KBVVF_BK
        Me.FRONT_PIC.Location = New System.Drawing.Point(3, 20)
        Me.FRONT_PIC.Name = "FRONT_PIC"
        Me.FRONT_PIC.Size = New System.Drawing.Size(116, 189)
        Me.FRONT_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.FRONT_PIC.TabIndex = 22
        Me.FRONT_PIC.TabStop = False
        '
        'KBDVFF_PAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Controls.Add(Me.NAME_FRONT_LAB)
        Me.Controls.Add(Me.BUS_FRONT_LAB)
        Me.Controls.Add(Me.FRONT_PIC)
        Me.Name = "KBDVFF_PAN"
        Me.Size = New System.Drawing.Size(122, 216)
        CType(Me.FRONT_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents NAME_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents BUS_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents FRONT_PIC As System.Windows.Forms.PictureBox

End Class
