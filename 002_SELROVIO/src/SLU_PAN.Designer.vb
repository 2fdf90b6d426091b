<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SLU_PAN
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BUS_FRONT_LAB = New System.Windows.Forms.Label()
        Me.NAME_FRONT_LAB = New System.Windows.Forms.Label()
        Me.SLOT_2_LAB = New System.Windows.Forms.Label()
        Me.SLOT_3_LAB = New System.Windows.Forms.Label()
        Me.SLOT_4_LAB = New System.Windows.Forms.Label()
        Me.SLOT_5_LAB = New System.Windows.Forms.Label()
        Me.SLOT_6_LAB = New System.Windows.Forms.Label()
        Me.SLOT_7_LAB = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BUS_FRONT_LAB
        '
        Me.BUS_FRONT_LAB.AutoSize = True
        Me.BUS_FRONT_LAB.BackColor = System.Drawing.Color.Transparent
        Me.BUS_FRONT_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BUS_FRONT_LAB.Location = New System.Drawing.Point(3, 3)
        Me.BUS_FRONT_LAB.Name = "BUS_FRONT_LAB"
        Me.BUS_FRONT_LAB.Size = New System.Drawing.Size(36, 16)
        Me.BUS_FRONT_LAB.TabIndex = 0
        Me.BUS_FRONT_LAB.Text = "BUS"
        Me.BUS_FRONT_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NAME_FRONT_LAB
        '
        Me.NAME_FRONT_LAB.AutoEllipsis = True
        Me.NAME_FRONT_LAB.BackColor = System.Drawing.Color.Transparent
        Me.NAME_FRONT_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NAME_FRONT_LAB.Location = New System.Drawing.Point(3, 22)
        Me.NAME_FRONT_LAB.Name = "NAME_FRONT_LAB"
        Me.NAME_FRONT_LAB.Size = New System.Drawing.Size(230, 18)
        Me.NAME_FRONT_LAB.TabIndex = 1
        Me.NAME_FRONT_LAB.Text = "ABCDEFGHIJ"
        Me.NAME_FRONT_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SLOT_2_LAB
        '
        Me.SLOT_2_LAB.AutoEllipsis = True
        Me.SLOT_2_LAB.BackColor = System.Drawing.Color.Transparent
        Me.SLOT_2_LAB.Location = New System.Drawing.Point(3, 46)
        Me.SLOT_2_LAB.Name = "SLOT_2_LAB"
        Me.SLOT_2_LAB.Size = New System.Drawing.Size(230, 18)
        Me.SLOT_2_LAB.TabIndex = 2
        Me.SLOT_2_LAB.Text = "2:"
        '
        'SLOT_3_LAB
        '
        Me.SLOT_3_LAB.AutoEllipsis = True
        Me.SLOT_3_LAB.BackColor = System.Drawing.Color.Transparent
        Me.SLOT_3_LAB.Location = New System.Drawing.Point(3, 64)
        Me.SLOT_3_LAB.Name = "SLOT_3_LAB"
        Me.SLOT_3_LAB.Size = New System.Drawing.Size(230, 18)
        Me.SLOT_3_LAB.TabIndex = 3
        Me.SLOT_3_LAB.Text = "3:"
        '
        'SLOT_4_LAB
        '
        Me.SLOT_4_LAB.AutoEllipsis = True
        Me.SLOT_4_LAB.BackColor = System.Drawing.Color.Transparent
        Me.SLOT_4_LAB.Location = New System.Drawing.Point(3, 82)
        Me.SLOT_4_LAB.Name = "SLOT_4_LAB"
        Me.SLOT_4_LAB.Size = New System.Drawing.Size(230, 18)
        Me.SLOT_4_LAB.TabIndex = 4
        Me.SLOT_4_LAB.Text = "4:"
        '
        'SLOT_5_LAB
        '
        Me.SLOT_5_LAB.AutoEllipsis = True
        Me.SLOT_5_LAB.BackColor = System.Drawing.Color.Transparent
        Me.SLOT_5_LAB.Location = New System.Drawing.Point(3, 100)
        Me.SLOT_5_LAB.Name = "SLOT_5_LAB"
        Me.SLOT_5_LAB.Size = New System.Drawing.Size(230, 18)
        Me.SLOT_5_LAB.TabIndex = 5
        Me.SLOT_5_LAB.Text = "5:"
        '
        'SLOT_6_LAB
        '
        Me.SLOT_6_LAB.AutoEllipsis = True
        Me.SLOT_6_LAB.BackColor = System.Drawing.Color.Transparent
        Me.SLOT_6_LAB.Location = New System.Drawing.Point(3, 118)
        Me.SLOT_6_LAB.Name = "SLOT_6_LAB"
        Me.SLOT_6_LAB.Size = New System.Drawing.Size(230, 18)
        Me.SLOT_6_LAB.TabIndex = 6
        Me.SLOT_6_LAB.Text = "6:"
        '
        'SLOT_7_LAB
        '
        Me.SLOT_7_LAB.AutoEllipsis = True
        Me.SLOT_7_LAB.BackColor = System.Drawing.Color.Transparent
        Me.SLOT_7_LAB.Location = New System.Drawing.Point(3, 136)
        Me.SLOT_7_LAB.Name = "SLOT_7_LAB"
        Me.SLOT_7_LAB.Size = New System.Drawing.Size(230, 18)
        Me.SLOT_7_LAB.TabIndex = 7
        Me.SLOT_7_LAB.Text = "7:"
        '
        'SLU_PAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.SLOT_7_LAB)
        Me.Controls.Add(Me.SLOT_6_LAB)
        Me.Controls.Add(Me.SLOT_5_LAB)
        Me.Controls.Add(Me.SLOT_4_LAB)
        Me.Controls.Add(Me.SLOT_3_LAB)
        Me.Controls.Add(Me.SLOT_2_LAB)
        Me.Controls.Add(Me.NAME_FRONT_LAB)
        Me.Controls.Add(Me.BUS_FRONT_LAB)
        Me.Name = "SLU_PAN"
        Me.Size = New System.Drawing.Size(236, 158)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BUS_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents NAME_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOT_2_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOT_3_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOT_4_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOT_5_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOT_6_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOT_7_LAB As System.Windows.Forms.Label

End Class
