<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GRP_CFG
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
        Me.CANC_BUT = New System.Windows.Forms.Button()
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.GRP_DATA = New System.Windows.Forms.GroupBox()
        Me.PCTB1 = New System.Windows.Forms.PictureBox()
        Me.zoneTREE = New System.Windows.Forms.TreeView()
        Me.GRP_ID = New System.Windows.Forms.TextBox()
        Me.GRP_ID_LAB = New System.Windows.Forms.Label()
        Me.GRP_MEMB_LAB = New System.Windows.Forms.Label()
        Me.GRP_NAME = New System.Windows.Forms.TextBox()
        Me.GRP_NAME_LAB = New System.Windows.Forms.Label()
        Me.GRP_DATA.SuspendLayout()
        CType(Me.PCTB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CANC_BUT
        '
        Me.CANC_BUT.Location = New System.Drawing.Point(236, 541)
        Me.CANC_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.CANC_BUT.Name = "CANC_BUT"
        Me.CANC_BUT.Size = New System.Drawing.Size(100, 28)
        Me.CANC_BUT.TabIndex = 8
        Me.CANC_BUT.UseVisualStyleBackColor = True
        '
        'OK_BUT
        '
        Me.OK_BUT.Location = New System.Drawing.Point(128, 541)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.OK_BUT.TabIndex = 7
        Me.OK_BUT.Text = "OK"
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'GRP_DATA
        '
        Me.GRP_DATA.Controls.Add(Me.PCTB1)
        Me.GRP_DATA.Controls.Add(Me.zoneTREE)
        Me.GRP_DATA.Controls.Add(Me.GRP_ID)
        Me.GRP_DATA.Controls.Add(Me.GRP_ID_LAB)
        Me.GRP_DATA.Controls.Add(Me.GRP_MEMB_LAB)
        Me.GRP_DATA.Controls.Add(Me.GRP_NAME)
        Me.GRP_DATA.Controls.Add(Me.GRP_NAME_LAB)
        Me.GRP_DATA.Location = New System.Drawing.Point(15, 13)
        Me.GRP_DATA.Margin = New System.Windows.Forms.Padding(4)
        Me.GRP_DATA.Name = "GRP_DATA"
        Me.GRP_DATA.Padding = New System.Windows.Forms.Padding(4)
        Me.GRP_DATA.Size = New System.Drawing.Size(461, 522)
        Me.GRP_DATA.TabIndex = 6
        Me.GRP_DATA.TabStop = False
        '
        'PCTB1
        '
        Me.PCTB1.Image = Global.SELROVIO.My.Resources.Resources.btnGRP
        Me.PCTB1.Location = New System.Drawing.Point(368, 23)
        Me.PCTB1.Margin = New System.Windows.Forms.Padding(4)
        Me.PCTB1.Name = "PCTB1"
        Me.PCTB1.Size = New System.Drawing.Size(64, 64)
        Me.PCTB1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PCTB1.TabIndex = 5
        Me.PCTB1.TabStop = False
        '
        'zoneTREE
        '
        Me.zoneTREE.CheckBoxes = True
        Me.zoneTREE.Location = New System.Drawing.Point(75, 123)
        Me.zoneTREE.Margin = New System.Windows.Forms.Padding(4)
        Me.zoneTREE.Name = "zoneTREE"
        Me.zoneTREE.Size = New System.Drawing.Size(247, 383)
        Me.zoneTREE.TabIndex = 11
        '
        'GRP_ID
        '
        Me.GRP_ID.Enabled = False
        Me.GRP_ID.Location = New System.Drawing.Point(72, 23)
        Me.GRP_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.GRP_ID.Name = "GRP_ID"
        Me.GRP_ID.Size = New System.Drawing.Size(111, 22)
        Me.GRP_ID.TabIndex = 9
        '
        'GRP_ID_LAB
        '
        Me.GRP_ID_LAB.AutoSize = True
        Me.GRP_ID_LAB.BackColor = System.Drawing.SystemColors.Control
        Me.GRP_ID_LAB.Location = New System.Drawing.Point(8, 27)
        Me.GRP_ID_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GRP_ID_LAB.Name = "GRP_ID_LAB"
        Me.GRP_ID_LAB.Size = New System.Drawing.Size(21, 17)
        Me.GRP_ID_LAB.TabIndex = 8
        Me.GRP_ID_LAB.Text = "ID"
        '
        'GRP_MEMB_LAB
        '
        Me.GRP_MEMB_LAB.AutoSize = True
        Me.GRP_MEMB_LAB.Location = New System.Drawing.Point(176, 103)
        Me.GRP_MEMB_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GRP_MEMB_LAB.Name = "GRP_MEMB_LAB"
        Me.GRP_MEMB_LAB.Size = New System.Drawing.Size(12, 17)
        Me.GRP_MEMB_LAB.TabIndex = 6
        Me.GRP_MEMB_LAB.Text = ":"
        '
        'GRP_NAME
        '
        Me.GRP_NAME.Location = New System.Drawing.Point(72, 55)
        Me.GRP_NAME.Margin = New System.Windows.Forms.Padding(4)
        Me.GRP_NAME.Name = "GRP_NAME"
        Me.GRP_NAME.Size = New System.Drawing.Size(249, 22)
        Me.GRP_NAME.TabIndex = 4
        '
        'GRP_NAME_LAB
        '
        Me.GRP_NAME_LAB.AutoSize = True
        Me.GRP_NAME_LAB.Location = New System.Drawing.Point(8, 59)
        Me.GRP_NAME_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GRP_NAME_LAB.Name = "GRP_NAME_LAB"
        Me.GRP_NAME_LAB.Size = New System.Drawing.Size(12, 17)
        Me.GRP_NAME_LAB.TabIndex = 3
        Me.GRP_NAME_LAB.Text = ":"
        '
        'GRP_CFG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 582)
        Me.Controls.Add(Me.CANC_BUT)
        Me.Controls.Add(Me.OK_BUT)
        Me.Controls.Add(Me.GRP_DATA)
        Me.Name = "GRP_CFG"
        Me.GRP_DATA.ResumeLayout(False)
        Me.GRP_DATA.PerformLayout()
        CType(Me.PCTB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CANC_BUT As System.Windows.Forms.Button
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
    Friend WithEvents GRP_DATA As System.Windows.Forms.GroupBox
    Friend WithEvents PCTB1 As System.Windows.Forms.PictureBox
    Friend WithEvents zoneTREE As System.Windows.Forms.TreeView
    Friend WithEvents GRP_ID As System.Windows.Forms.TextBox
    Friend WithEvents GRP_ID_LAB As System.Windows.Forms.Label
    Friend WithEvents GRP_MEMB_LAB As System.Windows.Forms.Label
    Friend WithEvents GRP_NAME As System.Windows.Forms.TextBox
    Friend WithEvents GRP_NAME_LAB As System.Windows.Forms.Label
End Class
