<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K6CFG_CTL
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
        Me.KEY_SETTINGS_GRP = New System.Windows.Forms.GroupBox()
        Me.K_BUT_7 = New System.Windows.Forms.Button()
        Me.K_BUT_4 = New System.Windows.Forms.Button()
        Me.K_BUT_1 = New System.Windows.Forms.Button()
        Me.K_BUT_2 = New System.Windows.Forms.Button()
        Me.KEYS_TREE = New System.Windows.Forms.TreeView()
        Me.K_BUT_3 = New System.Windows.Forms.Button()
        Me.K3_LAB = New System.Windows.Forms.Label()
        Me.K6_LAB = New System.Windows.Forms.Label()
        Me.K2_LAB = New System.Windows.Forms.Label()
        Me.K_BUT_5 = New System.Windows.Forms.Button()
        Me.K1_LAB = New System.Windows.Forms.Label()
        Me.K5_LAB = New System.Windows.Forms.Label()
        Me.K_BUT_6 = New System.Windows.Forms.Button()
        Me.K4_LAB = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EQ_VOL_PAN = New SELROVIO.EQ_VOL_CFG()
        Me.KBD_SETTINGS_GRP = New System.Windows.Forms.GroupBox()
        Me.KBD_BUS_ID = New System.Windows.Forms.ComboBox()
        Me.KBD_NAME_LAB = New System.Windows.Forms.Label()
        Me.MIC_CHECK = New System.Windows.Forms.CheckBox()
        Me.KBD_NAME = New System.Windows.Forms.TextBox()
        Me.KBD_BUS_ID_LAB = New System.Windows.Forms.Label()
        Me.KBD_BUS_0 = New System.Windows.Forms.RadioButton()
        Me.KBD_BUS_1 = New System.Windows.Forms.RadioButton()
        Me.KBD_OK_BUT = New System.Windows.Forms.Button()
        Me.KBD_CANC_BUT = New System.Windows.Forms.Button()
        Me.kMNU = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.kmnuDelKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.K7_LAB = New System.Windows.Forms.Label()
        Me.KEY_SETTINGS_GRP.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.KBD_SETTINGS_GRP.SuspendLayout()
        Me.kMNU.SuspendLayout()
        Me.SuspendLayout()
        '
        'KEY_SETTINGS_GRP
        '
        Me.KEY_SETTINGS_GRP.BackColor = System.Drawing.Color.SteelBlue
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K7_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_7)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_4)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_1)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_2)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.KEYS_TREE)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_3)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K3_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K6_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K2_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_5)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K1_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K5_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_6)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K4_LAB)
        Me.KEY_SETTINGS_GRP.ForeColor = System.Drawing.Color.AliceBlue
        Me.KEY_SETTINGS_GRP.Location = New System.Drawing.Point(9, 231)
        Me.KEY_SETTINGS_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_SETTINGS_GRP.Name = "KEY_SETTINGS_GRP"
        Me.KEY_SETTINGS_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.KEY_SETTINGS_GRP.Size = New System.Drawing.Size(715, 420)
        Me.KEY_SETTINGS_GRP.TabIndex = 27
        Me.KEY_SETTINGS_GRP.TabStop = False
        Me.KEY_SETTINGS_GRP.Text = "Key settings"
        '
        'K_BUT_7
        '
        Me.K_BUT_7.BackColor = System.Drawing.Color.Transparent
        Me.K_BUT_7.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.K_BUT_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K_BUT_7.ForeColor = System.Drawing.Color.Black
        Me.K_BUT_7.Location = New System.Drawing.Point(147, 314)
        Me.K_BUT_7.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_7.Name = "K_BUT_7"
        Me.K_BUT_7.Size = New System.Drawing.Size(101, 98)
        Me.K_BUT_7.TabIndex = 21
        Me.K_BUT_7.UseVisualStyleBackColor = False
        '
        'K_BUT_4
        '
        Me.K_BUT_4.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_4.Location = New System.Drawing.Point(18, 180)
        Me.K_BUT_4.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_4.Name = "K_BUT_4"
        Me.K_BUT_4.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_4.TabIndex = 3
        Me.K_BUT_4.UseVisualStyleBackColor = True
        '
        'K_BUT_1
        '
        Me.K_BUT_1.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_1.Location = New System.Drawing.Point(18, 45)
        Me.K_BUT_1.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_1.Name = "K_BUT_1"
        Me.K_BUT_1.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_1.TabIndex = 0
        Me.K_BUT_1.UseVisualStyleBackColor = True
        '
        'K_BUT_2
        '
        Me.K_BUT_2.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_2.Location = New System.Drawing.Point(147, 45)
        Me.K_BUT_2.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_2.Name = "K_BUT_2"
        Me.K_BUT_2.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_2.TabIndex = 1
        Me.K_BUT_2.UseVisualStyleBackColor = True
        '
        'KEYS_TREE
        '
        Me.KEYS_TREE.BackColor = System.Drawing.Color.LightGray
        Me.KEYS_TREE.Location = New System.Drawing.Point(411, 16)
        Me.KEYS_TREE.Margin = New System.Windows.Forms.Padding(4)
        Me.KEYS_TREE.Name = "KEYS_TREE"
        Me.KEYS_TREE.Size = New System.Drawing.Size(289, 396)
        Me.KEYS_TREE.TabIndex = 15
        '
        'K_BUT_3
        '
        Me.K_BUT_3.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_3.Location = New System.Drawing.Point(280, 45)
        Me.K_BUT_3.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_3.Name = "K_BUT_3"
        Me.K_BUT_3.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_3.TabIndex = 2
        Me.K_BUT_3.UseVisualStyleBackColor = True
        '
        'K3_LAB
        '
        Me.K3_LAB.AutoSize = True
        Me.K3_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K3_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K3_LAB.ForeColor = System.Drawing.Color.White
        Me.K3_LAB.Location = New System.Drawing.Point(339, 20)
        Me.K3_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K3_LAB.Name = "K3_LAB"
        Me.K3_LAB.Size = New System.Drawing.Size(23, 25)
        Me.K3_LAB.TabIndex = 8
        Me.K3_LAB.Text = "3"
        Me.K3_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'K6_LAB
        '
        Me.K6_LAB.AutoSize = True
        Me.K6_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K6_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K6_LAB.ForeColor = System.Drawing.Color.White
        Me.K6_LAB.Location = New System.Drawing.Point(339, 155)
        Me.K6_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K6_LAB.Name = "K6_LAB"
        Me.K6_LAB.Size = New System.Drawing.Size(23, 25)
        Me.K6_LAB.TabIndex = 11
        Me.K6_LAB.Text = "6"
        Me.K6_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'K2_LAB
        '
        Me.K2_LAB.AutoSize = True
        Me.K2_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K2_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K2_LAB.ForeColor = System.Drawing.Color.White
        Me.K2_LAB.Location = New System.Drawing.Point(205, 20)
        Me.K2_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K2_LAB.Name = "K2_LAB"
        Me.K2_LAB.Size = New System.Drawing.Size(23, 25)
        Me.K2_LAB.TabIndex = 7
        Me.K2_LAB.Text = "2"
        Me.K2_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'K_BUT_5
        '
        Me.K_BUT_5.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_5.Location = New System.Drawing.Point(147, 180)
        Me.K_BUT_5.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_5.Name = "K_BUT_5"
        Me.K_BUT_5.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_5.TabIndex = 4
        Me.K_BUT_5.UseVisualStyleBackColor = True
        '
        'K1_LAB
        '
        Me.K1_LAB.AutoSize = True
        Me.K1_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K1_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K1_LAB.ForeColor = System.Drawing.Color.White
        Me.K1_LAB.Location = New System.Drawing.Point(73, 20)
        Me.K1_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K1_LAB.Name = "K1_LAB"
        Me.K1_LAB.Size = New System.Drawing.Size(23, 25)
        Me.K1_LAB.TabIndex = 6
        Me.K1_LAB.Text = "1"
        Me.K1_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'K5_LAB
        '
        Me.K5_LAB.AutoSize = True
        Me.K5_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K5_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K5_LAB.ForeColor = System.Drawing.Color.White
        Me.K5_LAB.Location = New System.Drawing.Point(205, 155)
        Me.K5_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K5_LAB.Name = "K5_LAB"
        Me.K5_LAB.Size = New System.Drawing.Size(23, 25)
        Me.K5_LAB.TabIndex = 10
        Me.K5_LAB.Text = "5"
        Me.K5_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'K_BUT_6
        '
        Me.K_BUT_6.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_6.Location = New System.Drawing.Point(280, 180)
        Me.K_BUT_6.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_6.Name = "K_BUT_6"
        Me.K_BUT_6.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_6.TabIndex = 5
        Me.K_BUT_6.UseVisualStyleBackColor = True
        '
        'K4_LAB
        '
        Me.K4_LAB.AutoSize = True
        Me.K4_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K4_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K4_LAB.ForeColor = System.Drawing.Color.White
        Me.K4_LAB.Location = New System.Drawing.Point(73, 155)
        Me.K4_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K4_LAB.Name = "K4_LAB"
        Me.K4_LAB.Size = New System.Drawing.Size(23, 25)
        Me.K4_LAB.TabIndex = 9
        Me.K4_LAB.Text = "4"
        Me.K4_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.SteelBlue
        Me.GroupBox1.Controls.Add(Me.EQ_VOL_PAN)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox1.Location = New System.Drawing.Point(324, 4)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(400, 219)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Equalizer"
        '
        'EQ_VOL_PAN
        '
        Me.EQ_VOL_PAN.Enabled = False
        Me.EQ_VOL_PAN.Location = New System.Drawing.Point(44, 15)
        Me.EQ_VOL_PAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EQ_VOL_PAN.Name = "EQ_VOL_PAN"
        Me.EQ_VOL_PAN.Size = New System.Drawing.Size(313, 198)
        Me.EQ_VOL_PAN.TabIndex = 0
        '
        'KBD_SETTINGS_GRP
        '
        Me.KBD_SETTINGS_GRP.BackColor = System.Drawing.Color.SteelBlue
        Me.KBD_SETTINGS_GRP.Controls.Add(Me.KBD_BUS_ID)
        Me.KBD_SETTINGS_GRP.Controls.Add(Me.KBD_NAME_LAB)
        Me.KBD_SETTINGS_GRP.Controls.Add(Me.MIC_CHECK)
        Me.KBD_SETTINGS_GRP.Controls.Add(Me.KBD_NAME)
        Me.KBD_SETTINGS_GRP.Controls.Add(Me.KBD_BUS_ID_LAB)
        Me.KBD_SETTINGS_GRP.Controls.Add(Me.KBD_BUS_0)
        Me.KBD_SETTINGS_GRP.Controls.Add(Me.KBD_BUS_1)
        Me.KBD_SETTINGS_GRP.ForeColor = System.Drawing.Color.AliceBlue
        Me.KBD_SETTINGS_GRP.Location = New System.Drawing.Point(9, 4)
        Me.KBD_SETTINGS_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_SETTINGS_GRP.Name = "KBD_SETTINGS_GRP"
        Me.KBD_SETTINGS_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.KBD_SETTINGS_GRP.Size = New System.Drawing.Size(307, 219)
        Me.KBD_SETTINGS_GRP.TabIndex = 26
        Me.KBD_SETTINGS_GRP.TabStop = False
        Me.KBD_SETTINGS_GRP.Text = "Keyboard settings"
        '
        'KBD_BUS_ID
        '
        Me.KBD_BUS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KBD_BUS_ID.Enabled = False
        Me.KBD_BUS_ID.FormattingEnabled = True
        Me.KBD_BUS_ID.Location = New System.Drawing.Point(73, 55)
        Me.KBD_BUS_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_BUS_ID.Name = "KBD_BUS_ID"
        Me.KBD_BUS_ID.Size = New System.Drawing.Size(64, 24)
        Me.KBD_BUS_ID.TabIndex = 10
        '
        'KBD_NAME_LAB
        '
        Me.KBD_NAME_LAB.AutoSize = True
        Me.KBD_NAME_LAB.Location = New System.Drawing.Point(13, 27)
        Me.KBD_NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.KBD_NAME_LAB.Name = "KBD_NAME_LAB"
        Me.KBD_NAME_LAB.Size = New System.Drawing.Size(45, 17)
        Me.KBD_NAME_LAB.TabIndex = 1
        Me.KBD_NAME_LAB.Text = "Name"
        '
        'MIC_CHECK
        '
        Me.MIC_CHECK.AutoSize = True
        Me.MIC_CHECK.Enabled = False
        Me.MIC_CHECK.Location = New System.Drawing.Point(18, 96)
        Me.MIC_CHECK.Margin = New System.Windows.Forms.Padding(4)
        Me.MIC_CHECK.Name = "MIC_CHECK"
        Me.MIC_CHECK.Size = New System.Drawing.Size(127, 21)
        Me.MIC_CHECK.TabIndex = 6
        Me.MIC_CHECK.Text = "Integrity control"
        Me.MIC_CHECK.UseVisualStyleBackColor = True
        '
        'KBD_NAME
        '
        Me.KBD_NAME.Enabled = False
        Me.KBD_NAME.Location = New System.Drawing.Point(73, 23)
        Me.KBD_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_NAME.Name = "KBD_NAME"
        Me.KBD_NAME.Size = New System.Drawing.Size(132, 22)
        Me.KBD_NAME.TabIndex = 0
        '
        'KBD_BUS_ID_LAB
        '
        Me.KBD_BUS_ID_LAB.AutoSize = True
        Me.KBD_BUS_ID_LAB.Location = New System.Drawing.Point(15, 59)
        Me.KBD_BUS_ID_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.KBD_BUS_ID_LAB.Name = "KBD_BUS_ID_LAB"
        Me.KBD_BUS_ID_LAB.Size = New System.Drawing.Size(53, 17)
        Me.KBD_BUS_ID_LAB.TabIndex = 5
        Me.KBD_BUS_ID_LAB.Text = "BUS ID"
        '
        'KBD_BUS_0
        '
        Me.KBD_BUS_0.AutoSize = True
        Me.KBD_BUS_0.Location = New System.Drawing.Point(16, 152)
        Me.KBD_BUS_0.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_BUS_0.Name = "KBD_BUS_0"
        Me.KBD_BUS_0.Size = New System.Drawing.Size(69, 21)
        Me.KBD_BUS_0.TabIndex = 2
        Me.KBD_BUS_0.TabStop = True
        Me.KBD_BUS_0.Text = "BUS 0"
        Me.KBD_BUS_0.UseVisualStyleBackColor = True
        Me.KBD_BUS_0.Visible = False
        '
        'KBD_BUS_1
        '
        Me.KBD_BUS_1.AutoSize = True
        Me.KBD_BUS_1.Location = New System.Drawing.Point(16, 190)
        Me.KBD_BUS_1.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_BUS_1.Name = "KBD_BUS_1"
        Me.KBD_BUS_1.Size = New System.Drawing.Size(69, 21)
        Me.KBD_BUS_1.TabIndex = 3
        Me.KBD_BUS_1.TabStop = True
        Me.KBD_BUS_1.Text = "BUS 1"
        Me.KBD_BUS_1.UseVisualStyleBackColor = True
        Me.KBD_BUS_1.Visible = False
        '
        'KBD_OK_BUT
        '
        Me.KBD_OK_BUT.Location = New System.Drawing.Point(271, 657)
        Me.KBD_OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_OK_BUT.Name = "KBD_OK_BUT"
        Me.KBD_OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.KBD_OK_BUT.TabIndex = 31
        Me.KBD_OK_BUT.Text = "OK"
        Me.KBD_OK_BUT.UseVisualStyleBackColor = True
        '
        'KBD_CANC_BUT
        '
        Me.KBD_CANC_BUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.KBD_CANC_BUT.Location = New System.Drawing.Point(379, 657)
        Me.KBD_CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_CANC_BUT.Name = "KBD_CANC_BUT"
        Me.KBD_CANC_BUT.Size = New System.Drawing.Size(100, 28)
        Me.KBD_CANC_BUT.TabIndex = 30
        Me.KBD_CANC_BUT.Text = "Cancel"
        Me.KBD_CANC_BUT.UseVisualStyleBackColor = True
        '
        'kMNU
        '
        Me.kMNU.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.kMNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.kmnuDelKey})
        Me.kMNU.Name = "kMNU"
        Me.kMNU.Size = New System.Drawing.Size(226, 28)
        '
        'kmnuDelKey
        '
        Me.kmnuDelKey.Name = "kmnuDelKey"
        Me.kmnuDelKey.Size = New System.Drawing.Size(225, 24)
        Me.kmnuDelKey.Text = "Remove configuration"
        '
        'K7_LAB
        '
        Me.K7_LAB.AutoSize = True
        Me.K7_LAB.BackColor = System.Drawing.Color.SteelBlue
        Me.K7_LAB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.K7_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K7_LAB.ForeColor = System.Drawing.Color.White
        Me.K7_LAB.Location = New System.Drawing.Point(208, 288)
        Me.K7_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K7_LAB.Name = "K7_LAB"
        Me.K7_LAB.Size = New System.Drawing.Size(20, 22)
        Me.K7_LAB.TabIndex = 22
        Me.K7_LAB.Text = "7"
        '
        'K6CFG_CTL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.Controls.Add(Me.KBD_OK_BUT)
        Me.Controls.Add(Me.KBD_CANC_BUT)
        Me.Controls.Add(Me.KEY_SETTINGS_GRP)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.KBD_SETTINGS_GRP)
        Me.Name = "K6CFG_CTL"
        Me.Size = New System.Drawing.Size(728, 689)
        Me.KEY_SETTINGS_GRP.ResumeLayout(False)
        Me.KEY_SETTINGS_GRP.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.KBD_SETTINGS_GRP.ResumeLayout(False)
        Me.KBD_SETTINGS_GRP.PerformLayout()
        Me.kMNU.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KEY_SETTINGS_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents K_BUT_4 As System.Windows.Forms.Button
    Friend WithEvents K_BUT_1 As System.Windows.Forms.Button
    Friend WithEvents K_BUT_2 As System.Windows.Forms.Button
    Friend WithEvents KEYS_TREE As System.Windows.Forms.TreeView
    Friend WithEvents K_BUT_3 As System.Windows.Forms.Button
    Friend WithEvents K3_LAB As System.Windows.Forms.Label
    Friend WithEvents K6_LAB As System.Windows.Forms.Label
    Friend WithEvents K2_LAB As System.Windows.Forms.Label
    Friend WithEvents K_BUT_5 As System.Windows.Forms.Button
    Friend WithEvents K1_LAB As System.Windows.Forms.Label
    Friend WithEvents K5_LAB As System.Windows.Forms.Label
    Friend WithEvents K_BUT_6 As System.Windows.Forms.Button
    Friend WithEvents K4_LAB As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EQ_VOL_PAN As SELROVIO.EQ_VOL_CFG
    Friend WithEvents KBD_SETTINGS_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents KBD_BUS_ID As System.Windows.Forms.ComboBox
    Friend WithEvents KBD_NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents MIC_CHECK As System.Windows.Forms.CheckBox
    Friend WithEvents KBD_NAME As System.Windows.Forms.TextBox
    Friend WithEvents KBD_BUS_ID_LAB As System.Windows.Forms.Label
    Friend WithEvents KBD_BUS_0 As System.Windows.Forms.RadioButton
    Friend WithEvents KBD_BUS_1 As System.Windows.Forms.RadioButton
    Friend WithEvents KBD_OK_BUT As System.Windows.Forms.Button
    Friend WithEvents KBD_CANC_BUT As System.Windows.Forms.Button
    Friend WithEvents kMNU As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents kmnuDelKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents K_BUT_7 As System.Windows.Forms.Button
    Friend WithEvents K7_LAB As System.Windows.Forms.Label

End Class
