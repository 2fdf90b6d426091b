<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GPI_PAN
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

    'Declarazione richiesta da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PAN_GPI = New System.Windows.Forms.Panel()
        Me.GPI_1_TRIG = New System.Windows.Forms.ComboBox()
        Me.GPI_0_TRIG = New System.Windows.Forms.ComboBox()
        Me.GPI_1_MODE = New System.Windows.Forms.ComboBox()
        Me.GPI_0_MODE = New System.Windows.Forms.ComboBox()
        Me.GPI_1_BRW = New System.Windows.Forms.Button()
        Me.EN_GPI_0 = New System.Windows.Forms.CheckBox()
        Me.GPI_0_BRW = New System.Windows.Forms.Button()
        Me.EN_GPI_1 = New System.Windows.Forms.CheckBox()
        Me.GPI_0_ICO = New System.Windows.Forms.PictureBox()
        Me.GPI_1_ICO = New System.Windows.Forms.PictureBox()
        Me.PAN_GPI.SuspendLayout()
        CType(Me.GPI_0_ICO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GPI_1_ICO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PAN_GPI
        '
        Me.PAN_GPI.Controls.Add(Me.GPI_1_TRIG)
        Me.PAN_GPI.Controls.Add(Me.GPI_0_TRIG)
        Me.PAN_GPI.Controls.Add(Me.GPI_1_MODE)
        Me.PAN_GPI.Controls.Add(Me.GPI_0_MODE)
        Me.PAN_GPI.Controls.Add(Me.GPI_0_ICO)
        Me.PAN_GPI.Controls.Add(Me.GPI_1_BRW)
        Me.PAN_GPI.Controls.Add(Me.EN_GPI_0)
        Me.PAN_GPI.Controls.Add(Me.GPI_0_BRW)
        Me.PAN_GPI.Controls.Add(Me.GPI_1_ICO)
        Me.PAN_GPI.Controls.Add(Me.EN_GPI_1)
        Me.PAN_GPI.Location = New System.Drawing.Point(3, 3)
        Me.PAN_GPI.Name = "PAN_GPI"
        Me.PAN_GPI.Size = New System.Drawing.Size(241, 173)
        Me.PAN_GPI.TabIndex = 16
        '
        'GPI_1_TRIG
        '
        Me.GPI_1_TRIG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GPI_1_TRIG.FormattingEnabled = True
        Me.GPI_1_TRIG.Items.AddRange(New Object() {SELROVIO_LIB.Funzioni.GetMess(224), SELROVIO_LIB.Funzioni.GetMess(225)})
        Me.GPI_1_TRIG.Location = New System.Drawing.Point(50, 137)
        Me.GPI_1_TRIG.Name = "GPI_1_TRIG"
        Me.GPI_1_TRIG.Size = New System.Drawing.Size(94, 21)
        Me.GPI_1_TRIG.TabIndex = 1
        '
        'GPI_0_TRIG
        '
        Me.GPI_0_TRIG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GPI_0_TRIG.FormattingEnabled = True
        Me.GPI_0_TRIG.Items.AddRange(New Object() {SELROVIO_LIB.Funzioni.GetMess(224), SELROVIO_LIB.Funzioni.GetMess(225)})
        Me.GPI_0_TRIG.Location = New System.Drawing.Point(50, 53)
        Me.GPI_0_TRIG.Name = "GPI_0_TRIG"
        Me.GPI_0_TRIG.Size = New System.Drawing.Size(94, 21)
        Me.GPI_0_TRIG.TabIndex = 1
        '
        'GPI_1_MODE
        '
        Me.GPI_1_MODE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GPI_1_MODE.FormattingEnabled = True
        Me.GPI_1_MODE.Items.AddRange(New Object() {SELROVIO_LIB.Funzioni.GetMess(216), SELROVIO_LIB.Funzioni.GetMess(217)})
        Me.GPI_1_MODE.Location = New System.Drawing.Point(50, 110)
        Me.GPI_1_MODE.Name = "GPI_1_MODE"
        Me.GPI_1_MODE.Size = New System.Drawing.Size(94, 21)
        Me.GPI_1_MODE.TabIndex = 0
        '
        'GPI_0_MODE
        '
        Me.GPI_0_MODE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GPI_0_MODE.Items.AddRange(New Object() {SELROVIO_LIB.Funzioni.GetMess(216), SELROVIO_LIB.Funzioni.GetMess(217)})
        Me.GPI_0_MODE.Location = New System.Drawing.Point(50, 26)
        Me.GPI_0_MODE.Name = "GPI_0_MODE"
        Me.GPI_0_MODE.Size = New System.Drawing.Size(94, 21)
        Me.GPI_0_MODE.TabIndex = 0
        '
        'GPI_1_BRW
        '
        Me.GPI_1_BRW.Enabled = False
        Me.GPI_1_BRW.Location = New System.Drawing.Point(165, 140)
        Me.GPI_1_BRW.Name = "GPI_1_BRW"
        Me.GPI_1_BRW.Size = New System.Drawing.Size(70, 23)
        Me.GPI_1_BRW.TabIndex = 14
        Me.GPI_1_BRW.Text = SELROVIO_LIB.Funzioni.GetMess(186)
        Me.GPI_1_BRW.UseVisualStyleBackColor = True
        '
        'EN_GPI_0
        '
        Me.EN_GPI_0.AutoSize = True
        Me.EN_GPI_0.Location = New System.Drawing.Point(50, 3)
        Me.EN_GPI_0.Name = "EN_GPI_0"
        Me.EN_GPI_0.Size = New System.Drawing.Size(105, 17)
        Me.EN_GPI_0.TabIndex = 1
        Me.EN_GPI_0.Text = SELROVIO_LIB.Funzioni.GetMess(148)
        Me.EN_GPI_0.UseVisualStyleBackColor = True
        '
        'GPI_0_BRW
        '
        Me.GPI_0_BRW.Enabled = False
        Me.GPI_0_BRW.Location = New System.Drawing.Point(165, 39)
        Me.GPI_0_BRW.Name = "GPI_0_BRW"
        Me.GPI_0_BRW.Size = New System.Drawing.Size(70, 23)
        Me.GPI_0_BRW.TabIndex = 13
        Me.GPI_0_BRW.Text = SELROVIO_LIB.Funzioni.GetMess(186)
        Me.GPI_0_BRW.UseVisualStyleBackColor = True
        '
        'EN_GPI_1
        '
        Me.EN_GPI_1.AutoSize = True
        Me.EN_GPI_1.Location = New System.Drawing.Point(46, 87)
        Me.EN_GPI_1.Name = "EN_GPI_1"
        Me.EN_GPI_1.Size = New System.Drawing.Size(105, 17)
        Me.EN_GPI_1.TabIndex = 4
        Me.EN_GPI_1.Text = SELROVIO_LIB.Funzioni.GetMess(149)
        Me.EN_GPI_1.UseVisualStyleBackColor = True
        '
        'GPI_0_ICO
        '
        Me.GPI_0_ICO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GPI_0_ICO.Image = My.Resources.Resources.GPI
        Me.GPI_0_ICO.Location = New System.Drawing.Point(3, 3)
        Me.GPI_0_ICO.Name = "GPI_0_ICO"
        Me.GPI_0_ICO.Size = New System.Drawing.Size(41, 75)
        Me.GPI_0_ICO.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GPI_0_ICO.TabIndex = 0
        Me.GPI_0_ICO.TabStop = False
        '
        'GPI_1_ICO
        '
        Me.GPI_1_ICO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GPI_1_ICO.Image = My.Resources.Resources.GPI
        Me.GPI_1_ICO.Location = New System.Drawing.Point(1, 87)
        Me.GPI_1_ICO.Name = "GPI_1_ICO"
        Me.GPI_1_ICO.Size = New System.Drawing.Size(41, 79)
        Me.GPI_1_ICO.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GPI_1_ICO.TabIndex = 3
        Me.GPI_1_ICO.TabStop = False
        '
        'GPI_CONFIG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PAN_GPI)
        Me.Name = "GPI_CONFIG"
        Me.Size = New System.Drawing.Size(247, 179)
        Me.PAN_GPI.ResumeLayout(False)
        Me.PAN_GPI.PerformLayout()
        CType(Me.GPI_0_ICO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GPI_1_ICO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PAN_GPI As System.Windows.Forms.Panel
    Friend WithEvents GPI_1_TRIG As System.Windows.Forms.ComboBox
    Friend WithEvents GPI_1_MODE As System.Windows.Forms.ComboBox
    Friend WithEvents GPI_0_ICO As System.Windows.Forms.PictureBox
    Friend WithEvents GPI_1_BRW As System.Windows.Forms.Button
    Friend WithEvents EN_GPI_0 As System.Windows.Forms.CheckBox
    Friend WithEvents GPI_0_BRW As System.Windows.Forms.Button
    Friend WithEvents GPI_0_TRIG As System.Windows.Forms.ComboBox
    Friend WithEvents GPI_0_MODE As System.Windows.Forms.ComboBox
    Friend WithEvents GPI_1_ICO As System.Windows.Forms.PictureBox
    Friend WithEvents EN_GPI_1 As System.Windows.Forms.CheckBox

End Class
