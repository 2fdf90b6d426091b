<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GPI_CONFIG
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
        Me.components = New System.ComponentModel.Container()
        Me.KEY_ID_LAB = New System.Windows.Forms.Label()
        Me.AUDIOSEQ_GRP = New System.Windows.Forms.GroupBox()
        Me.AUDIO_2 = New System.Windows.Forms.ListBox()
        Me.AUDIO_1 = New System.Windows.Forms.ListBox()
        Me.AUDIO_0 = New System.Windows.Forms.ListBox()
        Me.INFO_AUDIO_2 = New System.Windows.Forms.Button()
        Me.INFO_AUDIO_1 = New System.Windows.Forms.Button()
        Me.INFO_AUDIO_0 = New System.Windows.Forms.Button()
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.KEY_CANC_BUT = New System.Windows.Forms.Button()
        Me.PE_NAME = New System.Windows.Forms.TextBox()
        Me.INFO_AUDIO_MNU = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MSG0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MSG1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TIMES_LAB_GPI_1 = New System.Windows.Forms.Label()
        Me.PLAY_TIMES = New System.Windows.Forms.NumericUpDown()
        Me.PLAY_PERIOD = New System.Windows.Forms.NumericUpDown()
        Me.PLAYTIME = New System.Windows.Forms.RadioButton()
        Me.PLAYLOOP_0 = New System.Windows.Forms.RadioButton()
        Me.GEN_SND = New System.Windows.Forms.GroupBox()
        Me.DEF_DEST_LAB = New System.Windows.Forms.Label()
        Me.DEF_DEST_LIST = New System.Windows.Forms.ComboBox()
        Me.LOOP_PAN = New System.Windows.Forms.Panel()
        Me.PERIOD_LAB_ID = New System.Windows.Forms.Label()
        Me.alarmCHECK = New System.Windows.Forms.CheckBox()
        Me.KEY_IMG = New System.Windows.Forms.PictureBox()
        Me.PTY_GRP = New System.Windows.Forms.GroupBox()
        Me.KEY_PTY_10 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_9 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_8 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_7 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_6 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_0 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_5 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_4 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_3 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_2 = New System.Windows.Forms.RadioButton()
        Me.KEY_PTY_1 = New System.Windows.Forms.RadioButton()
        Me.EQ_VOL_PAN = New SELROVIO.EQ_VOL_CFG()
        Me.AUDIOSEQ_GRP.SuspendLayout()
        Me.INFO_AUDIO_MNU.SuspendLayout()
        CType(Me.PLAY_TIMES, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PLAY_PERIOD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GEN_SND.SuspendLayout()
        Me.LOOP_PAN.SuspendLayout()
        CType(Me.KEY_IMG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PTY_GRP.SuspendLayout()
        Me.SuspendLayout()
        '
        'KEY_ID_LAB
        '
        Me.KEY_ID_LAB.AutoSize = True
        Me.KEY_ID_LAB.Location = New System.Drawing.Point(8, 19)
        Me.KEY_ID_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.KEY_ID_LAB.Name = "KEY_ID_LAB"
        Me.KEY_ID_LAB.Size = New System.Drawing.Size(49, 17)
        Me.KEY_ID_LAB.TabIndex = 8
        Me.KEY_ID_LAB.Text = " Nome"
        '
        'AUDIOSEQ_GRP
        '
        Me.AUDIOSEQ_GRP.Controls.Add(Me.AUDIO_2)
        Me.AUDIOSEQ_GRP.Controls.Add(Me.AUDIO_1)
        Me.AUDIOSEQ_GRP.Controls.Add(Me.AUDIO_0)
        Me.AUDIOSEQ_GRP.Controls.Add(Me.INFO_AUDIO_2)
        Me.AUDIOSEQ_GRP.Controls.Add(Me.INFO_AUDIO_1)
        Me.AUDIOSEQ_GRP.Controls.Add(Me.INFO_AUDIO_0)
        Me.AUDIOSEQ_GRP.Location = New System.Drawing.Point(16, 192)
        Me.AUDIOSEQ_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.AUDIOSEQ_GRP.Name = "AUDIOSEQ_GRP"
        Me.AUDIOSEQ_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.AUDIOSEQ_GRP.Size = New System.Drawing.Size(677, 183)
        Me.AUDIOSEQ_GRP.TabIndex = 11
        Me.AUDIOSEQ_GRP.TabStop = False
        '
        'AUDIO_2
        '
        Me.AUDIO_2.FormattingEnabled = True
        Me.AUDIO_2.ItemHeight = 16
        Me.AUDIO_2.Location = New System.Drawing.Point(492, 23)
        Me.AUDIO_2.Margin = New System.Windows.Forms.Padding(4)
        Me.AUDIO_2.Name = "AUDIO_2"
        Me.AUDIO_2.Size = New System.Drawing.Size(159, 116)
        Me.AUDIO_2.TabIndex = 9
        '
        'AUDIO_1
        '
        Me.AUDIO_1.FormattingEnabled = True
        Me.AUDIO_1.ItemHeight = 16
        Me.AUDIO_1.Location = New System.Drawing.Point(259, 23)
        Me.AUDIO_1.Margin = New System.Windows.Forms.Padding(4)
        Me.AUDIO_1.Name = "AUDIO_1"
        Me.AUDIO_1.Size = New System.Drawing.Size(159, 116)
        Me.AUDIO_1.TabIndex = 8
        '
        'AUDIO_0
        '
        Me.AUDIO_0.FormattingEnabled = True
        Me.AUDIO_0.ItemHeight = 16
        Me.AUDIO_0.Location = New System.Drawing.Point(27, 23)
        Me.AUDIO_0.Margin = New System.Windows.Forms.Padding(4)
        Me.AUDIO_0.Name = "AUDIO_0"
        Me.AUDIO_0.Size = New System.Drawing.Size(159, 116)
        Me.AUDIO_0.TabIndex = 7
        '
        'INFO_AUDIO_2
        '
        Me.INFO_AUDIO_2.Enabled = False
        Me.INFO_AUDIO_2.Location = New System.Drawing.Point(492, 148)
        Me.INFO_AUDIO_2.Margin = New System.Windows.Forms.Padding(4)
        Me.INFO_AUDIO_2.Name = "INFO_AUDIO_2"
        Me.INFO_AUDIO_2.Size = New System.Drawing.Size(160, 28)
        Me.INFO_AUDIO_2.TabIndex = 6
        Me.INFO_AUDIO_2.UseVisualStyleBackColor = True
        '
        'INFO_AUDIO_1
        '
        Me.INFO_AUDIO_1.Enabled = False
        Me.INFO_AUDIO_1.Location = New System.Drawing.Point(259, 148)
        Me.INFO_AUDIO_1.Margin = New System.Windows.Forms.Padding(4)
        Me.INFO_AUDIO_1.Name = "INFO_AUDIO_1"
        Me.INFO_AUDIO_1.Size = New System.Drawing.Size(160, 28)
        Me.INFO_AUDIO_1.TabIndex = 5
        Me.INFO_AUDIO_1.UseVisualStyleBackColor = True
        '
        'INFO_AUDIO_0
        '
        Me.INFO_AUDIO_0.Enabled = False
        Me.INFO_AUDIO_0.Location = New System.Drawing.Point(27, 148)
        Me.INFO_AUDIO_0.Margin = New System.Windows.Forms.Padding(4)
        Me.INFO_AUDIO_0.Name = "INFO_AUDIO_0"
        Me.INFO_AUDIO_0.Size = New System.Drawing.Size(160, 28)
        Me.INFO_AUDIO_0.TabIndex = 4
        Me.INFO_AUDIO_0.UseVisualStyleBackColor = True
        '
        'OK_BUT
        '
        Me.OK_BUT.Enabled = False
        Me.OK_BUT.Location = New System.Drawing.Point(292, 597)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.OK_BUT.TabIndex = 0
        Me.OK_BUT.Text = "OK"
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'KEY_CANC_BUT
        '
        Me.KEY_CANC_BUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.KEY_CANC_BUT.Location = New System.Drawing.Point(404, 597)
        Me.KEY_CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_CANC_BUT.Name = "KEY_CANC_BUT"
        Me.KEY_CANC_BUT.Size = New System.Drawing.Size(100, 28)
        Me.KEY_CANC_BUT.TabIndex = 1
        Me.KEY_CANC_BUT.UseVisualStyleBackColor = True
        '
        'PE_NAME
        '
        Me.PE_NAME.Location = New System.Drawing.Point(69, 16)
        Me.PE_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.PE_NAME.MaxLength = 10
        Me.PE_NAME.Name = "PE_NAME"
        Me.PE_NAME.Size = New System.Drawing.Size(238, 22)
        Me.PE_NAME.TabIndex = 17
        '
        'INFO_AUDIO_MNU
        '
        Me.INFO_AUDIO_MNU.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.INFO_AUDIO_MNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MSG0ToolStripMenuItem, Me.MSG1ToolStripMenuItem})
        Me.INFO_AUDIO_MNU.Name = "INFO_AUDIO_MNU"
        Me.INFO_AUDIO_MNU.Size = New System.Drawing.Size(122, 52)
        '
        'MSG0ToolStripMenuItem
        '
        Me.MSG0ToolStripMenuItem.Name = "MSG0ToolStripMenuItem"
        Me.MSG0ToolStripMenuItem.Size = New System.Drawing.Size(121, 24)
        Me.MSG0ToolStripMenuItem.Text = "MSG 0"
        '
        'MSG1ToolStripMenuItem
        '
        Me.MSG1ToolStripMenuItem.Name = "MSG1ToolStripMenuItem"
        Me.MSG1ToolStripMenuItem.Size = New System.Drawing.Size(121, 24)
        Me.MSG1ToolStripMenuItem.Text = "MSG 1"
        '
        'TIMES_LAB_GPI_1
        '
        Me.TIMES_LAB_GPI_1.AutoSize = True
        Me.TIMES_LAB_GPI_1.Enabled = False
        Me.TIMES_LAB_GPI_1.Location = New System.Drawing.Point(244, 6)
        Me.TIMES_LAB_GPI_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TIMES_LAB_GPI_1.Name = "TIMES_LAB_GPI_1"
        Me.TIMES_LAB_GPI_1.Size = New System.Drawing.Size(38, 17)
        Me.TIMES_LAB_GPI_1.TabIndex = 3
        Me.TIMES_LAB_GPI_1.Text = "volte"
        '
        'PLAY_TIMES
        '
        Me.PLAY_TIMES.Location = New System.Drawing.Point(179, 4)
        Me.PLAY_TIMES.Margin = New System.Windows.Forms.Padding(4)
        Me.PLAY_TIMES.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.PLAY_TIMES.Name = "PLAY_TIMES"
        Me.PLAY_TIMES.Size = New System.Drawing.Size(59, 22)
        Me.PLAY_TIMES.TabIndex = 2
        Me.PLAY_TIMES.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PLAY_PERIOD
        '
        Me.PLAY_PERIOD.Location = New System.Drawing.Point(179, 31)
        Me.PLAY_PERIOD.Margin = New System.Windows.Forms.Padding(4)
        Me.PLAY_PERIOD.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.PLAY_PERIOD.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.PLAY_PERIOD.Name = "PLAY_PERIOD"
        Me.PLAY_PERIOD.Size = New System.Drawing.Size(59, 22)
        Me.PLAY_PERIOD.TabIndex = 4
        Me.PLAY_PERIOD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PLAYTIME
        '
        Me.PLAYTIME.AutoSize = True
        Me.PLAYTIME.Location = New System.Drawing.Point(5, 6)
        Me.PLAYTIME.Margin = New System.Windows.Forms.Padding(4)
        Me.PLAYTIME.Name = "PLAYTIME"
        Me.PLAYTIME.Size = New System.Drawing.Size(17, 16)
        Me.PLAYTIME.TabIndex = 1
        Me.PLAYTIME.UseVisualStyleBackColor = True
        '
        'PLAYLOOP_0
        '
        Me.PLAYLOOP_0.AutoSize = True
        Me.PLAYLOOP_0.Location = New System.Drawing.Point(5, 29)
        Me.PLAYLOOP_0.Margin = New System.Windows.Forms.Padding(4)
        Me.PLAYLOOP_0.Name = "PLAYLOOP_0"
        Me.PLAYLOOP_0.Size = New System.Drawing.Size(17, 16)
        Me.PLAYLOOP_0.TabIndex = 0
        Me.PLAYLOOP_0.UseVisualStyleBackColor = True
        '
        'GEN_SND
        '
        Me.GEN_SND.Controls.Add(Me.DEF_DEST_LAB)
        Me.GEN_SND.Controls.Add(Me.DEF_DEST_LIST)
        Me.GEN_SND.Controls.Add(Me.LOOP_PAN)
        Me.GEN_SND.Controls.Add(Me.KEY_ID_LAB)
        Me.GEN_SND.Controls.Add(Me.PE_NAME)
        Me.GEN_SND.Location = New System.Drawing.Point(191, 13)
        Me.GEN_SND.Margin = New System.Windows.Forms.Padding(4)
        Me.GEN_SND.Name = "GEN_SND"
        Me.GEN_SND.Padding = New System.Windows.Forms.Padding(4)
        Me.GEN_SND.Size = New System.Drawing.Size(372, 178)
        Me.GEN_SND.TabIndex = 21
        Me.GEN_SND.TabStop = False
        '
        'DEF_DEST_LAB
        '
        Me.DEF_DEST_LAB.AutoSize = True
        Me.DEF_DEST_LAB.Location = New System.Drawing.Point(13, 147)
        Me.DEF_DEST_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DEF_DEST_LAB.Name = "DEF_DEST_LAB"
        Me.DEF_DEST_LAB.Size = New System.Drawing.Size(12, 17)
        Me.DEF_DEST_LAB.TabIndex = 21
        Me.DEF_DEST_LAB.Text = ":"
        '
        'DEF_DEST_LIST
        '
        Me.DEF_DEST_LIST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DEF_DEST_LIST.FormattingEnabled = True
        Me.DEF_DEST_LIST.Location = New System.Drawing.Point(181, 144)
        Me.DEF_DEST_LIST.Margin = New System.Windows.Forms.Padding(4)
        Me.DEF_DEST_LIST.Name = "DEF_DEST_LIST"
        Me.DEF_DEST_LIST.Size = New System.Drawing.Size(183, 24)
        Me.DEF_DEST_LIST.TabIndex = 20
        '
        'LOOP_PAN
        '
        Me.LOOP_PAN.Controls.Add(Me.PERIOD_LAB_ID)
        Me.LOOP_PAN.Controls.Add(Me.alarmCHECK)
        Me.LOOP_PAN.Controls.Add(Me.PLAY_PERIOD)
        Me.LOOP_PAN.Controls.Add(Me.PLAYLOOP_0)
        Me.LOOP_PAN.Controls.Add(Me.PLAYTIME)
        Me.LOOP_PAN.Controls.Add(Me.PLAY_TIMES)
        Me.LOOP_PAN.Controls.Add(Me.TIMES_LAB_GPI_1)
        Me.LOOP_PAN.Location = New System.Drawing.Point(69, 43)
        Me.LOOP_PAN.Margin = New System.Windows.Forms.Padding(4)
        Me.LOOP_PAN.Name = "LOOP_PAN"
        Me.LOOP_PAN.Size = New System.Drawing.Size(295, 93)
        Me.LOOP_PAN.TabIndex = 19
        '
        'PERIOD_LAB_ID
        '
        Me.PERIOD_LAB_ID.AutoSize = True
        Me.PERIOD_LAB_ID.Enabled = False
        Me.PERIOD_LAB_ID.Location = New System.Drawing.Point(244, 33)
        Me.PERIOD_LAB_ID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PERIOD_LAB_ID.Name = "PERIOD_LAB_ID"
        Me.PERIOD_LAB_ID.Size = New System.Drawing.Size(34, 17)
        Me.PERIOD_LAB_ID.TabIndex = 23
        Me.PERIOD_LAB_ID.Text = "sec."
        '
        'alarmCHECK
        '
        Me.alarmCHECK.AutoSize = True
        Me.alarmCHECK.Location = New System.Drawing.Point(4, 72)
        Me.alarmCHECK.Margin = New System.Windows.Forms.Padding(4)
        Me.alarmCHECK.Name = "alarmCHECK"
        Me.alarmCHECK.Size = New System.Drawing.Size(18, 17)
        Me.alarmCHECK.TabIndex = 22
        Me.alarmCHECK.UseVisualStyleBackColor = True
        '
        'KEY_IMG
        '
        Me.KEY_IMG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.KEY_IMG.Location = New System.Drawing.Point(16, 13)
        Me.KEY_IMG.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_IMG.Name = "KEY_IMG"
        Me.KEY_IMG.Size = New System.Drawing.Size(165, 178)
        Me.KEY_IMG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.KEY_IMG.TabIndex = 1
        Me.KEY_IMG.TabStop = False
        '
        'PTY_GRP
        '
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_10)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_9)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_8)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_7)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_6)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_0)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_5)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_4)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_3)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_2)
        Me.PTY_GRP.Controls.Add(Me.KEY_PTY_1)
        Me.PTY_GRP.Location = New System.Drawing.Point(571, 13)
        Me.PTY_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.PTY_GRP.Name = "PTY_GRP"
        Me.PTY_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.PTY_GRP.Size = New System.Drawing.Size(122, 178)
        Me.PTY_GRP.TabIndex = 24
        Me.PTY_GRP.TabStop = False
        Me.PTY_GRP.Text = "Priority"
        '
        'KEY_PTY_10
        '
        Me.KEY_PTY_10.AutoSize = True
        Me.KEY_PTY_10.Location = New System.Drawing.Point(60, 140)
        Me.KEY_PTY_10.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_10.Name = "KEY_PTY_10"
        Me.KEY_PTY_10.Size = New System.Drawing.Size(45, 21)
        Me.KEY_PTY_10.TabIndex = 15
        Me.KEY_PTY_10.TabStop = True
        Me.KEY_PTY_10.Text = "10"
        Me.KEY_PTY_10.UseVisualStyleBackColor = True
        '
        'KEY_PTY_9
        '
        Me.KEY_PTY_9.AutoSize = True
        Me.KEY_PTY_9.Location = New System.Drawing.Point(60, 114)
        Me.KEY_PTY_9.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_9.Name = "KEY_PTY_9"
        Me.KEY_PTY_9.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_9.TabIndex = 14
        Me.KEY_PTY_9.TabStop = True
        Me.KEY_PTY_9.Text = "9"
        Me.KEY_PTY_9.UseVisualStyleBackColor = True
        '
        'KEY_PTY_8
        '
        Me.KEY_PTY_8.AutoSize = True
        Me.KEY_PTY_8.Location = New System.Drawing.Point(60, 89)
        Me.KEY_PTY_8.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_8.Name = "KEY_PTY_8"
        Me.KEY_PTY_8.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_8.TabIndex = 13
        Me.KEY_PTY_8.TabStop = True
        Me.KEY_PTY_8.Text = "8"
        Me.KEY_PTY_8.UseVisualStyleBackColor = True
        '
        'KEY_PTY_7
        '
        Me.KEY_PTY_7.AutoSize = True
        Me.KEY_PTY_7.Location = New System.Drawing.Point(60, 65)
        Me.KEY_PTY_7.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_7.Name = "KEY_PTY_7"
        Me.KEY_PTY_7.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_7.TabIndex = 12
        Me.KEY_PTY_7.TabStop = True
        Me.KEY_PTY_7.Text = "7"
        Me.KEY_PTY_7.UseVisualStyleBackColor = True
        '
        'KEY_PTY_6
        '
        Me.KEY_PTY_6.AutoSize = True
        Me.KEY_PTY_6.Location = New System.Drawing.Point(60, 41)
        Me.KEY_PTY_6.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_6.Name = "KEY_PTY_6"
        Me.KEY_PTY_6.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_6.TabIndex = 11
        Me.KEY_PTY_6.TabStop = True
        Me.KEY_PTY_6.Text = "6"
        Me.KEY_PTY_6.UseVisualStyleBackColor = True
        '
        'KEY_PTY_0
        '
        Me.KEY_PTY_0.AutoSize = True
        Me.KEY_PTY_0.Location = New System.Drawing.Point(8, 17)
        Me.KEY_PTY_0.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_0.Name = "KEY_PTY_0"
        Me.KEY_PTY_0.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_0.TabIndex = 10
        Me.KEY_PTY_0.TabStop = True
        Me.KEY_PTY_0.Text = "0"
        Me.KEY_PTY_0.UseVisualStyleBackColor = True
        '
        'KEY_PTY_5
        '
        Me.KEY_PTY_5.AutoSize = True
        Me.KEY_PTY_5.Location = New System.Drawing.Point(8, 140)
        Me.KEY_PTY_5.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_5.Name = "KEY_PTY_5"
        Me.KEY_PTY_5.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_5.TabIndex = 4
        Me.KEY_PTY_5.TabStop = True
        Me.KEY_PTY_5.Text = "5"
        Me.KEY_PTY_5.UseVisualStyleBackColor = True
        '
        'KEY_PTY_4
        '
        Me.KEY_PTY_4.AutoSize = True
        Me.KEY_PTY_4.Location = New System.Drawing.Point(8, 114)
        Me.KEY_PTY_4.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_4.Name = "KEY_PTY_4"
        Me.KEY_PTY_4.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_4.TabIndex = 3
        Me.KEY_PTY_4.TabStop = True
        Me.KEY_PTY_4.Text = "4"
        Me.KEY_PTY_4.UseVisualStyleBackColor = True
        '
        'KEY_PTY_3
        '
        Me.KEY_PTY_3.AutoSize = True
        Me.KEY_PTY_3.Location = New System.Drawing.Point(8, 89)
        Me.KEY_PTY_3.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_3.Name = "KEY_PTY_3"
        Me.KEY_PTY_3.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_3.TabIndex = 2
        Me.KEY_PTY_3.TabStop = True
        Me.KEY_PTY_3.Text = "3"
        Me.KEY_PTY_3.UseVisualStyleBackColor = True
        '
        'KEY_PTY_2
        '
        Me.KEY_PTY_2.AutoSize = True
        Me.KEY_PTY_2.Location = New System.Drawing.Point(8, 65)
        Me.KEY_PTY_2.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_2.Name = "KEY_PTY_2"
        Me.KEY_PTY_2.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_2.TabIndex = 1
        Me.KEY_PTY_2.TabStop = True
        Me.KEY_PTY_2.Text = "2"
        Me.KEY_PTY_2.UseVisualStyleBackColor = True
        '
        'KEY_PTY_1
        '
        Me.KEY_PTY_1.AutoSize = True
        Me.KEY_PTY_1.Location = New System.Drawing.Point(8, 41)
        Me.KEY_PTY_1.Margin = New System.Windows.Forms.Padding(4)
        Me.KEY_PTY_1.Name = "KEY_PTY_1"
        Me.KEY_PTY_1.Size = New System.Drawing.Size(37, 21)
        Me.KEY_PTY_1.TabIndex = 0
        Me.KEY_PTY_1.TabStop = True
        Me.KEY_PTY_1.Text = "1"
        Me.KEY_PTY_1.UseVisualStyleBackColor = True
        '
        'EQ_VOL_PAN
        '
        Me.EQ_VOL_PAN.Location = New System.Drawing.Point(202, 377)
        Me.EQ_VOL_PAN.Margin = New System.Windows.Forms.Padding(5)
        Me.EQ_VOL_PAN.Name = "EQ_VOL_PAN"
        Me.EQ_VOL_PAN.Size = New System.Drawing.Size(291, 180)
        Me.EQ_VOL_PAN.TabIndex = 25
        '
        'GPI_CONFIG
        '
        Me.AcceptButton = Me.OK_BUT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.KEY_CANC_BUT
        Me.ClientSize = New System.Drawing.Size(705, 640)
        Me.Controls.Add(Me.EQ_VOL_PAN)
        Me.Controls.Add(Me.PTY_GRP)
        Me.Controls.Add(Me.KEY_IMG)
        Me.Controls.Add(Me.GEN_SND)
        Me.Controls.Add(Me.KEY_CANC_BUT)
        Me.Controls.Add(Me.OK_BUT)
        Me.Controls.Add(Me.AUDIOSEQ_GRP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "GPI_CONFIG"
        Me.AUDIOSEQ_GRP.ResumeLayout(False)
        Me.INFO_AUDIO_MNU.ResumeLayout(False)
        CType(Me.PLAY_TIMES, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PLAY_PERIOD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GEN_SND.ResumeLayout(False)
        Me.GEN_SND.PerformLayout()
        Me.LOOP_PAN.ResumeLayout(False)
        Me.LOOP_PAN.PerformLayout()
        CType(Me.KEY_IMG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PTY_GRP.ResumeLayout(False)
        Me.PTY_GRP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KEY_IMG As System.Windows.Forms.PictureBox
    Friend WithEvents KEY_ID_LAB As System.Windows.Forms.Label
    Friend WithEvents AUDIOSEQ_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
    Friend WithEvents KEY_CANC_BUT As System.Windows.Forms.Button
    Friend WithEvents PE_NAME As System.Windows.Forms.TextBox
    Friend WithEvents INFO_AUDIO_0 As System.Windows.Forms.Button
    Friend WithEvents INFO_AUDIO_2 As System.Windows.Forms.Button
    Friend WithEvents INFO_AUDIO_1 As System.Windows.Forms.Button
    Friend WithEvents INFO_AUDIO_MNU As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MSG0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MSG1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TIMES_LAB_GPI_1 As System.Windows.Forms.Label
    Friend WithEvents PLAY_TIMES As System.Windows.Forms.NumericUpDown
    Friend WithEvents PLAYTIME As System.Windows.Forms.RadioButton
    Friend WithEvents PLAYLOOP_0 As System.Windows.Forms.RadioButton
    Friend WithEvents GEN_SND As System.Windows.Forms.GroupBox
    Friend WithEvents LOOP_PAN As System.Windows.Forms.Panel
    Friend WithEvents AUDIO_2 As System.Windows.Forms.ListBox
    Friend WithEvents AUDIO_1 As System.Windows.Forms.ListBox
    Friend WithEvents AUDIO_0 As System.Windows.Forms.ListBox
    Friend WithEvents DEF_DEST_LAB As System.Windows.Forms.Label
    Friend WithEvents DEF_DEST_LIST As System.Windows.Forms.ComboBox
    Friend WithEvents alarmCHECK As System.Windows.Forms.CheckBox
    Friend WithEvents PLAY_PERIOD As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PERIOD_LAB_ID As System.Windows.Forms.Label
    Friend WithEvents PTY_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents KEY_PTY_10 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_9 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_8 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_7 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_6 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_0 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_5 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_4 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_3 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_2 As System.Windows.Forms.RadioButton
    Friend WithEvents KEY_PTY_1 As System.Windows.Forms.RadioButton
    Friend WithEvents EQ_VOL_PAN As SELROVIO.EQ_VOL_CFG
End Class
