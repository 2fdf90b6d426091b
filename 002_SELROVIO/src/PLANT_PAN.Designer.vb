<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PLANT_PAN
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
        Me.PLANT_NAME = New System.Windows.Forms.Label()
        Me.mnuPlant = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PlantMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantSetAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetAsMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetAsSlave = New System.Windows.Forms.ToolStripMenuItem()
        Me.PLANT_LOOP_ID = New System.Windows.Forms.Label()
        Me.mnuPlant.SuspendLayout()
        Me.SuspendLayout()
        '
        'PLANT_NAME
        '
        Me.PLANT_NAME.AutoSize = True
        Me.PLANT_NAME.Font = New System.Drawing.Font("Bitstream Vera Sans Mono", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PLANT_NAME.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PLANT_NAME.Location = New System.Drawing.Point(15, 125)
        Me.PLANT_NAME.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PLANT_NAME.Name = "PLANT_NAME"
        Me.PLANT_NAME.Size = New System.Drawing.Size(96, 16)
        Me.PLANT_NAME.TabIndex = 11
        Me.PLANT_NAME.Text = "New project"
        '
        'mnuPlant
        '
        Me.mnuPlant.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuPlant.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlantMod, Me.PlantDel, Me.PlantSetAs})
        Me.mnuPlant.Name = "mnuSLOT"
        Me.mnuPlant.Size = New System.Drawing.Size(133, 76)
        '
        'PlantMod
        '
        Me.PlantMod.Name = "PlantMod"
        Me.PlantMod.Size = New System.Drawing.Size(132, 24)
        Me.PlantMod.Text = "Edit"
        '
        'PlantDel
        '
        Me.PlantDel.Name = "PlantDel"
        Me.PlantDel.Size = New System.Drawing.Size(132, 24)
        Me.PlantDel.Text = "Remove"
        '
        'PlantSetAs
        '
        Me.PlantSetAs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetAsMaster, Me.SetAsSlave})
        Me.PlantSetAs.Name = "PlantSetAs"
        Me.PlantSetAs.Size = New System.Drawing.Size(132, 24)
        Me.PlantSetAs.Text = "Set As"
        '
        'SetAsMaster
        '
        Me.SetAsMaster.Name = "SetAsMaster"
        Me.SetAsMaster.Size = New System.Drawing.Size(123, 24)
        Me.SetAsMaster.Text = "Master"
        '
        'SetAsSlave
        '
        Me.SetAsSlave.Name = "SetAsSlave"
        Me.SetAsSlave.Size = New System.Drawing.Size(123, 24)
        Me.SetAsSlave.Text = "Slave"
        '
        'PLANT_LOOP_ID
        '
        Me.PLANT_LOOP_ID.AutoSize = True
        Me.PLANT_LOOP_ID.Font = New System.Drawing.Font("News701 BT", 7.8!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PLANT_LOOP_ID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PLANT_LOOP_ID.Location = New System.Drawing.Point(15, 148)
        Me.PLANT_LOOP_ID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PLANT_LOOP_ID.Name = "PLANT_LOOP_ID"
        Me.PLANT_LOOP_ID.Size = New System.Drawing.Size(72, 17)
        Me.PLANT_LOOP_ID.TabIndex = 12
        Me.PLANT_LOOP_ID.Text = "Loop ID: "
        '
        'PLANT_PAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.BackgroundImage = Global.SELROVIO.My.Resources.Resources.PLANT_MASTER
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ContextMenuStrip = Me.mnuPlant
        Me.Controls.Add(Me.PLANT_LOOP_ID)
        Me.Controls.Add(Me.PLANT_NAME)
        Me.DoubleBuffered = True
        Me.Name = "PLANT_PAN"
        Me.Size = New System.Drawing.Size(121, 173)
        Me.mnuPlant.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PLANT_NAME As System.Windows.Forms.Label
    Friend WithEvents mnuPlant As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PlantMod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlantDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlantSetAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetAsMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetAsSlave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PLANT_LOOP_ID As System.Windows.Forms.Label

End Class
