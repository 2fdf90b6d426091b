<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1CFG_CTL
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

    'NOTE : The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.KEYS_TREE = New System.Windows.Forms.TreeView()
        Me.LAB_LAB = New System.Windows.Forms.Label()
        Me.KBD_CANC_BUT = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.KBD_BUS_ID = New System.Windows.Forms.ComboBox()
        Me.KBD_NAME_LAB = New System.Windows.Forms.Label()
        Me.MIC_CHECK = New System.Windows.Forms.CheckBox()
        Me.KBD_NAME = New System.Windows.Forms.TextBox()
        Me.KBD_BUS_ID_LAB = New System.Windows.Forms.Label()
        Me.KBD_BUS_0 = New System.Windows.Forms.RadioButton()
        Me.KBD_BUS_1 = New System.Windows.Forms.RadioButton()
        Me.KBD_OK_BUT = New System.Windows.Forms.Button()
        Me.kMNU = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.kmnuDelKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.K_BUT_1 = New System.Windows.Forms.Button()
        Me.EQ_VOL_PAN = New SELROVIO.EQ_VOL_CFG()
        Me.GroupBox3.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.kMNU.SuspendLayout
        Me.SuspendLayout
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.SteelBlue
        Me.GroupBox3.Controls.Add(Me.EQ_VOL_PAN)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox3.Location = New System.Drawing.Point(408, 4)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(304, 337)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Equalizer"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.SteelBlue
        Me.GroupBox2.Controls.Add(Me.KEYS_TREE)
        Me.GroupBox2.Controls.Add(Me.LAB_LAB)
        Me.GroupBox2.Controls.Add(Me.K_BUT_1)
        Me.GroupBox2.ForeColor = System.Drawing.Color.AliceBlue
        Me.GroupBox2.Location = New System.Drawing.Point(4, 172)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(396, 169)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Key settings"
        '
        'KEYS_TREE
        '
        Me.KEYS_TREE.BackColor = System.Drawing.Color.LightGray
        Me.KEYS_TREE.Location = New System.Drawing.Point(120, 41)
        Me.KEYS_TREE.Margin = New System.Windows.Forms.Padding(4)
        Me.KEYS_TREE.Name = "KEYS_TREE"
        Me.KEYS_TREE.Size = New System.Drawing.Size(267, 111)
        Me.KEYS_TREE.TabIndex = 16
        '
        'LAB_LAB
        '
        Me.LAB_LAB.AutoSize = true
        Me.LAB_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LAB_LAB.ForeColor = System.Drawing.Color.AliceBlue
        Me.LAB_LAB.Location = New System.Drawing.Point(51, 32)
        Me.LAB_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LAB_LAB.Name = "LAB_LAB"
        Me.LAB_LAB.Size = New System.Drawing.Size(23, 25)
        Me.LAB_LAB.TabIndex = 1
        Me.LAB_LAB.Text = "1"
        '
        'KBD_CANC_BUT
        '
        Me.KBD_CANC_BUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.KBD_CANC_BUT.Location = New System.Drawing.Point(384, 349)
        Me.KBD_CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_CANC_BUT.Name = "KBD_CANC_BUT"
        Me.KBD_CANC_BUT.Size = New System.Drawing.Size(100, 28)
        Me.KBD_CANC_BUT.TabIndex = 27
        Me.KBD_CANC_BUT.Text = "Cancel"
        Me.KBD_CANC_BUT.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.SteelBlue
        Me.GroupBox1.Controls.Add(Me.KBD_BUS_ID)
        Me.GroupBox1.Controls.Add(Me.KBD_NAME_LAB)
        Me.GroupBox1.Controls.Add(Me.MIC_CHECK)
        Me.GroupBox1.Controls.Add(Me.KBD_NAME)
        Me.GroupBox1.Controls.Add(Me.KBD_BUS_ID_LAB)
        Me.GroupBox1.Controls.Add(Me.KBD_BUS_0)
        Me.GroupBox1.Controls.Add(Me.KBD_BUS_1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.AliceBlue
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(396, 161)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Keyboard settings"
        '
        'KBD_BUS_ID
        '
        Me.KBD_BUS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KBD_BUS_ID.Enabled = false
        Me.KBD_BUS_ID.FormattingEnabled = true
        Me.KBD_BUS_ID.Location = New System.Drawing.Point(73, 55)
        Me.KBD_BUS_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_BUS_ID.Name = "KBD_BUS_ID"
        Me.KBD_BUS_ID.Size = New System.Drawing.Size(64, 24)
        Me.KBD_BUS_ID.TabIndex = 10
        '
        'KBD_NAME_LAB
        '
        Me.KBD_NAME_LAB.AutoSize = true
        Me.KBD_NAME_LAB.Location = New System.Drawing.Point(13, 27)
        Me.KBD_NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.KBD_NAME_LAB.Name = "KBD_NAME_LAB"
        Me.KBD_NAME_LAB.Size = New System.Drawing.Size(45, 17)
        Me.KBD_NAME_LAB.TabIndex = 1
        Me.KBD_NAME_LAB.Text = "Name"
        '
        'MIC_CHECK
        '
        Me.MIC_CHECK.AutoSize = true
        Me.MIC_CHECK.Enabled = false
        Me.MIC_CHECK.Location = New System.Drawing.Point(17, 108)
        Me.MIC_CHECK.Margin = New System.Windows.Forms.Padding(4)
        Me.MIC_CHECK.Name = "MIC_CHECK"
        Me.MIC_CHECK.Size = New System.Drawing.Size(127, 21)
        Me.MIC_CHECK.TabIndex = 6
        Me.MIC_CHECK.Text = "Integrity control"
        Me.MIC_CHECK.UseVisualStyleBackColor = true
        '
        'KBD_NAME
        '
        Me.KBD_NAME.Enabled = false
        Me.KBD_NAME.Location = New System.Drawing.Point(73, 23)
        Me.KBD_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_NAME.Name = "KBD_NAME"
        Me.KBD_NAME.Size = New System.Drawing.Size(132, 22)
        Me.KBD_NAME.TabIndex = 0
        '
        'KBD_BUS_ID_LAB
        '
        Me.KBD_BUS_ID_LAB.AutoSize = true
        Me.KBD_BUS_ID_LAB.Location = New System.Drawing.Point(15, 59)
        Me.KBD_BUS_ID_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.KBD_BUS_ID_LAB.Name = "KBD_BUS_ID_LAB"
        Me.KBD_BUS_ID_LAB.Size = New System.Drawing.Size(53, 17)
        Me.KBD_BUS_ID_LAB.TabIndex = 5
        Me.KBD_BUS_ID_LAB.Text = "BUS ID"
        '
        'KBD_BUS_0
        '
        Me.KBD_BUS_0.AutoSize = true
        Me.KBD_BUS_0.Location = New System.Drawing.Point(227, 25)
        Me.KBD_BUS_0.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_BUS_0.Name = "KBD_BUS_0"
        Me.KBD_BUS_0.Size = New System.Drawing.Size(69, 21)
        Me.KBD_BUS_0.TabIndex = 2
        Me.KBD_BUS_0.TabStop = true
        Me.KBD_BUS_0.Text = "BUS 0"
        Me.KBD_BUS_0.UseVisualStyleBackColor = true
        Me.KBD_BUS_0.Visible = false
        '
        'KBD_BUS_1
        '
        Me.KBD_BUS_1.AutoSize = true
        Me.KBD_BUS_1.Location = New System.Drawing.Point(227, 63)
        Me.KBD_BUS_1.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_BUS_1.Name = "KBD_BUS_1"
        Me.KBD_BUS_1.Size = New System.Drawing.Size(69, 21)
        Me.KBD_BUS_1.TabIndex = 3
        Me.KBD_BUS_1.TabStop = true
        Me.KBD_BUS_1.Text = "BUS 1"
        Me.KBD_BUS_1.UseVisualStyleBackColor = true
        Me.KBD_BUS_1.Visible = false
        '
        'KBD_OK_BUT
        '
        Me.KBD_OK_BUT.Location = New System.Drawing.Point(240, 349)
        Me.KBD_OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_OK_BUT.Name = "KBD_OK_BUT"
        Me.KBD_OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.KBD_OK_BUT.TabIndex = 28
        Me.KBD_OK_BUT.Text = "OK"
        Me.KBD_OK_BUT.UseVisualStyleBackColor = true
        '
        'kMNU
        '
        Me.kMNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.kmnuDelKey})
        Me.kMNU.Name = "kMNU"
        Me.kMNU.Size = New System.Drawing.Size(226, 56)
        '
        'kmnuDelKey
        '
        Me.kmnuDelKey.Name = "kmnuDelKey"
        Me.kmnuDelKey.Size = New System.Drawing.Size(225, 24)
        Me.kmnuDelKey.Text = "Remove configuration"
        '
        'K_BUT_1
        '
        Me.K_BUT_1.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_1.Location = New System.Drawing.Point(8, 62)
        Me.K_BUT_1.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_1.Name = "K_BUT_1"
        Me.K_BUT_1.Size = New System.Drawing.Size(104, 90)
        Me.K_BUT_1.TabIndex = 0
        Me.K_BUT_1.UseVisualStyleBackColor = true
        '
        'EQ_VOL_PAN
        '
        Me.EQ_VOL_PAN.Location = New System.Drawing.Point(5, 36)
        Me.EQ_VOL_PAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EQ_VOL_PAN.Name = "EQ_VOL_PAN"
        Me.EQ_VOL_PAN.Size = New System.Drawing.Size(291, 212)
        Me.EQ_VOL_PAN.TabIndex = 0
        '
        'K1CFG_CTL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.KBD_CANC_BUT)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.KBD_OK_BUT)
        Me.Name = "K1CFG_CTL"
        Me.Size = New System.Drawing.Size(716, 402)
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.kMNU.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents KEYS_TREE As System.Windows.Forms.TreeView
    Friend WithEvents LAB_LAB As System.Windows.Forms.Label
    Friend WithEvents K_BUT_1 As System.Windows.Forms.Button
    Friend WithEvents KBD_CANC_BUT As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents KBD_BUS_ID As System.Windows.Forms.ComboBox
    Friend WithEvents KBD_NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents MIC_CHECK As System.Windows.Forms.CheckBox
    Friend WithEvents KBD_NAME As System.Windows.Forms.TextBox
    Friend WithEvents KBD_BUS_ID_LAB As System.Windows.Forms.Label
    Friend WithEvents KBD_BUS_0 As System.Windows.Forms.RadioButton
    Friend WithEvents KBD_BUS_1 As System.Windows.Forms.RadioButton
    Friend WithEvents KBD_OK_BUT As System.Windows.Forms.Button
    Friend WithEvents kMNU As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents kmnuDelKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EQ_VOL_PAN As EQ_VOL_CFG
End Class
