<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SLUCFG_CTL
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
        Me.MICCONF_LAB = New System.Windows.Forms.Label()
        Me.SLOT_2 = New System.Windows.Forms.PictureBox()
        Me.SLOT_GRP = New System.Windows.Forms.GroupBox()
        Me.MVL_7 = New System.Windows.Forms.PictureBox()
        Me.MVL_6 = New System.Windows.Forms.PictureBox()
        Me.MVL_5 = New System.Windows.Forms.PictureBox()
        Me.MVL_4 = New System.Windows.Forms.PictureBox()
        Me.MVL_3 = New System.Windows.Forms.PictureBox()
        Me.MVL_2 = New System.Windows.Forms.PictureBox()
        Me.SLOT_7_BUT = New System.Windows.Forms.Button()
        Me.mnuSLOT = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.slotMOD = New System.Windows.Forms.ToolStripMenuItem()
        Me.slotDEL = New System.Windows.Forms.ToolStripMenuItem()
        Me.slotZACA = New System.Windows.Forms.ToolStripMenuItem()
        Me.slotZACAB = New System.Windows.Forms.ToolStripMenuItem()
        Me.slotMML = New System.Windows.Forms.ToolStripMenuItem()
        Me.SLOT_6_BUT = New System.Windows.Forms.Button()
        Me.SLOT_7 = New System.Windows.Forms.PictureBox()
        Me.SLOT_6 = New System.Windows.Forms.PictureBox()
        Me.SLOT_2_BUT = New System.Windows.Forms.Button()
        Me.SLOT_3_BUT = New System.Windows.Forms.Button()
        Me.SLOT_4_BUT = New System.Windows.Forms.Button()
        Me.SLOT_5_BUT = New System.Windows.Forms.Button()
        Me.SLOT_3 = New System.Windows.Forms.PictureBox()
        Me.SLOT_5 = New System.Windows.Forms.PictureBox()
        Me.SLOT_4 = New System.Windows.Forms.PictureBox()
        Me.EN_SPARE = New System.Windows.Forms.CheckBox()
        Me.EQ_BUT_KBD = New System.Windows.Forms.Button()
        Me.EQ_BUT_AUX = New System.Windows.Forms.Button()
        Me.LINECONF_LAB = New System.Windows.Forms.Label()
        Me.KBDS_CFG = New System.Windows.Forms.PictureBox()
        Me.AUX_PCT = New System.Windows.Forms.PictureBox()
        Me.GPI_GRP = New System.Windows.Forms.GroupBox()
        Me.CANC_BUT = New System.Windows.Forms.Button()
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.CONF_GRP = New System.Windows.Forms.GroupBox()
        Me.EQ_BUT_AUX2 = New System.Windows.Forms.Button()
        Me.EN_SHARE = New System.Windows.Forms.CheckBox()
        Me.SLU_NAME = New System.Windows.Forms.TextBox()
        Me.SLU_NAME_LAB = New System.Windows.Forms.Label()
        Me.RB_Supervisor = New System.Windows.Forms.RadioButton()
        Me.RB_Ups = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GPI_PANEL = New SELROVIO.GPI_PAN()
        CType(Me.SLOT_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SLOT_GRP.SuspendLayout()
        CType(Me.MVL_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MVL_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MVL_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MVL_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MVL_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MVL_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuSLOT.SuspendLayout()
        CType(Me.SLOT_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SLOT_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SLOT_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SLOT_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SLOT_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KBDS_CFG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AUX_PCT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPI_GRP.SuspendLayout()
        Me.CONF_GRP.SuspendLayout()
        Me.SuspendLayout()
        '
        'MICCONF_LAB
        '
        Me.MICCONF_LAB.AutoSize = True
        Me.MICCONF_LAB.Location = New System.Drawing.Point(99, 165)
        Me.MICCONF_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MICCONF_LAB.Name = "MICCONF_LAB"
        Me.MICCONF_LAB.Size = New System.Drawing.Size(0, 17)
        Me.MICCONF_LAB.TabIndex = 8
        '
        'SLOT_2
        '
        Me.SLOT_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SLOT_2.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.SLOT_2.Location = New System.Drawing.Point(10, 65)
        Me.SLOT_2.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_2.Name = "SLOT_2"
        Me.SLOT_2.Size = New System.Drawing.Size(152, 280)
        Me.SLOT_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SLOT_2.TabIndex = 1
        Me.SLOT_2.TabStop = False
        '
        'SLOT_GRP
        '
        Me.SLOT_GRP.Controls.Add(Me.MVL_7)
        Me.SLOT_GRP.Controls.Add(Me.MVL_6)
        Me.SLOT_GRP.Controls.Add(Me.MVL_5)
        Me.SLOT_GRP.Controls.Add(Me.MVL_4)
        Me.SLOT_GRP.Controls.Add(Me.MVL_3)
        Me.SLOT_GRP.Controls.Add(Me.MVL_2)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_7_BUT)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_6_BUT)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_7)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_6)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_2_BUT)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_3_BUT)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_2)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_4_BUT)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_5_BUT)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_3)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_5)
        Me.SLOT_GRP.Controls.Add(Me.SLOT_4)
        Me.SLOT_GRP.Enabled = False
        Me.SLOT_GRP.Location = New System.Drawing.Point(11, 246)
        Me.SLOT_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_GRP.Name = "SLOT_GRP"
        Me.SLOT_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.SLOT_GRP.Size = New System.Drawing.Size(978, 393)
        Me.SLOT_GRP.TabIndex = 20
        Me.SLOT_GRP.TabStop = False
        Me.SLOT_GRP.Text = "SLOT"
        '
        'MVL_7
        '
        Me.MVL_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MVL_7.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.MVL_7.Location = New System.Drawing.Point(846, 18)
        Me.MVL_7.Margin = New System.Windows.Forms.Padding(4)
        Me.MVL_7.Name = "MVL_7"
        Me.MVL_7.Size = New System.Drawing.Size(65, 41)
        Me.MVL_7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MVL_7.TabIndex = 17
        Me.MVL_7.TabStop = False
        Me.MVL_7.Visible = False
        '
        'MVL_6
        '
        Me.MVL_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MVL_6.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.MVL_6.Location = New System.Drawing.Point(690, 18)
        Me.MVL_6.Margin = New System.Windows.Forms.Padding(4)
        Me.MVL_6.Name = "MVL_6"
        Me.MVL_6.Size = New System.Drawing.Size(65, 41)
        Me.MVL_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MVL_6.TabIndex = 16
        Me.MVL_6.TabStop = False
        Me.MVL_6.Visible = False
        '
        'MVL_5
        '
        Me.MVL_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MVL_5.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.MVL_5.Location = New System.Drawing.Point(530, 18)
        Me.MVL_5.Margin = New System.Windows.Forms.Padding(4)
        Me.MVL_5.Name = "MVL_5"
        Me.MVL_5.Size = New System.Drawing.Size(65, 41)
        Me.MVL_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MVL_5.TabIndex = 15
        Me.MVL_5.TabStop = False
        Me.MVL_5.Visible = False
        '
        'MVL_4
        '
        Me.MVL_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MVL_4.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.MVL_4.Location = New System.Drawing.Point(372, 18)
        Me.MVL_4.Margin = New System.Windows.Forms.Padding(4)
        Me.MVL_4.Name = "MVL_4"
        Me.MVL_4.Size = New System.Drawing.Size(65, 41)
        Me.MVL_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MVL_4.TabIndex = 14
        Me.MVL_4.TabStop = False
        Me.MVL_4.Visible = False
        '
        'MVL_3
        '
        Me.MVL_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MVL_3.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.MVL_3.Location = New System.Drawing.Point(211, 18)
        Me.MVL_3.Margin = New System.Windows.Forms.Padding(4)
        Me.MVL_3.Name = "MVL_3"
        Me.MVL_3.Size = New System.Drawing.Size(65, 41)
        Me.MVL_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MVL_3.TabIndex = 13
        Me.MVL_3.TabStop = False
        Me.MVL_3.Visible = False
        '
        'MVL_2
        '
        Me.MVL_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MVL_2.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.MVL_2.Location = New System.Drawing.Point(53, 18)
        Me.MVL_2.Margin = New System.Windows.Forms.Padding(4)
        Me.MVL_2.Name = "MVL_2"
        Me.MVL_2.Size = New System.Drawing.Size(65, 41)
        Me.MVL_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MVL_2.TabIndex = 12
        Me.MVL_2.TabStop = False
        Me.MVL_2.Visible = False
        '
        'SLOT_7_BUT
        '
        Me.SLOT_7_BUT.ContextMenuStrip = Me.mnuSLOT
        Me.SLOT_7_BUT.Location = New System.Drawing.Point(812, 353)
        Me.SLOT_7_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_7_BUT.Name = "SLOT_7_BUT"
        Me.SLOT_7_BUT.Size = New System.Drawing.Size(153, 31)
        Me.SLOT_7_BUT.TabIndex = 11
        Me.SLOT_7_BUT.UseVisualStyleBackColor = True
        '
        'mnuSLOT
        '
        Me.mnuSLOT.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.slotMOD, Me.slotDEL, Me.slotZACA, Me.slotZACAB, Me.slotMML})
        Me.mnuSLOT.Name = "mnuSLOT"
        Me.mnuSLOT.Size = New System.Drawing.Size(130, 124)
        '
        'slotMOD
        '
        Me.slotMOD.Name = "slotMOD"
        Me.slotMOD.Size = New System.Drawing.Size(129, 24)
        '
        'slotDEL
        '
        Me.slotDEL.Name = "slotDEL"
        Me.slotDEL.Size = New System.Drawing.Size(129, 24)
        '
        'slotZACA
        '
        Me.slotZACA.Name = "slotZACA"
        Me.slotZACA.Size = New System.Drawing.Size(129, 24)
        Me.slotZACA.Text = "ZAC A"
        '
        'slotZACAB
        '
        Me.slotZACAB.Name = "slotZACAB"
        Me.slotZACAB.Size = New System.Drawing.Size(129, 24)
        Me.slotZACAB.Text = "ZAC AB"
        '
        'slotMML
        '
        Me.slotMML.Name = "slotMML"
        Me.slotMML.Size = New System.Drawing.Size(129, 24)
        Me.slotMML.Text = "MML"
        '
        'SLOT_6_BUT
        '
        Me.SLOT_6_BUT.ContextMenuStrip = Me.mnuSLOT
        Me.SLOT_6_BUT.Location = New System.Drawing.Point(652, 353)
        Me.SLOT_6_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_6_BUT.Name = "SLOT_6_BUT"
        Me.SLOT_6_BUT.Size = New System.Drawing.Size(153, 31)
        Me.SLOT_6_BUT.TabIndex = 10
        Me.SLOT_6_BUT.UseVisualStyleBackColor = True
        '
        'SLOT_7
        '
        Me.SLOT_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SLOT_7.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.SLOT_7.Location = New System.Drawing.Point(813, 67)
        Me.SLOT_7.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_7.Name = "SLOT_7"
        Me.SLOT_7.Size = New System.Drawing.Size(152, 280)
        Me.SLOT_7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SLOT_7.TabIndex = 9
        Me.SLOT_7.TabStop = False
        '
        'SLOT_6
        '
        Me.SLOT_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SLOT_6.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.SLOT_6.Location = New System.Drawing.Point(653, 67)
        Me.SLOT_6.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_6.Name = "SLOT_6"
        Me.SLOT_6.Size = New System.Drawing.Size(152, 280)
        Me.SLOT_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SLOT_6.TabIndex = 8
        Me.SLOT_6.TabStop = False
        '
        'SLOT_2_BUT
        '
        Me.SLOT_2_BUT.ContextMenuStrip = Me.mnuSLOT
        Me.SLOT_2_BUT.Location = New System.Drawing.Point(9, 353)
        Me.SLOT_2_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_2_BUT.Name = "SLOT_2_BUT"
        Me.SLOT_2_BUT.Size = New System.Drawing.Size(153, 31)
        Me.SLOT_2_BUT.TabIndex = 5
        Me.SLOT_2_BUT.UseVisualStyleBackColor = True
        '
        'SLOT_3_BUT
        '
        Me.SLOT_3_BUT.ContextMenuStrip = Me.mnuSLOT
        Me.SLOT_3_BUT.Location = New System.Drawing.Point(170, 353)
        Me.SLOT_3_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_3_BUT.Name = "SLOT_3_BUT"
        Me.SLOT_3_BUT.Size = New System.Drawing.Size(153, 31)
        Me.SLOT_3_BUT.TabIndex = 7
        Me.SLOT_3_BUT.UseVisualStyleBackColor = True
        '
        'SLOT_4_BUT
        '
        Me.SLOT_4_BUT.ContextMenuStrip = Me.mnuSLOT
        Me.SLOT_4_BUT.Location = New System.Drawing.Point(332, 353)
        Me.SLOT_4_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_4_BUT.Name = "SLOT_4_BUT"
        Me.SLOT_4_BUT.Size = New System.Drawing.Size(153, 31)
        Me.SLOT_4_BUT.TabIndex = 6
        Me.SLOT_4_BUT.UseVisualStyleBackColor = True
        '
        'SLOT_5_BUT
        '
        Me.SLOT_5_BUT.ContextMenuStrip = Me.mnuSLOT
        Me.SLOT_5_BUT.Location = New System.Drawing.Point(493, 353)
        Me.SLOT_5_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_5_BUT.Name = "SLOT_5_BUT"
        Me.SLOT_5_BUT.Size = New System.Drawing.Size(153, 31)
        Me.SLOT_5_BUT.TabIndex = 5
        Me.SLOT_5_BUT.UseVisualStyleBackColor = True
        '
        'SLOT_3
        '
        Me.SLOT_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SLOT_3.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.SLOT_3.Location = New System.Drawing.Point(170, 65)
        Me.SLOT_3.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_3.Name = "SLOT_3"
        Me.SLOT_3.Size = New System.Drawing.Size(152, 280)
        Me.SLOT_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SLOT_3.TabIndex = 3
        Me.SLOT_3.TabStop = False
        '
        'SLOT_5
        '
        Me.SLOT_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SLOT_5.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.SLOT_5.Location = New System.Drawing.Point(493, 65)
        Me.SLOT_5.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_5.Name = "SLOT_5"
        Me.SLOT_5.Size = New System.Drawing.Size(152, 280)
        Me.SLOT_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SLOT_5.TabIndex = 1
        Me.SLOT_5.TabStop = False
        '
        'SLOT_4
        '
        Me.SLOT_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SLOT_4.Image = Global.SELROVIO.My.Resources.Resources.SLOT_VUOTO
        Me.SLOT_4.Location = New System.Drawing.Point(332, 65)
        Me.SLOT_4.Margin = New System.Windows.Forms.Padding(4)
        Me.SLOT_4.Name = "SLOT_4"
        Me.SLOT_4.Size = New System.Drawing.Size(152, 280)
        Me.SLOT_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SLOT_4.TabIndex = 2
        Me.SLOT_4.TabStop = False
        '
        'EN_SPARE
        '
        Me.EN_SPARE.AutoSize = True
        Me.EN_SPARE.Enabled = False
        Me.EN_SPARE.Location = New System.Drawing.Point(748, 65)
        Me.EN_SPARE.Margin = New System.Windows.Forms.Padding(4)
        Me.EN_SPARE.Name = "EN_SPARE"
        Me.EN_SPARE.Size = New System.Drawing.Size(18, 17)
        Me.EN_SPARE.TabIndex = 7
        Me.EN_SPARE.UseVisualStyleBackColor = True
        '
        'EQ_BUT_KBD
        '
        Me.EQ_BUT_KBD.Location = New System.Drawing.Point(135, 155)
        Me.EQ_BUT_KBD.Margin = New System.Windows.Forms.Padding(4)
        Me.EQ_BUT_KBD.Name = "EQ_BUT_KBD"
        Me.EQ_BUT_KBD.Size = New System.Drawing.Size(219, 31)
        Me.EQ_BUT_KBD.TabIndex = 5
        Me.EQ_BUT_KBD.UseVisualStyleBackColor = True
        '
        'EQ_BUT_AUX
        '
        Me.EQ_BUT_AUX.Location = New System.Drawing.Point(135, 28)
        Me.EQ_BUT_AUX.Margin = New System.Windows.Forms.Padding(4)
        Me.EQ_BUT_AUX.Name = "EQ_BUT_AUX"
        Me.EQ_BUT_AUX.Size = New System.Drawing.Size(219, 31)
        Me.EQ_BUT_AUX.TabIndex = 4
        Me.EQ_BUT_AUX.UseVisualStyleBackColor = True
        '
        'LINECONF_LAB
        '
        Me.LINECONF_LAB.AutoSize = True
        Me.LINECONF_LAB.Location = New System.Drawing.Point(99, 52)
        Me.LINECONF_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LINECONF_LAB.Name = "LINECONF_LAB"
        Me.LINECONF_LAB.Size = New System.Drawing.Size(0, 17)
        Me.LINECONF_LAB.TabIndex = 8
        '
        'KBDS_CFG
        '
        Me.KBDS_CFG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.KBDS_CFG.Image = Global.SELROVIO.My.Resources.Resources.mid
        Me.KBDS_CFG.Location = New System.Drawing.Point(8, 114)
        Me.KBDS_CFG.Margin = New System.Windows.Forms.Padding(4)
        Me.KBDS_CFG.Name = "KBDS_CFG"
        Me.KBDS_CFG.Size = New System.Drawing.Size(81, 75)
        Me.KBDS_CFG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.KBDS_CFG.TabIndex = 6
        Me.KBDS_CFG.TabStop = False
        '
        'AUX_PCT
        '
        Me.AUX_PCT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AUX_PCT.Image = Global.SELROVIO.My.Resources.Resources.AUX_IN
        Me.AUX_PCT.Location = New System.Drawing.Point(8, 23)
        Me.AUX_PCT.Margin = New System.Windows.Forms.Padding(4)
        Me.AUX_PCT.Name = "AUX_PCT"
        Me.AUX_PCT.Size = New System.Drawing.Size(81, 75)
        Me.AUX_PCT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AUX_PCT.TabIndex = 0
        Me.AUX_PCT.TabStop = False
        '
        'GPI_GRP
        '
        Me.GPI_GRP.Controls.Add(Me.GPI_PANEL)
        Me.GPI_GRP.Location = New System.Drawing.Point(11, -2)
        Me.GPI_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.GPI_GRP.Name = "GPI_GRP"
        Me.GPI_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.GPI_GRP.Size = New System.Drawing.Size(332, 240)
        Me.GPI_GRP.TabIndex = 23
        Me.GPI_GRP.TabStop = False
        '
        'CANC_BUT
        '
        Me.CANC_BUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CANC_BUT.Location = New System.Drawing.Point(504, 647)
        Me.CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.CANC_BUT.Name = "CANC_BUT"
        Me.CANC_BUT.Size = New System.Drawing.Size(113, 30)
        Me.CANC_BUT.TabIndex = 22
        Me.CANC_BUT.UseVisualStyleBackColor = True
        '
        'OK_BUT
        '
        Me.OK_BUT.Location = New System.Drawing.Point(383, 647)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(113, 30)
        Me.OK_BUT.TabIndex = 21
        Me.OK_BUT.Text = "OK"
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'CONF_GRP
        '
        Me.CONF_GRP.Controls.Add(Me.EQ_BUT_AUX2)
        Me.CONF_GRP.Controls.Add(Me.MICCONF_LAB)
        Me.CONF_GRP.Controls.Add(Me.LINECONF_LAB)
        Me.CONF_GRP.Controls.Add(Me.EQ_BUT_KBD)
        Me.CONF_GRP.Controls.Add(Me.KBDS_CFG)
        Me.CONF_GRP.Controls.Add(Me.EQ_BUT_AUX)
        Me.CONF_GRP.Controls.Add(Me.AUX_PCT)
        Me.CONF_GRP.Enabled = False
        Me.CONF_GRP.Location = New System.Drawing.Point(351, -2)
        Me.CONF_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.CONF_GRP.Name = "CONF_GRP"
        Me.CONF_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.CONF_GRP.Size = New System.Drawing.Size(378, 239)
        Me.CONF_GRP.TabIndex = 19
        Me.CONF_GRP.TabStop = False
        '
        'EQ_BUT_AUX2
        '
        Me.EQ_BUT_AUX2.Location = New System.Drawing.Point(135, 67)
        Me.EQ_BUT_AUX2.Margin = New System.Windows.Forms.Padding(4)
        Me.EQ_BUT_AUX2.Name = "EQ_BUT_AUX2"
        Me.EQ_BUT_AUX2.Size = New System.Drawing.Size(219, 31)
        Me.EQ_BUT_AUX2.TabIndex = 10
        Me.EQ_BUT_AUX2.UseVisualStyleBackColor = True
        '
        'EN_SHARE
        '
        Me.EN_SHARE.AutoSize = True
        Me.EN_SHARE.Enabled = False
        Me.EN_SHARE.Location = New System.Drawing.Point(748, 90)
        Me.EN_SHARE.Margin = New System.Windows.Forms.Padding(4)
        Me.EN_SHARE.Name = "EN_SHARE"
        Me.EN_SHARE.Size = New System.Drawing.Size(18, 17)
        Me.EN_SHARE.TabIndex = 9
        Me.EN_SHARE.UseVisualStyleBackColor = True
        '
        'SLU_NAME
        '
        Me.SLU_NAME.Enabled = False
        Me.SLU_NAME.Location = New System.Drawing.Point(748, 25)
        Me.SLU_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.SLU_NAME.MaxLength = 10
        Me.SLU_NAME.Name = "SLU_NAME"
        Me.SLU_NAME.Size = New System.Drawing.Size(241, 22)
        Me.SLU_NAME.TabIndex = 24
        '
        'SLU_NAME_LAB
        '
        Me.SLU_NAME_LAB.AutoSize = True
        Me.SLU_NAME_LAB.Location = New System.Drawing.Point(744, 4)
        Me.SLU_NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SLU_NAME_LAB.Name = "SLU_NAME_LAB"
        Me.SLU_NAME_LAB.Size = New System.Drawing.Size(95, 17)
        Me.SLU_NAME_LAB.TabIndex = 25
        Me.SLU_NAME_LAB.Text = "Nome Matrice"
        '
        'RB_Supervisor
        '
        Me.RB_Supervisor.AutoSize = True
        Me.RB_Supervisor.Checked = True
        Me.RB_Supervisor.Enabled = False
        Me.RB_Supervisor.Location = New System.Drawing.Point(747, 151)
        Me.RB_Supervisor.Name = "RB_Supervisor"
        Me.RB_Supervisor.Size = New System.Drawing.Size(97, 21)
        Me.RB_Supervisor.TabIndex = 26
        Me.RB_Supervisor.TabStop = True
        Me.RB_Supervisor.Text = "Supervisor"
        Me.RB_Supervisor.UseVisualStyleBackColor = True
        '
        'RB_Ups
        '
        Me.RB_Ups.AutoSize = True
        Me.RB_Ups.Enabled = False
        Me.RB_Ups.Location = New System.Drawing.Point(747, 178)
        Me.RB_Ups.Name = "RB_Ups"
        Me.RB_Ups.Size = New System.Drawing.Size(98, 21)
        Me.RB_Ups.TabIndex = 27
        Me.RB_Ups.Text = "Smart UPS"
        Me.RB_Ups.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(744, 131)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 17)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Terminal Settings"
        '
        'GPI_PANEL
        '
        Me.GPI_PANEL.Location = New System.Drawing.Point(5, 16)
        Me.GPI_PANEL.Margin = New System.Windows.Forms.Padding(5)
        Me.GPI_PANEL.Name = "GPI_PANEL"
        Me.GPI_PANEL.Size = New System.Drawing.Size(318, 223)
        Me.GPI_PANEL.TabIndex = 0
        '
        'SLUCFG_CTL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RB_Ups)
        Me.Controls.Add(Me.RB_Supervisor)
        Me.Controls.Add(Me.EN_SHARE)
        Me.Controls.Add(Me.SLU_NAME)
        Me.Controls.Add(Me.SLU_NAME_LAB)
        Me.Controls.Add(Me.EN_SPARE)
        Me.Controls.Add(Me.SLOT_GRP)
        Me.Controls.Add(Me.GPI_GRP)
        Me.Controls.Add(Me.CANC_BUT)
        Me.Controls.Add(Me.OK_BUT)
        Me.Controls.Add(Me.CONF_GRP)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "SLUCFG_CTL"
        Me.Size = New System.Drawing.Size(1004, 685)
        CType(Me.SLOT_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SLOT_GRP.ResumeLayout(False)
        CType(Me.MVL_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MVL_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MVL_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MVL_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MVL_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MVL_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuSLOT.ResumeLayout(False)
        CType(Me.SLOT_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SLOT_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SLOT_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SLOT_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SLOT_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KBDS_CFG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AUX_PCT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPI_GRP.ResumeLayout(False)
        Me.CONF_GRP.ResumeLayout(False)
        Me.CONF_GRP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MICCONF_LAB As System.Windows.Forms.Label
    Friend WithEvents SLOT_2 As System.Windows.Forms.PictureBox
    Friend WithEvents SLOT_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents SLOT_2_BUT As System.Windows.Forms.Button
    Friend WithEvents mnuSLOT As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents slotMOD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents slotDEL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SLOT_3_BUT As System.Windows.Forms.Button
    Friend WithEvents SLOT_4_BUT As System.Windows.Forms.Button
    Friend WithEvents SLOT_5_BUT As System.Windows.Forms.Button
    Friend WithEvents SLOT_3 As System.Windows.Forms.PictureBox
    Friend WithEvents SLOT_5 As System.Windows.Forms.PictureBox
    Friend WithEvents SLOT_4 As System.Windows.Forms.PictureBox
    Friend WithEvents EN_SPARE As System.Windows.Forms.CheckBox
    Friend WithEvents EQ_BUT_KBD As System.Windows.Forms.Button
    Friend WithEvents EQ_BUT_AUX As System.Windows.Forms.Button
    Friend WithEvents LINECONF_LAB As System.Windows.Forms.Label
    Friend WithEvents KBDS_CFG As System.Windows.Forms.PictureBox
    Friend WithEvents AUX_PCT As System.Windows.Forms.PictureBox
    Friend WithEvents GPI_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents GPI_PANEL As SELROVIO.GPI_PAN
    Friend WithEvents CANC_BUT As System.Windows.Forms.Button
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
    Friend WithEvents CONF_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents EN_SHARE As System.Windows.Forms.CheckBox
    Friend WithEvents SLOT_7_BUT As System.Windows.Forms.Button
    Friend WithEvents SLOT_6_BUT As System.Windows.Forms.Button
    Friend WithEvents SLOT_7 As System.Windows.Forms.PictureBox
    Friend WithEvents SLOT_6 As System.Windows.Forms.PictureBox
    Friend WithEvents EQ_BUT_AUX2 As System.Windows.Forms.Button
    Friend WithEvents slotZACA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents slotZACAB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents slotMML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MVL_2 As System.Windows.Forms.PictureBox
    Friend WithEvents MVL_7 As System.Windows.Forms.PictureBox
    Friend WithEvents MVL_6 As System.Windows.Forms.PictureBox
    Friend WithEvents MVL_5 As System.Windows.Forms.PictureBox
    Friend WithEvents MVL_4 As System.Windows.Forms.PictureBox
    Friend WithEvents MVL_3 As System.Windows.Forms.PictureBox
    Friend WithEvents SLU_NAME As System.Windows.Forms.TextBox
    Friend WithEvents SLU_NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents RB_Supervisor As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Ups As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
