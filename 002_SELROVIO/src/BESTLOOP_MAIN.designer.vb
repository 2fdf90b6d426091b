<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BESTLOOP_MAIN
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BESTLOOP_MAIN))
        Me.BarraMenu = New System.Windows.Forms.MenuStrip()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.VIEW_ICON = New System.Windows.Forms.ToolStripMenuItem()
        Me.VIEW_LIST = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolBarMain = New System.Windows.Forms.ToolStrip()
        Me.tbtnAdd = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tmnuPLANT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbtnTool = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbtnGRP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbtnComp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbtnUsb = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbtnUsbProgram = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbtnSave = New System.Windows.Forms.ToolStripButton()
        Me.areaLST = New System.Windows.Forms.Panel()
        Me.OBJ_CFG = New System.Windows.Forms.Panel()
        Me.LIST_TREE = New System.Windows.Forms.TreeView()
        Me.areaBAM = New System.Windows.Forms.Panel()
        Me.BarraMenu.SuspendLayout()
        Me.toolBarMain.SuspendLayout()
        Me.areaLST.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarraMenu
        '
        Me.BarraMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.BarraMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView})
        Me.BarraMenu.Location = New System.Drawing.Point(0, 0)
        Me.BarraMenu.Name = "BarraMenu"
        Me.BarraMenu.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.BarraMenu.Size = New System.Drawing.Size(1102, 28)
        Me.BarraMenu.TabIndex = 17
        Me.BarraMenu.Text = "MenuStrip1"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VIEW_ICON, Me.VIEW_LIST})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "View"
        '
        'VIEW_ICON
        '
        Me.VIEW_ICON.Checked = True
        Me.VIEW_ICON.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VIEW_ICON.Name = "VIEW_ICON"
        Me.VIEW_ICON.Size = New System.Drawing.Size(124, 24)
        Me.VIEW_ICON.Text = "Icons"
        '
        'VIEW_LIST
        '
        Me.VIEW_LIST.Name = "VIEW_LIST"
        Me.VIEW_LIST.Size = New System.Drawing.Size(124, 24)
        Me.VIEW_LIST.Text = "Details"
        '
        'toolBarMain
        '
        Me.toolBarMain.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.toolBarMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnAdd, Me.tbtnTool, Me.tbtnUsb, Me.tbtnSave})
        Me.toolBarMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.toolBarMain.Location = New System.Drawing.Point(0, 28)
        Me.toolBarMain.Name = "toolBarMain"
        Me.toolBarMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.toolBarMain.Size = New System.Drawing.Size(1102, 55)
        Me.toolBarMain.TabIndex = 18
        Me.toolBarMain.Text = "ToolStrip1"
        '
        'tbtnAdd
        '
        Me.tbtnAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmnuPLANT})
        Me.tbtnAdd.Image = CType(resources.GetObject("tbtnAdd.Image"), System.Drawing.Image)
        Me.tbtnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAdd.Name = "tbtnAdd"
        Me.tbtnAdd.Size = New System.Drawing.Size(61, 52)
        Me.tbtnAdd.Text = "Add"
        Me.tbtnAdd.ToolTipText = "Add"
        '
        'tmnuPLANT
        '
        Me.tmnuPLANT.Image = My.Resources.Resources.PLANT_MASTER
        Me.tmnuPLANT.Name = "tmnuPLANT"
        Me.tmnuPLANT.Size = New System.Drawing.Size(122, 24)
        Me.tmnuPLANT.Text = "PLANT"
        '
        'tbtnTool
        '
        Me.tbtnTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnGRP, Me.tbtnComp})
        Me.tbtnTool.Image = My.Resources.Resources.btnTool
        Me.tbtnTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnTool.Name = "tbtnTool"
        Me.tbtnTool.Size = New System.Drawing.Size(61, 52)
        Me.tbtnTool.Text = "ToolStripDropDownButton1"
        '
        'tbtnGRP
        '
        Me.tbtnGRP.Image = My.Resources.Resources.btnGRP
        Me.tbtnGRP.Name = "tbtnGRP"
        Me.tbtnGRP.Size = New System.Drawing.Size(184, 54)
        Me.tbtnGRP.Text = "Gruppi"
        '
        'tbtnComp
        '
        Me.tbtnComp.Image = My.Resources.Resources.btnComp
        Me.tbtnComp.Name = "tbtnComp"
        Me.tbtnComp.Size = New System.Drawing.Size(184, 54)
        Me.tbtnComp.Text = "Compila"
        '
        'tbtnUsb
        '
        Me.tbtnUsb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnUsb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnUsbProgram})
        Me.tbtnUsb.Enabled = False
        Me.tbtnUsb.Image = My.Resources.Resources.btnUsb
        Me.tbtnUsb.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnUsb.Name = "tbtnUsb"
        Me.tbtnUsb.Size = New System.Drawing.Size(61, 52)
        Me.tbtnUsb.Text = "ToolStripDropDownButton1"
        '
        'tbtnUsbProgram
        '
        Me.tbtnUsbProgram.Image = My.Resources.Resources.btnUsbProgr
        Me.tbtnUsbProgram.Name = "tbtnUsbProgram"
        Me.tbtnUsbProgram.Size = New System.Drawing.Size(247, 54)
        Me.tbtnUsbProgram.Text = "Programma Impianti"
        '
        'tbtnSave
        '
        Me.tbtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnSave.Image = CType(resources.GetObject("tbtnSave.Image"), System.Drawing.Image)
        Me.tbtnSave.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbtnSave.Name = "tbtnSave"
        Me.tbtnSave.Size = New System.Drawing.Size(52, 52)
        Me.tbtnSave.Text = "Save"
        Me.tbtnSave.ToolTipText = "Save plant"
        '
        'areaLST
        '
        Me.areaLST.Controls.Add(Me.OBJ_CFG)
        Me.areaLST.Controls.Add(Me.LIST_TREE)
        Me.areaLST.Location = New System.Drawing.Point(41, 100)
        Me.areaLST.Margin = New System.Windows.Forms.Padding(4)
        Me.areaLST.Name = "areaLST"
        Me.areaLST.Size = New System.Drawing.Size(557, 380)
        Me.areaLST.TabIndex = 19
        Me.areaLST.Visible = False
        '
        'OBJ_CFG
        '
        Me.OBJ_CFG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OBJ_CFG.AutoScroll = True
        Me.OBJ_CFG.Location = New System.Drawing.Point(312, 4)
        Me.OBJ_CFG.Margin = New System.Windows.Forms.Padding(4)
        Me.OBJ_CFG.Name = "OBJ_CFG"
        Me.OBJ_CFG.Size = New System.Drawing.Size(241, 373)
        Me.OBJ_CFG.TabIndex = 1
        '
        'LIST_TREE
        '
        Me.LIST_TREE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LIST_TREE.Location = New System.Drawing.Point(4, 4)
        Me.LIST_TREE.Margin = New System.Windows.Forms.Padding(4)
        Me.LIST_TREE.Name = "LIST_TREE"
        Me.LIST_TREE.Size = New System.Drawing.Size(299, 372)
        Me.LIST_TREE.TabIndex = 0
        '
        'areaBAM
        '
        Me.areaBAM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.areaBAM.BackColor = System.Drawing.Color.Cornsilk
        Me.areaBAM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.areaBAM.Location = New System.Drawing.Point(671, 100)
        Me.areaBAM.Margin = New System.Windows.Forms.Padding(4)
        Me.areaBAM.Name = "areaBAM"
        Me.areaBAM.Size = New System.Drawing.Size(371, 379)
        Me.areaBAM.TabIndex = 16
        Me.areaBAM.Visible = False
        '
        'BESTLOOP_MAIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1102, 522)
        Me.Controls.Add(Me.areaLST)
        Me.Controls.Add(Me.areaBAM)
        Me.Controls.Add(Me.toolBarMain)
        Me.Controls.Add(Me.BarraMenu)
        Me.Name = "BESTLOOP_MAIN"
        Me.Text = "BESTLOOP_MAIN"
        Me.BarraMenu.ResumeLayout(False)
        Me.BarraMenu.PerformLayout()
        Me.toolBarMain.ResumeLayout(False)
        Me.toolBarMain.PerformLayout()
        Me.areaLST.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarraMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VIEW_ICON As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VIEW_LIST As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolBarMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAdd As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tmnuPLANT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents areaLST As System.Windows.Forms.Panel
    Friend WithEvents OBJ_CFG As System.Windows.Forms.Panel
    Friend WithEvents LIST_TREE As System.Windows.Forms.TreeView
    Friend WithEvents tbtnTool As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbtnUsb As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbtnGRP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbtnComp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbtnUsbProgram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents areaBAM As System.Windows.Forms.Panel
End Class
