<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EQ_VOL_CFG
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
        Me.EQ_LAB = New System.Windows.Forms.Label()
        Me.VOL_LAB = New System.Windows.Forms.Label()
        Me.NUM_VOL = New System.Windows.Forms.NumericUpDown()
        Me.BASS_LAB = New System.Windows.Forms.Label()
        Me.NUM_BASS = New System.Windows.Forms.NumericUpDown()
        Me.MID_LAB = New System.Windows.Forms.Label()
        Me.NUM_MID = New System.Windows.Forms.NumericUpDown()
        Me.TREB_LAB = New System.Windows.Forms.Label()
        Me.NUM_TREB = New System.Windows.Forms.NumericUpDown()
        CType(Me.NUM_VOL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUM_BASS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUM_MID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUM_TREB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EQ_LAB
        '
        Me.EQ_LAB.AutoSize = True
        Me.EQ_LAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EQ_LAB.Location = New System.Drawing.Point(8, 8)
        Me.EQ_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.EQ_LAB.Name = "EQ_LAB"
        Me.EQ_LAB.Size = New System.Drawing.Size(79, 17)
        Me.EQ_LAB.TabIndex = 0
        Me.EQ_LAB.Text = "Equalizer"
        '
        'VOL_LAB
        '
        Me.VOL_LAB.Location = New System.Drawing.Point(8, 42)
        Me.VOL_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.VOL_LAB.Name = "VOL_LAB"
        Me.VOL_LAB.Size = New System.Drawing.Size(120, 20)
        Me.VOL_LAB.TabIndex = 1
        Me.VOL_LAB.Text = "Volume"
        Me.VOL_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NUM_VOL
        '
        Me.NUM_VOL.Location = New System.Drawing.Point(136, 40)
        Me.NUM_VOL.Margin = New System.Windows.Forms.Padding(4)
        Me.NUM_VOL.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.NUM_VOL.Minimum = New Decimal(New Integer() {128, 0, 0, -2147483648})
        Me.NUM_VOL.Name = "NUM_VOL"
        Me.NUM_VOL.Size = New System.Drawing.Size(80, 22)
        Me.NUM_VOL.TabIndex = 2
        '
        'BASS_LAB
        '
        Me.BASS_LAB.Location = New System.Drawing.Point(8, 80)
        Me.BASS_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.BASS_LAB.Name = "BASS_LAB"
        Me.BASS_LAB.Size = New System.Drawing.Size(120, 20)
        Me.BASS_LAB.TabIndex = 3
        Me.BASS_LAB.Text = "Bass"
        Me.BASS_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NUM_BASS
        '
        Me.NUM_BASS.Location = New System.Drawing.Point(136, 78)
        Me.NUM_BASS.Margin = New System.Windows.Forms.Padding(4)
        Me.NUM_BASS.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.NUM_BASS.Minimum = New Decimal(New Integer() {128, 0, 0, -2147483648})
        Me.NUM_BASS.Name = "NUM_BASS"
        Me.NUM_BASS.Size = New System.Drawing.Size(80, 22)
        Me.NUM_BASS.TabIndex = 4
        '
        'MID_LAB
        '
        Me.MID_LAB.Location = New System.Drawing.Point(8, 118)
        Me.MID_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MID_LAB.Name = "MID_LAB"
        Me.MID_LAB.Size = New System.Drawing.Size(120, 20)
        Me.MID_LAB.TabIndex = 5
        Me.MID_LAB.Text = "Mid"
        Me.MID_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NUM_MID
        '
        Me.NUM_MID.Location = New System.Drawing.Point(136, 116)
        Me.NUM_MID.Margin = New System.Windows.Forms.Padding(4)
        Me.NUM_MID.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.NUM_MID.Minimum = New Decimal(New Integer() {128, 0, 0, -2147483648})
        Me.NUM_MID.Name = "NUM_MID"
        Me.NUM_MID.Size = New System.Drawing.Size(80, 22)
        Me.NUM_MID.TabIndex = 6
        '
        'TREB_LAB
        '
        Me.TREB_LAB.Location = New System.Drawing.Point(8, 156)
        Me.TREB_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TREB_LAB.Name = "TREB_LAB"
        Me.TREB_LAB.Size = New System.Drawing.Size(120, 20)
        Me.TREB_LAB.TabIndex = 7
        Me.TREB_LAB.Text = "Treble"
        Me.TREB_LAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NUM_TREB
        '
        Me.NUM_TREB.Location = New System.Drawing.Point(136, 154)
        Me.NUM_TREB.Margin = New System.Windows.Forms.Padding(4)
        Me.NUM_TREB.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.NUM_TREB.Minimum = New Decimal(New Integer() {128, 0, 0, -2147483648})
        Me.NUM_TREB.Name = "NUM_TREB"
        Me.NUM_TREB.Size = New System.Drawing.Size(80, 22)
        Me.NUM_TREB.TabIndex = 8
        '
        'EQ_VOL_CFG
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.NUM_TREB)
        Me.Controls.Add(Me.TREB_LAB)
        Me.Controls.Add(Me.NUM_MID)
        Me.Controls.Add(Me.MID_LAB)
        Me.Controls.Add(Me.NUM_BASS)
        Me.Controls.Add(Me.BASS_LAB)
        Me.Controls.Add(Me.NUM_VOL)
        Me.Controls.Add(Me.VOL_LAB)
        Me.Controls.Add(Me.EQ_LAB)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "EQ_VOL_CFG"
        Me.Size = New System.Drawing.Size(283, 198)
        CType(Me.NUM_VOL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUM_BASS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUM_MID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUM_TREB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EQ_LAB As System.Windows.Forms.Label
    Friend WithEvents VOL_LAB As System.Windows.Forms.Label
    Friend WithEvents NUM_VOL As System.Windows.Forms.NumericUpDown
    Friend WithEvents BASS_LAB As System.Windows.Forms.Label
    Friend WithEvents NUM_BASS As System.Windows.Forms.NumericUpDown
    Friend WithEvents MID_LAB As System.Windows.Forms.Label
    Friend WithEvents NUM_MID As System.Windows.Forms.NumericUpDown
    Friend WithEvents TREB_LAB As System.Windows.Forms.Label
    Friend WithEvents NUM_TREB As System.Windows.Forms.NumericUpDown

End Class
