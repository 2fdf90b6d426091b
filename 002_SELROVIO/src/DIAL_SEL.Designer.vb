<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DIAL_SEL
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DEL_BUT = New System.Windows.Forms.Button()
        Me.EDIT_BUT = New System.Windows.Forms.Button()
        Me.SEL_LST = New System.Windows.Forms.ListBox()
        Me.DIAL_DATA_OK = New System.Windows.Forms.Button()
        Me.SEL_DATA = New System.Windows.Forms.GroupBox()
        Me.DEST_TEXT = New System.Windows.Forms.TextBox()
        Me.SEL_ID = New System.Windows.Forms.TextBox()
        Me.SEL_NUM_LAB = New System.Windows.Forms.Label()
        Me.GRP_MEMB_LAB = New System.Windows.Forms.Label()
        Me.NEW_BUT = New System.Windows.Forms.Button()
        Me.PCTB1 = New System.Windows.Forms.PictureBox()
        Me.SEL_DATA.SuspendLayout()
        CType(Me.PCTB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DEL_BUT
        '
        Me.DEL_BUT.Location = New System.Drawing.Point(218, 121)
        Me.DEL_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.DEL_BUT.Name = "DEL_BUT"
        Me.DEL_BUT.Size = New System.Drawing.Size(100, 28)
        Me.DEL_BUT.TabIndex = 14
        Me.DEL_BUT.UseVisualStyleBackColor = True
        '
        'EDIT_BUT
        '
        Me.EDIT_BUT.Location = New System.Drawing.Point(218, 86)
        Me.EDIT_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.EDIT_BUT.Name = "EDIT_BUT"
        Me.EDIT_BUT.Size = New System.Drawing.Size(100, 28)
        Me.EDIT_BUT.TabIndex = 13
        Me.EDIT_BUT.UseVisualStyleBackColor = True
        '
        'SEL_LST
        '
        Me.SEL_LST.FormattingEnabled = True
        Me.SEL_LST.ItemHeight = 16
        Me.SEL_LST.Location = New System.Drawing.Point(18, 12)
        Me.SEL_LST.Margin = New System.Windows.Forms.Padding(4)
        Me.SEL_LST.Name = "SEL_LST"
        Me.SEL_LST.Size = New System.Drawing.Size(191, 276)
        Me.SEL_LST.TabIndex = 8
        '
        'DIAL_DATA_OK
        '
        Me.DIAL_DATA_OK.Location = New System.Drawing.Point(274, 296)
        Me.DIAL_DATA_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.DIAL_DATA_OK.Name = "DIAL_DATA_OK"
        Me.DIAL_DATA_OK.Size = New System.Drawing.Size(100, 28)
        Me.DIAL_DATA_OK.TabIndex = 10
        Me.DIAL_DATA_OK.Text = "Ok"
        Me.DIAL_DATA_OK.UseVisualStyleBackColor = True
        '
        'SEL_DATA
        '
        Me.SEL_DATA.Controls.Add(Me.DEST_TEXT)
        Me.SEL_DATA.Controls.Add(Me.SEL_ID)
        Me.SEL_DATA.Controls.Add(Me.SEL_NUM_LAB)
        Me.SEL_DATA.Controls.Add(Me.GRP_MEMB_LAB)
        Me.SEL_DATA.Enabled = False
        Me.SEL_DATA.Location = New System.Drawing.Point(218, 157)
        Me.SEL_DATA.Margin = New System.Windows.Forms.Padding(4)
        Me.SEL_DATA.Name = "SEL_DATA"
        Me.SEL_DATA.Padding = New System.Windows.Forms.Padding(4)
        Me.SEL_DATA.Size = New System.Drawing.Size(361, 132)
        Me.SEL_DATA.TabIndex = 11
        Me.SEL_DATA.TabStop = False
        '
        'DEST_TEXT
        '
        Me.DEST_TEXT.Location = New System.Drawing.Point(116, 75)
        Me.DEST_TEXT.Margin = New System.Windows.Forms.Padding(4)
        Me.DEST_TEXT.Name = "DEST_TEXT"
        Me.DEST_TEXT.Size = New System.Drawing.Size(235, 22)
        Me.DEST_TEXT.TabIndex = 10
        '
        'SEL_ID
        '
        Me.SEL_ID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.SEL_ID.Enabled = False
        Me.SEL_ID.Location = New System.Drawing.Point(80, 27)
        Me.SEL_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.SEL_ID.MaxLength = 3
        Me.SEL_ID.Name = "SEL_ID"
        Me.SEL_ID.Size = New System.Drawing.Size(111, 22)
        Me.SEL_ID.TabIndex = 9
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
        'NEW_BUT
        '
        Me.NEW_BUT.Location = New System.Drawing.Point(218, 17)
        Me.NEW_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.NEW_BUT.Name = "NEW_BUT"
        Me.NEW_BUT.Size = New System.Drawing.Size(100, 28)
        Me.NEW_BUT.TabIndex = 9
        Me.NEW_BUT.UseVisualStyleBackColor = True
        '
        'PCTB1
        '
        Me.PCTB1.Image = Global.SELROVIO.My.Resources.Resources.btnDialer
        Me.PCTB1.Location = New System.Drawing.Point(375, 11)
        Me.PCTB1.Margin = New System.Windows.Forms.Padding(4)
        Me.PCTB1.Name = "PCTB1"
        Me.PCTB1.Size = New System.Drawing.Size(204, 150)
        Me.PCTB1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PCTB1.TabIndex = 12
        Me.PCTB1.TabStop = False
        '
        'DIAL_SEL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 334)
        Me.Controls.Add(Me.DEL_BUT)
        Me.Controls.Add(Me.EDIT_BUT)
        Me.Controls.Add(Me.SEL_LST)
        Me.Controls.Add(Me.PCTB1)
        Me.Controls.Add(Me.DIAL_DATA_OK)
        Me.Controls.Add(Me.SEL_DATA)
        Me.Controls.Add(Me.NEW_BUT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "DIAL_SEL"
        Me.SEL_DATA.ResumeLayout(False)
        Me.SEL_DATA.PerformLayout()
        CType(Me.PCTB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DEL_BUT As System.Windows.Forms.Button
    Friend WithEvents EDIT_BUT As System.Windows.Forms.Button
    Friend WithEvents SEL_LST As System.Windows.Forms.ListBox
    Friend WithEvents PCTB1 As System.Windows.Forms.PictureBox
    Friend WithEvents DIAL_DATA_OK As System.Windows.Forms.Button
    Friend WithEvents SEL_DATA As System.Windows.Forms.GroupBox
    Friend WithEvents DEST_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents SEL_ID As System.Windows.Forms.TextBox
    Friend WithEvents SEL_NUM_LAB As System.Windows.Forms.Label
    Friend WithEvents GRP_MEMB_LAB As System.Windows.Forms.Label
    Friend WithEvents NEW_BUT As System.Windows.Forms.Button
End Class
