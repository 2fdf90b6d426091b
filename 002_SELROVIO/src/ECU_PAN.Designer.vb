<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ECU_PAN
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
        Me.SLOTS_LAB = New System.Windows.Forms.Label()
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
        'SLOTS_LAB
        '
        Me.SLOTS_LAB.AutoEllipsis = True
        Me.SLOTS_LAB.BackColor = System.Drawing.Color.Transparent
        Me.SLOTS_LAB.Location = New System.Drawing.Point(3, 46)
        Me.SLOTS_LAB.Name = "SLOTS_LAB"
        Me.SLOTS_LAB.Size = New System.Drawing.Size(230, 108)
        Me.SLOTS_LAB.TabIndex = 2
        Me.SLOTS_LAB.Text = ""
        '
        'ECU_PAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.SLOTS_LAB)
        Me.Controls.Add(Me.NAME_FRONT_LAB)
        Me.Controls.Add(Me.BUS_FRONT_LAB)
        Me.Name = "ECU_PAN"
        Me.Size = New System.Drawing.Size(236, 158)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BUS_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents NAME_FRONT_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOTS_LAB As System.Windows.Forms.Label

End Class
