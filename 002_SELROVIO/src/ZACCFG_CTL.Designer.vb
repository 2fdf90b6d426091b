<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZACCFG_CTL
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
        Me.ZAC_GRP = New System.Windows.Forms.GroupBox()
        Me.ZAC_BUS_LAB = New System.Windows.Forms.Label()
        Me.ZAC_NAME = New System.Windows.Forms.TextBox()
        Me.ZAC_NAME_LAB = New System.Windows.Forms.Label()
        Me.SAC_GRP = New System.Windows.Forms.GroupBox()
        Me.SAC_AUTOVOL = New System.Windows.Forms.CheckBox()
        Me.SAC_NAME = New System.Windows.Forms.TextBox()
        Me.SAC_NAME_LAB = New System.Windows.Forms.Label()
        Me.MML_GRP = New System.Windows.Forms.GroupBox()
        Me.MML_EQ = New SELROVIO.EQ_VOL_CFG()
        Me.MML_INTEGRITY = New System.Windows.Forms.CheckBox()
        Me.MML_MVL = New System.Windows.Forms.CheckBox()
        Me.NUM_OUT_VOL = New System.Windows.Forms.NumericUpDown()
        Me.OUT_VOL_LAB = New System.Windows.Forms.Label()
        Me.MML_NAME = New System.Windows.Forms.TextBox()
        Me.MML_NAME_LAB = New System.Windows.Forms.Label()
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.CANC_BUT = New System.Windows.Forms.Button()
        Me.ZAC_GRP.SuspendLayout()
        Me.SAC_GRP.SuspendLayout()
        Me.MML_GRP.SuspendLayout()
        CType(Me.NUM_OUT_VOL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ZAC_GRP
        '
        Me.ZAC_GRP.Controls.Add(Me.ZAC_BUS_LAB)
        Me.ZAC_GRP.Controls.Add(Me.ZAC_NAME)
        Me.ZAC_GRP.Controls.Add(Me.ZAC_NAME_LAB)
        Me.ZAC_GRP.Location = New System.Drawing.Point(12, 12)
        Me.ZAC_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.ZAC_GRP.Name = "ZAC_GRP"
        Me.ZAC_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.ZAC_GRP.Size = New System.Drawing.Size(460, 150)
        Me.ZAC_GRP.TabIndex = 0
        Me.ZAC_GRP.TabStop = False
        Me.ZAC_GRP.Text = "ZAC"
        '
        'ZAC_BUS_LAB
        '
        Me.ZAC_BUS_LAB.AutoSize = True
        Me.ZAC_BUS_LAB.Location = New System.Drawing.Point(16, 100)
        Me.ZAC_BUS_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ZAC_BUS_LAB.Name = "ZAC_BUS_LAB"
        Me.ZAC_BUS_LAB.Size = New System.Drawing.Size(32, 17)
        Me.ZAC_BUS_LAB.TabIndex = 2
        Me.ZAC_BUS_LAB.Text = "Bus"
        '
        'ZAC_NAME
        '
        Me.ZAC_NAME.Location = New System.Drawing.Point(16, 56)
        Me.ZAC_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.ZAC_NAME.Name = "ZAC_NAME"
        Me.ZAC_NAME.Size = New System.Drawing.Size(420, 22)
        Me.ZAC_NAME.TabIndex = 1
        '
        'ZAC_NAME_LAB
        '
        Me.ZAC_NAME_LAB.AutoSize = True
        Me.ZAC_NAME_LAB.Location = New System.Drawing.Point(16, 32)
        Me.ZAC_NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ZAC_NAME_LAB.Name = "ZAC_NAME_LAB"
        Me.ZAC_NAME_LAB.Size = New System.Drawing.Size(45, 17)
        Me.ZAC_NAME_LAB.TabIndex = 0
        Me.ZAC_NAME_LAB.Text = "Name"
        '
        'SAC_GRP
        '
        Me.SAC_GRP.Controls.Add(Me.SAC_AUTOVOL)
        Me.SAC_GRP.Controls.Add(Me.SAC_NAME)
        Me.SAC_GRP.Controls.Add(Me.SAC_NAME_LAB)
        Me.SAC_GRP.Location = New System.Drawing.Point(490, 12)
        Me.SAC_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.SAC_GRP.Name = "SAC_GRP"
        Me.SAC_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.SAC_GRP.Size = New System.Drawing.Size(460, 150)
        Me.SAC_GRP.TabIndex = 1
        Me.SAC_GRP.TabStop = False
        Me.SAC_GRP.Text = "SAC"
        '
        'SAC_AUTOVOL
        '
        Me.SAC_AUTOVOL.AutoSize = True
        Me.SAC_AUTOVOL.Location = New System.Drawing.Point(16, 98)
        Me.SAC_AUTOVOL.Margin = New System.Windows.Forms.Padding(4)
        Me.SAC_AUTOVOL.Name = "SAC_AUTOVOL"
        Me.SAC_AUTOVOL.Size = New System.Drawing.Size(106, 21)
        Me.SAC_AUTOVOL.TabIndex = 2
        Me.SAC_AUTOVOL.Text = "Auto volume"
        Me.SAC_AUTOVOL.UseVisualStyleBackColor = True
        '
        'SAC_NAME
        '
        Me.SAC_NAME.Location = New System.Drawing.Point(16, 56)
        Me.SAC_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.SAC_NAME.Name = "SAC_NAME"
        Me.SAC_NAME.Size = New System.Drawing.Size(420, 22)
        Me.SAC_NAME.TabIndex = 1
        '
        'SAC_NAME_LAB
        '
        Me.SAC_NAME_LAB.AutoSize = True
        Me.SAC_NAME_LAB.Location = New System.Drawing.Point(16, 32)
        Me.SAC_NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SAC_NAME_LAB.Name = "SAC_NAME_LAB"
        Me.SAC_NAME_LAB.Size = New System.Drawing.Size(45, 17)
        Me.SAC_NAME_LAB.TabIndex = 0
        Me.SAC_NAME_LAB.Text = "Name"
        '
        'MML_GRP
        '
        Me.MML_GRP.Controls.Add(Me.MML_EQ)
        Me.MML_GRP.Controls.Add(Me.MML_INTEGRITY)
        Me.MML_GRP.Controls.Add(Me.MML_MVL)
        Me.MML_GRP.Controls.Add(Me.NUM_OUT_VOL)
        Me.MML_GRP.Controls.Add(Me.OUT_VOL_LAB)
        Me.MML_GRP.Controls.Add(Me.MML_NAME)
        Me.MML_GRP.Controls.Add(Me.MML_NAME_LAB)
        Me.MML_GRP.Location = New System.Drawing.Point(12, 176)
        Me.MML_GRP.Margin = New System.Windows.Forms.Padding(4)
        Me.MML_GRP.Name = "MML_GRP"
        Me.MML_GRP.Padding = New System.Windows.Forms.Padding(4)
        Me.MML_GRP.Size = New System.Drawing.Size(938, 260)
        Me.MML_GRP.TabIndex = 2
        Me.MML_GRP.TabStop = False
        Me.MML_GRP.Text = "MML"
        '
        'MML_EQ
        '
        Me.MML_EQ.Location = New System.Drawing.Point(490, 22)
        Me.MML_EQ.Margin = New System.Windows.Forms.Padding(4)
        Me.MML_EQ.Name = "MML_EQ"
        Me.MML_EQ.Size = New System.Drawing.Size(283, 198)
        Me.MML_EQ.TabIndex = 6
        '
        'MML_INTEGRITY
        '
        Me.MML_INTEGRITY.AutoSize = True
        Me.MML_INTEGRITY.Location = New System.Drawing.Point(16, 182)
        Me.MML_INTEGRITY.Margin = New System.Windows.Forms.Padding(4)
        Me.MML_INTEGRITY.Name = "MML_INTEGRITY"
        Me.MML_INTEGRITY.Size = New System.Drawing.Size(134, 21)
        Me.MML_INTEGRITY.TabIndex = 5
        Me.MML_INTEGRITY.Text = "Integrity control"
        Me.MML_INTEGRITY.UseVisualStyleBackColor = True
        '
        'MML_MVL
        '
        Me.MML_MVL.AutoSize = True
        Me.MML_MVL.Location = New System.Drawing.Point(16, 152)
        Me.MML_MVL.Margin = New System.Windows.Forms.Padding(4)
        Me.MML_MVL.Name = "MML_MVL"
        Me.MML_MVL.Size = New System.Drawing.Size(57, 21)
        Me.MML_MVL.TabIndex = 4
        Me.MML_MVL.Text = "MVL"
        Me.MML_MVL.UseVisualStyleBackColor = True
        '
        'NUM_OUT_VOL
        '
        Me.NUM_OUT_VOL.Location = New System.Drawing.Point(200, 106)
        Me.NUM_OUT_VOL.Margin = New System.Windows.Forms.Padding(4)
        Me.NUM_OUT_VOL.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.NUM_OUT_VOL.Minimum = New Decimal(New Integer() {128, 0, 0, -2147483648})
        Me.NUM_OUT_VOL.Name = "NUM_OUT_VOL"
        Me.NUM_OUT_VOL.Size = New System.Drawing.Size(80, 22)
        Me.NUM_OUT_VOL.TabIndex = 3
        '
        'OUT_VOL_LAB
        '
        Me.OUT_VOL_LAB.Location = New System.Drawing.Point(16, 108)
        Me.OUT_VOL_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.OUT_VOL_LAB.Name = "OUT_VOL_LAB"
        Me.OUT_VOL_LAB.Size = New System.Drawing.Size(176, 20)
        Me.OUT_VOL_LAB.TabIndex = 2
        Me.OUT_VOL_LAB.Text = "Output volume"
        Me.OUT_VOL_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MML_NAME
        '
        Me.MML_NAME.Location = New System.Drawing.Point(16, 56)
        Me.MML_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.MML_NAME.Name = "MML_NAME"
        Me.MML_NAME.Size = New System.Drawing.Size(420, 22)
        Me.MML_NAME.TabIndex = 1
        '
        'MML_NAME_LAB
        '
        Me.MML_NAME_LAB.AutoSize = True
        Me.MML_NAME_LAB.Location = New System.Drawing.Point(16, 32)
        Me.MML_NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MML_NAME_LAB.Name = "MML_NAME_LAB"
        Me.MML_NAME_LAB.Size = New System.Drawing.Size(45, 17)
        Me.MML_NAME_LAB.TabIndex = 0
        Me.MML_NAME_LAB.Text = "Name"
        '
        'OK_BUT
        '
        Me.OK_BUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_BUT.Location = New System.Drawing.Point(716, 614)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(113, 30)
        Me.OK_BUT.TabIndex = 3
        Me.OK_BUT.Text = "OK"
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'CANC_BUT
        '
        Me.CANC_BUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CANC_BUT.Location = New System.Drawing.Point(837, 614)
        Me.CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.CANC_BUT.Name = "CANC_BUT"
        Me.CANC_BUT.Size = New System.Drawing.Size(113, 30)
        Me.CANC_BUT.TabIndex = 4
        Me.CANC_BUT.Text = "Cancel"
        Me.CANC_BUT.UseVisualStyleBackColor = True
        '
        'ZACCFG_CTL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CANC_BUT)
        Me.Controls.Add(Me.OK_BUT)
        Me.Controls.Add(Me.MML_GRP)
        Me.Controls.Add(Me.SAC_GRP)
        Me.Controls.Add(Me.ZAC_GRP)
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ZACCFG_CTL"
        Me.Size = New System.Drawing.Size(962, 658)
        Me.ZAC_GRP.ResumeLayout(False)
        Me.ZAC_GRP.PerformLayout()
        Me.SAC_GRP.ResumeLayout(False)
        Me.SAC_GRP.PerformLayout()
        Me.MML_GRP.ResumeLayout(False)
        Me.MML_GRP.PerformLayout()
        CType(Me.NUM_OUT_VOL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ZAC_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents ZAC_BUS_LAB As System.Windows.Forms.Label
    Friend WithEvents ZAC_NAME As System.Windows.Forms.TextBox
    Friend WithEvents ZAC_NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents SAC_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents SAC_AUTOVOL As System.Windows.Forms.CheckBox
    Friend WithEvents SAC_NAME As System.Windows.Forms.TextBox
    Friend WithEvents SAC_NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents MML_GRP As System.Windows.Forms.GroupBox
    Friend WithEvents MML_EQ As SELROVIO.EQ_VOL_CFG
    Friend WithEvents MML_INTEGRITY As System.Windows.Forms.CheckBox
    Friend WithEvents MML_MVL As System.Windows.Forms.CheckBox
    Friend WithEvents NUM_OUT_VOL As System.Windows.Forms.NumericUpDown
    Friend WithEvents OUT_VOL_LAB As System.Windows.Forms.Label
    Friend WithEvents MML_NAME As System.Windows.Forms.TextBox
    Friend WithEvents MML_NAME_LAB As System.Windows.Forms.Label
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
    Friend WithEvents CANC_BUT As System.Windows.Forms.Button

End Class
