<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DIAL_CFG
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.CANC_BUT = New System.Windows.Forms.Button()
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.SEL_DATA = New System.Windows.Forms.GroupBox()
        Me.DEST_CMB = New System.Windows.Forms.ComboBox()
        Me.SEL_ID_CMB = New System.Windows.Forms.ComboBox()
        Me.SEL_NUM_LAB = New System.Windows.Forms.Label()
        Me.GRP_MEMB_LAB = New System.Windows.Forms.Label()
        Me.PCTB1 = New System.Windows.Forms.PictureBox()
        Me.SEL_DATA.SuspendLayout()
        CType(Me.PCTB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CANC_BUT
        '
        Me.CANC_BUT.Location = New System.Drawing.Point(309, 155)
        Me.CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.CANC_BUT.Name = "CANC_BUT"
        Me.CANC_BUT.Size = New System.Drawing.Size(100, 28)
        Me.CANC_BUT.TabIndex = 13
        Me.CANC_BUT.UseVisualStyleBackColor = True
        '
        'OK_BUT
        '
        Me.OK_BUT.Location = New System.Drawing.Point(158, 155)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.OK_BUT.TabIndex = 12
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'SEL_DATA
        '
        Me.SEL_DATA.Controls.Add(Me.DEST_CMB)
        Me.SEL_DATA.Controls.Add(Me.SEL_ID_CMB)
        Me.SEL_DATA.Controls.Add(Me.SEL_NUM_LAB)
        Me.SEL_DATA.Controls.Add(Me.GRP_MEMB_LAB)
        Me.SEL_DATA.Location = New System.Drawing.Point(10, 16)
        Me.SEL_DATA.Margin = New System.Windows.Forms.Padding(4)
        Me.SEL_DATA.Name = "SEL_DATA"
        Me.SEL_DATA.Padding = New System.Windows.Forms.Padding(4)
        Me.SEL_DATA.Size = New System.Drawing.Size(361, 132)
        Me.SEL_DATA.TabIndex = 11
        Me.SEL_DATA.TabStop = False
        '
        'DEST_CMB
        '
        Me.DEST_CMB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DEST_CMB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DEST_CMB.FormattingEnabled = True
        Me.DEST_CMB.Location = New System.Drawing.Point(116, 75)
        Me.DEST_CMB.Margin = New System.Windows.Forms.Padding(4)
        Me.DEST_CMB.Name = "DEST_CMB"
        Me.DEST_CMB.Size = New System.Drawing.Size(236, 24)
        Me.DEST_CMB.TabIndex = 12
        '
        'SEL_ID_CMB
        '
        Me.SEL_ID_CMB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SEL_ID_CMB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SEL_ID_CMB.FormattingEnabled = True
        Me.SEL_ID_CMB.Location = New System.Drawing.Point(116, 23)
        Me.SEL_ID_CMB.Margin = New System.Windows.Forms.Padding(4)
        Me.SEL_ID_CMB.Name = "SEL_ID_CMB"
        Me.SEL_ID_CMB.Size = New System.Drawing.Size(131, 24)
        Me.SEL_ID_CMB.TabIndex = 11
        '
        'SEL_NUM_LAB
        '
        Me.SEL_NUM_LAB.AutoSize = True
        Me.SEL_NUM_LAB.BackColor = System.Drawing.SystemColors.Control
        Me.SEL_NUM_LAB.Location = New System.Drawing.Point(13, 31)
        Me.SEL_NUM_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SEL_NUM_LAB.Name = "SEL_NUM_LAB"
        Me.SEL_NUM_LAB.Size = New System.Drawing.Size(0, 17)
        Me.SEL_NUM_LAB.TabIndex = 8
        '
        'GRP_MEMB_LAB
        '
        Me.GRP_MEMB_LAB.AutoSize = True
        Me.GRP_MEMB_LAB.Location = New System.Drawing.Point(13, 79)
        Me.GRP_MEMB_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GRP_MEMB_LAB.Name = "GRP_MEMB_LAB"
        Me.GRP_MEMB_LAB.Size = New System.Drawing.Size(12, 17)
        Me.GRP_MEMB_LAB.TabIndex = 6
        Me.GRP_MEMB_LAB.Text = ":"
        '
        'PCTB1
        '
        Me.PCTB1.Image = Global.SELROVIO.My.Resources.Resources.btnDialer
        Me.PCTB1.Location = New System.Drawing.Point(379, 16)
        Me.PCTB1.Margin = New System.Windows.Forms.Padding(4)
        Me.PCTB1.Name = "PCTB1"
        Me.PCTB1.Size = New System.Drawing.Size(171, 132)
        Me.PCTB1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PCTB1.TabIndex = 10
        Me.PCTB1.TabStop = False
        '
        'DIAL_CFG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 198)
        Me.Controls.Add(Me.CANC_BUT)
        Me.Controls.Add(Me.OK_BUT)
        Me.Controls.Add(Me.SEL_DATA)
        Me.Controls.Add(Me.PCTB1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "DIAL_CFG"
        Me.SEL_DATA.ResumeLayout(False)
        Me.SEL_DATA.PerformLayout()
        CType(Me.PCTB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CANC_BUT As System.Windows.Forms.Button
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
    Friend WithEvents SEL_DATA As System.Windows.Forms.GroupBox
    Friend WithEvents DEST_CMB As System.Windows.Forms.ComboBox
    Friend WithEvents SEL_ID_CMB As System.Windows.Forms.ComboBox
    Friend WithEvents SEL_NUM_LAB As System.Windows.Forms.Label
    Friend WithEvents GRP_MEMB_LAB As System.Windows.Forms.Label
    Friend WithEvents PCTB1 As System.Windows.Forms.PictureBox
End Class
