Imports SELROVIO_LIB
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KDCFG_CTL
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.EQ_VOL_PAN = New SELROVIO.EQ_VOL_CFG()
        Me.KEY_SETTINGS_GRP = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.K_BUT_1 = New System.Windows.Forms.Button()
        Me.K_BUT_2 = New System.Windows.Forms.Button()
        Me.KEYS_TREE = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.K_BUT_3 = New System.Windows.Forms.Button()
        Me.AB_SHOW_BUT = New System.Windows.Forms.Button()
        Me.K3_LAB = New System.Windows.Forms.Label()
        Me.PCK_SEL_BUT = New System.Windows.Forms.Button()
        Me.K2_LAB = New System.Windows.Forms.Label()
        Me.K1_LAB = New System.Windows.Forms.Label()
        Me.KBD_SETTINGS_GRP = New System.Windows.Forms.GroupBox()
        Me.KBD_BUS_ID = New System.Windows.Forms.ComboBox()
        Me.KBD_NAME_LAB = New System.Windows.Forms.Label()
        Me.MIC_CHECK = New System.Windows.Forms.CheckBox()
        Me.KBD_NAME = New System.Windows.Forms.TextBox()
        Me.KBD_BUS_ID_LAB = New System.Windows.Forms.Label()
        Me.KBD_BUS_0 = New System.Windows.Forms.RadioButton()
        Me.KBD_BUS_1 = New System.Windows.Forms.RadioButton()
        Me.kMNU = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.kmnuDelKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.KBD_OK_BUT = New System.Windows.Forms.Button()
        Me.KBD_CANC_BUT = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.KEY_SETTINGS_GRP.SuspendLayout()
        Me.KBD_SETTINGS_GRP.SuspendLayout()
        Me.kMNU.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.SteelBlue
        Me.GroupBox2.Controls.Add(Me.EQ_VOL_PAN)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox2.Location = New System.Drawing.Point(298, 4)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(360, 241)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Equalizer"
        '
        'EQ_VOL_PAN
        '
        Me.EQ_VOL_PAN.Enabled = False
        Me.EQ_VOL_PAN.Location = New System.Drawing.Point(28, 23)
        Me.EQ_VOL_PAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EQ_VOL_PAN.Name = "EQ_VOL_PAN"
        Me.EQ_VOL_PAN.Size = New System.Drawing.Size(283, 204)
        Me.EQ_VOL_PAN.TabIndex = 0
        '
        'KEY_SETTINGS_GRP
        '
        Me.KEY_SETTINGS_GRP.BackColor = System.Drawing.Color.SteelBlue
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.Label2)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_1)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_2)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.KEYS_TREE)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.Label1)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K_BUT_3)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.AB_SHOW_BUT)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K3_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.PCK_SEL_BUT)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K2_LAB)
        Me.KEY_SETTINGS_GRP.Controls.Add(Me.K1_LAB)
        Me.KEY_SETTINGS_GRP.ForeColor = System.Drawing.Color.AliceBlue
        Me.KEY_SETTINGS_GRP.Location = New System.Drawing.Point(4, 250)
        Me.KEY_SETTINGS_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_SETTINGS_GRP.Name = "KEY_SETTINGS_GRP"
        Me.KEY_SETTINGS_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.KEY_SETTINGS_GRP.Size = New System.Drawing.Size(654, 318)
        Me.KEY_SETTINGS_GRP.TabIndex = 37
        Me.KEY_SETTINGS_GRP.TabStop = False
        Me.KEY_SETTINGS_GRP.Text = "Key settings"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(164, 188)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 22)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Dialer"
        '
        'K_BUT_1
        '
        Me.K_BUT_1.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_1.Location = New System.Drawing.Point(35, 59)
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
        Me.K_BUT_2.Location = New System.Drawing.Point(144, 59)
        Me.K_BUT_2.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_2.Name = "K_BUT_2"
        Me.K_BUT_2.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_2.TabIndex = 1
        Me.K_BUT_2.UseVisualStyleBackColor = True
        '
        'KEYS_TREE
        '
        Me.KEYS_TREE.BackColor = System.Drawing.Color.LightGray
        Me.KEYS_TREE.Location = New System.Drawing.Point(365, 59)
        Me.KEYS_TREE.Margin = New System.Windows.Forms.Padding(4)
        Me.KEYS_TREE.Name = "KEYS_TREE"
        Me.KEYS_TREE.Size = New System.Drawing.Size(280, 251)
        Me.KEYS_TREE.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(244, 188)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 22)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Zone address book"
        '
        'K_BUT_3
        '
        Me.K_BUT_3.BackgroundImage = My.Resources.Resources.BUT_DN
        Me.K_BUT_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.K_BUT_3.Location = New System.Drawing.Point(253, 59)
        Me.K_BUT_3.Margin = New System.Windows.Forms.Padding(4)
        Me.K_BUT_3.Name = "K_BUT_3"
        Me.K_BUT_3.Size = New System.Drawing.Size(104, 98)
        Me.K_BUT_3.TabIndex = 2
        Me.K_BUT_3.UseVisualStyleBackColor = True
        '
        'AB_SHOW_BUT
        '
        Me.AB_SHOW_BUT.BackgroundImage = My.Resources.Resources.btnDialer
        Me.AB_SHOW_BUT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.AB_SHOW_BUT.Location = New System.Drawing.Point(253, 214)
        Me.AB_SHOW_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.AB_SHOW_BUT.Name = "AB_SHOW_BUT"
        Me.AB_SHOW_BUT.Size = New System.Drawing.Size(104, 96)
        Me.AB_SHOW_BUT.TabIndex = 16
        Me.AB_SHOW_BUT.UseVisualStyleBackColor = True
        '
        'K3_LAB
        '
        Me.K3_LAB.AutoSize = True
        Me.K3_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K3_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K3_LAB.ForeColor = System.Drawing.Color.White
        Me.K3_LAB.Location = New System.Drawing.Point(273, 31)
        Me.K3_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K3_LAB.Name = "K3_LAB"
        Me.K3_LAB.Size = New System.Drawing.Size(66, 25)
        Me.K3_LAB.TabIndex = 8
        Me.K3_LAB.Text = "Msg 3"
        Me.K3_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PCK_SEL_BUT
        '
        Me.PCK_SEL_BUT.BackColor = System.Drawing.Color.LightSlateGray
        Me.PCK_SEL_BUT.BackgroundImage = My.Resources.Resources.btnDIAL
        Me.PCK_SEL_BUT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PCK_SEL_BUT.Cursor = System.Windows.Forms.Cursors.Default
        Me.PCK_SEL_BUT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCK_SEL_BUT.ForeColor = System.Drawing.Color.Black
        Me.PCK_SEL_BUT.Location = New System.Drawing.Point(144, 214)
        Me.PCK_SEL_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.PCK_SEL_BUT.Name = "PCK_SEL_BUT"
        Me.PCK_SEL_BUT.Size = New System.Drawing.Size(101, 98)
        Me.PCK_SEL_BUT.TabIndex = 15
        Me.PCK_SEL_BUT.UseVisualStyleBackColor = False
        '
        'K2_LAB
        '
        Me.K2_LAB.AutoSize = True
        Me.K2_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K2_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K2_LAB.ForeColor = System.Drawing.Color.White
        Me.K2_LAB.Location = New System.Drawing.Point(159, 31)
        Me.K2_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K2_LAB.Name = "K2_LAB"
        Me.K2_LAB.Size = New System.Drawing.Size(66, 25)
        Me.K2_LAB.TabIndex = 7
        Me.K2_LAB.Text = "Msg 2"
        Me.K2_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'K1_LAB
        '
        Me.K1_LAB.AutoSize = True
        Me.K1_LAB.BackColor = System.Drawing.Color.Transparent
        Me.K1_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K1_LAB.ForeColor = System.Drawing.Color.White
        Me.K1_LAB.Location = New System.Drawing.Point(49, 31)
        Me.K1_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.K1_LAB.Name = "K1_LAB"
        Me.K1_LAB.Size = New System.Drawing.Size(66, 25)
        Me.K1_LAB.TabIndex = 6
        Me.K1_LAB.Text = "Msg 1"
        Me.K1_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.KBD_SETTINGS_GRP.Location = New System.Drawing.Point(4, 4)
        Me.KBD_SETTINGS_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_SETTINGS_GRP.Name = "KBD_SETTINGS_GRP"
        Me.KBD_SETTINGS_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.KBD_SETTINGS_GRP.Size = New System.Drawing.Size(286, 241)
        Me.KBD_SETTINGS_GRP.TabIndex = 35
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
        Me.MIC_CHECK.Location = New System.Drawing.Point(17, 108)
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
        Me.KBD_NAME.Size = New System.Drawing.Size(201, 22)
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
        Me.KBD_BUS_0.Location = New System.Drawing.Point(18, 147)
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
        Me.KBD_BUS_1.Location = New System.Drawing.Point(17, 176)
        Me.KBD_BUS_1.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_BUS_1.Name = "KBD_BUS_1"
        Me.KBD_BUS_1.Size = New System.Drawing.Size(69, 21)
        Me.KBD_BUS_1.TabIndex = 3
        Me.KBD_BUS_1.TabStop = True
        Me.KBD_BUS_1.Text = "BUS 1"
        Me.KBD_BUS_1.UseVisualStyleBackColor = True
        Me.KBD_BUS_1.Visible = False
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
        'KBD_OK_BUT
        '
        Me.KBD_OK_BUT.Location = New System.Drawing.Point(226, 574)
        Me.KBD_OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_OK_BUT.Name = "KBD_OK_BUT"
        Me.KBD_OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.KBD_OK_BUT.TabIndex = 41
        Me.KBD_OK_BUT.Text = "OK"
        Me.KBD_OK_BUT.UseVisualStyleBackColor = True
        '
        'KBD_CANC_BUT
        '
        Me.KBD_CANC_BUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.KBD_CANC_BUT.Location = New System.Drawing.Point(346, 574)
        Me.KBD_CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.KBD_CANC_BUT.Name = "KBD_CANC_BUT"
        Me.KBD_CANC_BUT.Size = New System.Drawing.Size(100, 28)
        Me.KBD_CANC_BUT.TabIndex = 40
        Me.KBD_CANC_BUT.Text = "Cancel"
        Me.KBD_CANC_BUT.UseVisualStyleBackColor = True
        '
        'KDCFG_CTL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.KBD_OK_BUT)
        Me.Controls.Add(Me.KBD_CANC_BUT)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.KEY_SETTINGS_GRP)
        Me.Controls.Add(Me.KBD_SETTINGS_GRP)
        Me.Name = "KDCFG_CTL"
        Me.Size = New System.Drawing.Size(665, 613)
        Me.GroupBox2.ResumeLayout(False)
        Me.KEY_SETTINGS_GRP.ResumeLayout(False)
        Me.KEY_SETTINGS_GRP.PerformLayout()
        Me.KBD_SETTINGS_GRP.ResumeLayout(False)
        Me.KBD_SETTINGS_GRP.PerformLayout()
        Me.kMNU.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents KEY_SETTINGS_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents K_BUT_1 As System.Windows.Forms.Button
    Friend WithEvents K_BUT_2 As System.Windows.Forms.Button
    Friend WithEvents KEYS_TREE As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents K_BUT_3 As System.Windows.Forms.Button
    Friend WithEvents AB_SHOW_BUT As System.Windows.Forms.Button
    Friend WithEvents K3_LAB As System.Windows.Forms.Label
    Friend WithEvents PCK_SEL_BUT As System.Windows.Forms.Button
    Friend WithEvents K2_LAB As System.Windows.Forms.Label
    Friend WithEvents K1_LAB As System.Windows.Forms.Label
    Friend WithEvents KBD_SETTINGS_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents KBD_BUS_ID As System.Windows.Forms.ComboBox
    Friend WithEvents KBD_NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents MIC_CHECK As System.Windows.Forms.CheckBox
    Friend WithEvents KBD_NAME As System.Windows.Forms.TextBox
    Friend WithEvents KBD_BUS_ID_LAB As System.Windows.Forms.Label
    Friend WithEvents KBD_BUS_0 As System.Windows.Forms.RadioButton
    Friend WithEvents KBD_BUS_1 As System.Windows.Forms.RadioButton
    Friend WithEvents EQ_VOL_PAN As EQ_VOL_CFG
    Friend WithEvents kMNU As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents kmnuDelKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KBD_OK_BUT As System.Windows.Forms.Button
    Friend WithEvents KBD_CANC_BUT As System.Windows.Forms.Button
End Class
