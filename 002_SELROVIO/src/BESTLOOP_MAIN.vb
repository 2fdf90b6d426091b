' The main project window. The constructor localises the toolbar text and ties USB status changes
' to the online button. It then hands ObjManager its save button, panel area, config control and
' tree, opens the project held by ProjMan, and saves it straight away. ProjMan holds the project
' data, and ObjManager shows it either as one panel per plant in areaBAM or as a tree in areaLST.
' Opening, compiling and programming all call save_project, which writes the project and its
' master, loop zone and dab files and then disables Save.
#Region "IMPORT"
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.info
Imports SELROVIO_LIB.plant
#End Region

Public Class BESTLOOP_MAIN
    ''' <summary>
    ''' Timeout given to UsbManager.init. program() re-inits and reconnects the USB link only when
    ''' this is not 1000, then sets it back to 1000.
    ''' </summary>
    Private timeout_usb As Integer
#Region "FORM"
    Public Sub New(ByVal myTempInfoProj As FileInfo)
        MyBase.New()

        Me.InitializeComponent()

        Me.Focus()
        Call ObjManager.set_main_form(Me)
        Call ObjManager.set_main_caption(ProjMan.get_project_info().projname)

        Me.WindowState = FormWindowState.Maximized

        Me.tbtnSave.Text = GetMess(312)
        Me.tbtnSave.ToolTipText = GetMess(312)
        Me.tbtnAdd.Text = GetMess(23)
        Me.tbtnAdd.ToolTipText = GetMess(23)
        Me.tmnuPLANT.Text = GetMess(384)
        Me.tbtnGRP.Text = GetMess(27)
        Me.tbtnGRP.ToolTipText = GetMess(27)
        Me.tbtnComp.Text = GetMess(405)
        Me.tbtnUsb.Text = GetMess(41)
        Me.tbtnUsbProgram.Text = GetMess(313)
        Me.mnuView.Text = GetMess(19)
        Me.mnuView.ToolTipText = GetMess(19)
        Me.VIEW_ICON.Text = GetMess(20)
        Me.VIEW_ICON.ToolTipText = GetMess(20)
        Me.VIEW_LIST.Text = GetMess(21)
        Me.VIEW_LIST.ToolTipText = GetMess(21)

        Call ObjManager.set_online_button(tbtnUsb)
        ' The handler is attached before init and connect, so a status change raised by either
        ' already updates the online button.
        AddHandler UsbManager.updateStatus, AddressOf ObjManager.update_usb_button
        UsbManager.init("4660", "5889", 1000)
        Me.timeout_usb = 1000
        Call ObjManager.set_save_button(tbtnSave)

        ' These are registered before open_project, which has ObjManager create the plant panels.
        Call ObjManager.set_area_panel(areaBAM)
        Call ObjManager.set_obj_ctl(OBJ_CFG)
        Call ObjManager.set_list_tree(LIST_TREE)
        Call open_project(myTempInfoProj)
        Call show_icon(My.Settings.smallIcons)
        Call ObjManager.update_save_button()

        ' Connection is tried only after the project is loaded and the view is built.
        Call UsbManager.connect()
        Call save_project()

        ' Wired here rather than through Handles, so add_new_plant runs on each click of the Plant
        ' menu item.
        AddHandler tmnuPLANT.Click, AddressOf add_new_plant
    End Sub
    Private Sub BESTLOOP_MAIN_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves on close when the project file is missing or holds unsaved edits (Save enabled).
        If Not Funzioni.projectFILE.Exists OrElse Me.tbtnSave.Enabled Then
            Call save_project()
        End If

        Call ObjManager.close_best_main(Me)
    End Sub
#End Region

#Region "PROJECT OPERATION"
    Public Sub save_project() Handles tbtnSave.Click
        ' DirectoryInfo.Create does nothing if the folder already exists, so this only makes sure
        ' the folder is there before the files are written.
        projectDIR.Create()

        ' Runs before the ProjMan writes, so what it records is part of this save.
        Call ObjManager.save_current_positions()

        ' project
        Call ProjMan.save_project(projectFILE.FullName)

        ' impostazioni master
        Call ProjMan.save_master_settings()

        ' loop info zone
        Call ProjMan.save_loop_info_zone()

        ' dab master
        Call ProjMan.save_dab_master()

        ' Save stays disabled until ObjManager.update_save_button runs after a later change.
        ' FormClosing reads this Enabled state to decide whether to save.
        Call ObjManager.disable_save_button()
    End Sub
    Public Sub open_project(ByVal mytempinfo As FileInfo)

        Me.areaBAM.Enabled = True

        ' main frame
        Dim myinfo As tINFO
        myinfo = New tINFO()
        ' Fills the passed tINFO, whereas the constructor uses the overload that returns one.
        Call ProjMan.get_project_info(myinfo)

        Call ObjManager.set_main_caption(myinfo.projname)

        ' plants
        Dim iPlant As Integer
        With ProjMan
            ' With 3 plants the loop runs for 0, 1 and 2; with none it does not run at all.
            For iPlant = 0 To .get_plant_count() - 1
                ' Passes False to create_plant_pan, while add_new_plant passes True for a plant
                ' just added.
                Dim myPLANT As tPLANT = ProjMan.get_plant(iPlant)

                ' create icon, control, save positions and control
                Call ObjManager.create_plant_pan(myPLANT, False)

            Next
        End With

        ' salva posizioni
        Call ObjManager.save_current_positions()
        ' Ending with a save means the project file exists and Save is disabled right after
        ' loading.
        Call save_project()
    End Sub
    ''' <summary>
    ''' Add > Plant: the chosen project file of the plant setup tool joins the project as a slave
    ''' plant named after the file. Cancelling adds nothing.
    ''' </summary>
    Private Sub add_new_plant(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim OpDig As OpenFileDialog
        OpDig = New OpenFileDialog
        OpDig.DefaultExt = ".bpa"
        OpDig.Filter = "BlueprintProject|*.bpa"
        OpDig.CheckPathExists = True
        ' Path.Combine with a single argument returns that string unchanged, so the folder is
        ' simply the documents path plus the fixed subfolder.
        OpDig.InitialDirectory = IO.Path.Combine(SELROVIO_LIB.header.DOC_PATH_BEST & "\EV1000\Projects")
        If OpDig.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim plantFILE As String = OpDig.FileName
        ' The new plant takes the id after the highest one in use.
        Dim newID As Integer = 1
        For Each p As tPLANT In ProjMan.get_plant_list()
            ' For ids 1, 4 and 2 this steps 1 to 2, then to 5, and leaves 5 for id 2, so newID is
            ' 5. With no plants it stays 1.
            If p.plant_id >= newID Then newID = p.plant_id + 1
        Next
        Dim newPLANT As New tPLANT(Path.GetFileNameWithoutExtension(plantFILE), plantFILE, newID, False)
        With ProjMan
            ' Every loader and every fill call reads the same chosen file into newPLANT before the
            ' plant is added.
            .load_plant_slu(plantFILE, newPLANT)
            .load_plant_ecu(plantFILE, newPLANT)
            .load_plant_kbds(plantFILE, newPLANT)
            .load_plant_zones(plantFILE, newPLANT)
            .load_plant_dabs(plantFILE, newPLANT)
            .load_plant_sd(plantFILE, newPLANT)
            .load_plant_loop_id(plantFILE, newPLANT)
        End With
        newPLANT.fillPE(plantFILE)
        newPLANT.fillADDR(plantFILE)
        newPLANT.fillSRC(plantFILE)
        newPLANT.fillDAB(plantFILE)
        newPLANT.fillSLU(plantFILE)

        ' The plant must be in ProjMan before its panel is made, which stacks it under the last one.
        ProjMan.add_plant(newPLANT)
        Call ObjManager.create_plant_pan(newPLANT, True)
        ' The plant is not written here; it reaches disk at the next save_project.
        Call ObjManager.update_save_button()
    End Sub
    Public Sub show_icon(ByVal small As Boolean)
        ' area pannello
        Me.areaBAM.Visible = True
        Me.areaBAM.Dock = DockStyle.Fill
        ' AutoScroll with both scrollbars shown lets panels placed beyond the visible area be
        ' reached.
        Me.areaBAM.AutoScroll = True
        Me.areaBAM.HorizontalScroll.Visible = True
        Me.areaBAM.VerticalScroll.Visible = True

        ' The old panels are disposed first, which keeps the icons from piling up when the view is
        ' switched again; then one panel per plant is created.
        Call ObjManager.update_plant_pans()

        ' Taken after the panels are rebuilt, so the recorded positions match the new panels.
        Call ObjManager.save_current_positions()
    End Sub
#End Region

#Region "MAIN FORM"
    Private Sub show_groups(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnGRP.Click
        Dim myGRP As New GRP_SEL
        Dim res As DialogResult = myGRP.ShowDialog
        If res = Windows.Forms.DialogResult.OK Then

        End If
        ' Forms shown with ShowDialog are not disposed when closed, so it is done here.
        myGRP.Dispose()
    End Sub
    Private Sub choose_best(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myINFO_CONFIG As New INFO_CONFIG(ProjMan.get_project_info(), False, False)
        Dim res As DialogResult = myINFO_CONFIG.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            ' The project info is replaced only on OK, and Save is re-enabled so that the change
            ' gets written later.
            ProjMan.set_project_info(myINFO_CONFIG.getINFO)
            ObjManager.update_save_button()
        End If
    End Sub

    Private Sub VIEW_ICON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VIEW_ICON.Click
        Me.VIEW_ICON.Checked = True
        Me.VIEW_LIST.Checked = False
        Call show_icon(My.Settings.smallIcons)
        ' The icon and list areas are toggled so that only one is visible at a time.
        Me.areaLST.Visible = False
    End Sub
    Private Sub VIEW_LIST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VIEW_LIST.Click
        Me.VIEW_ICON.Checked = False
        Me.VIEW_LIST.Checked = True
        Call show_list()
        Me.areaLST.Dock = DockStyle.Fill
        Me.areaBAM.Visible = False
        ' Run after show_list has refilled the tree, so every node of the fresh tree is expanded.
        Me.LIST_TREE.ExpandAll()
        Me.LIST_TREE.PerformLayout()
    End Sub
    Public Sub show_list()
        ' visualizza l'area lista
        Me.areaLST.Visible = True
        Me.areaLST.Dock = DockStyle.Fill

        ' popola tree con contenuto del progetto
        Call ObjManager.populate_tree()
    End Sub
    Private Sub LIST_TREE_Click(sender As Object, e As EventArgs) Handles LIST_TREE.Click

    End Sub
    Private Sub LIST_TREE_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LIST_TREE.DoubleClick
        Dim mynode As TreeNode = Me.LIST_TREE.SelectedNode
        ' SelectedNode is Nothing when no node is selected, and it is passed on as it is.
        Call ObjManager.show_selected_control(mynode)
    End Sub
    Private Sub show_dab(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myDIAL_SEL As New DIAL_SEL(True, Nothing)
        myDIAL_SEL.ShowDialog()
        myDIAL_SEL.Dispose()
    End Sub
    Private Sub compile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnComp.Click
        ' salva se il progetto non è salvato
        Call save_project()

        ' The project is saved first. The constructor is the only call, and the object is not
        ' kept. program() builds one with False instead.
        Dim myCOMPROGRAM_MAN As New COMPROGRAM_MAN(True)
        Me.Focus()
    End Sub
    Private Sub tbtnTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnTool.Click
        ' attiva disattiva compilazione se ci sono impianti
        Dim mylist_tmp As List(Of tPLANT) = ProjMan.get_plant_list()
        ' Compile is enabled only while the project has at least one plant, checked each time the
        ' tool button is clicked.
        If mylist_tmp.Count > 0 Then
            Me.tbtnComp.Enabled = True

        Else
            Me.tbtnComp.Enabled = False
        End If
    End Sub
    Private Sub program()
        ' If timeout_usb was changed elsewhere, the link is re-initialised with 1000 and
        ' reconnected before programming.
        If Me.timeout_usb <> 1000 Then
            Me.timeout_usb = 1000
            UsbManager.init("4660", "5889", Me.timeout_usb)
            UsbManager.connect()
        End If
        ' salva se il progetto non è salvato
        Call save_project()

        Dim myCOMPROGRAM_MAN As New COMPROGRAM_MAN(False)
    End Sub
    Private Sub choose_plant() Handles tbtnUsbProgram.Click
        Dim myPROGRAM_PLANT As New PROGRAM_PLANT
        Dim res As DialogResult = myPROGRAM_PLANT.ShowDialog

        If res = Windows.Forms.DialogResult.OK Then
            ' Programming starts only when PROGRAM_PLANT closes with OK.
            Call program()
        End If
    End Sub
    Private Sub save_project(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnSave.Click
        ' Forwards the click to the parameterless save_project.
        Call save_project()
    End Sub
    Private Sub choose_plant(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnUsbProgram.Click
    End Sub
#End Region
End Class
