' Keeps references to the main window's widgets and uses them to build the project's on-screen
' views: draggable plant panels in Area, loop-unit, ECU and keyboard panels in AreaKbd, and a tree
' of plants and their keyboards. Each set_ method must run before any method that reads its field,
' because every field starts as Nothing. Layout and edits flow back to ProjMan through
' save_current_positions and tree_editor_result. Methods that change the project end by enabling
' the save button.
Option Strict On

Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

Public Class objects
    ''' <summary>
    ''' These fields are assigned only by the set_ methods; until then each is Nothing, and any
    ''' method that reads it throws a NullReferenceException.
    ''' </summary>
    Private MainForm As Form
    Private ObjectCtl As Panel
    Private LisTree As TreeView
    Private Area As Panel
    Private AreaKbd As Panel
    Private saveBUT As ToolStripButton
    Private tbtnOnline As ToolStripDropDownButton

    Public Sub update_usb_button(ByVal newState As Boolean)
        tbtnOnline.Enabled = newState
        ' Besides toggling the button, each call also refreshes the shared serialID from
        ' ask_serial.
        serialID = ask_serial()
    End Sub

    Public Sub start_bestloop(ByVal infoP As System.IO.FileInfo, ByRef preForm As Form)
        Dim nform As New BESTLOOP_MAIN(infoP)
        ' Setting Owner lets close_best_main find and re-show the calling form later.
        nform.Owner = preForm
        nform.Show()
    End Sub

    Public Sub update_save_button()
        saveBUT.Enabled = True
    End Sub

    Public Sub disable_save_button()
        saveBUT.Enabled = False
    End Sub

    Public Sub set_save_button(ByRef btn As ToolStripButton)
        saveBUT = btn
    End Sub

    Public Sub set_online_button(ByRef btn As ToolStripDropDownButton)
        tbtnOnline = btn
    End Sub

    ''' <summary>
    ''' Hides rather than closes the window and shows its owner again; the owner must be a
    ''' FormStart, or the CType below throws InvalidCastException.
    ''' </summary>
    Public Sub close_best_main(ByRef frmMain As Form)
        frmMain.Owner.Show()
        frmMain.Visible = False
        CType(frmMain.Owner, FormStart).re_show()
    End Sub

    Public Sub create_slu_pan(ByRef slu As SluTypes.SluUnit, ByVal ismaster As Boolean)
        Dim mySLUview As SLU_PAN = New SLU_PAN(slu)
        mySLUview.Name = "MainSLU"
        ' Only the master loop unit can be edited; any other unit's panel is shown disabled.
        If ismaster Then
            mySLUview.Enabled = True
        Else
            mySLUview.Enabled = False
        End If
        mySLUview.Location = New System.Drawing.Point(slu.xPOS, slu.yPOS)
        mySLUview.updatePAN()
        AreaKbd.Controls.Add(mySLUview)
    End Sub

    Public Sub create_ecu_pan(ByRef ecu As ecu.EcuInfo)
        Dim newECUview As ECU_PAN = New ECU_PAN(ecu)
        ' The name is built from the part of bus after the first colon, parsed as an Integer and
        ' turned back into a string, so a bus of "X:07" gives "ECU_7". A bus with no colon throws
        ' IndexOutOfRangeException, and a non-numeric part throws InvalidCastException.
        newECUview.Name = "ECU_" & CType(CType(ecu.bus.Split(":"c)(1), Integer), String)
        newECUview.Enabled = False
        newECUview.Location = New System.Drawing.Point(ecu.xPOS, ecu.yPOS)
        newECUview.updatePAN()
        AreaKbd.Controls.Add(newECUview)
    End Sub

    Public Sub create_plant_pan(ByRef plantCFG As plant.tPLANT, ByVal isNew As Boolean)
        Dim newPlantview As PLANT_PAN = New PLANT_PAN(plantCFG)
        ' stack_new_plant looks the panel up by this "PLANT_" & plant_id key.
        newPlantview.Name = "PLANT_" & CType(plantCFG.plant_id, String)
        newPlantview.Enabled = True
        newPlantview.Location = New System.Drawing.Point(plantCFG.xPOS, plantCFG.yPOS)
        ' A new plant ignores its stored xPOS and yPOS and is placed directly under the previous
        ' plant's panel.
        If isNew Then
            newPlantview.Location = stack_new_plant()
        End If
        Area.Controls.Add(newPlantview)
        Area.Height = 1500
    End Sub

    Public Sub update_plant_pans()
        Dim Impianti As List(Of plant.tPLANT) = ProjMan.get_plant_list()
        Dim n As Integer
        ' Disposing a control removes it from Area.Controls, so the loop runs from the last index
        ' down; counting upward would skip every other control.
        For n = Area.Controls.Count - 1 To 0 Step -1
            Area.Controls.Item(n).Dispose()
        Next
        ' Panels are rebuilt from ProjMan's current list at their saved positions.
        For n = 0 To Impianti.Count - 1
            create_plant_pan(Impianti(n), False)
        Next
    End Sub

    ''' <summary>
    ''' Each If tests the type separately. A type matching none of them adds no panel. The panels
    ''' are given no Name, unlike plant and ECU panels.
    ''' </summary>
    Public Sub create_kbd_pan(ByRef kbdCFG As KeyboardModule.Keyboard, ByVal position_in_list As Integer, ByVal indice_impianto As Integer, ByVal impianto As plant.tPLANT)
        If kbdCFG.type = header.KbdType.KBD1 Then
            Dim newKBD1view As KBD1_PAN = New KBD1_PAN(kbdCFG, position_in_list, indice_impianto, impianto)
            newKBD1view.Enabled = True
            newKBD1view.Location = New System.Drawing.Point(kbdCFG.xPOS, kbdCFG.yPOS)
            AreaKbd.Controls.Add(newKBD1view)
        End If
        If kbdCFG.type = header.KbdType.KBD6 Then
            Dim newKBD6view As KBD6_PAN = New KBD6_PAN(kbdCFG, position_in_list, indice_impianto, impianto)
            newKBD6view.Enabled = True
            newKBD6view.Location = New System.Drawing.Point(kbdCFG.xPOS, kbdCFG.yPOS)
            AreaKbd.Controls.Add(newKBD6view)
        End If
        If kbdCFG.type = header.KbdType.KBDD Then
            Dim newKBDDview As KBDD_PAN = New KBDD_PAN(kbdCFG, position_in_list, indice_impianto, impianto)
            newKBDDview.Enabled = True
            newKBDDview.Location = New System.Drawing.Point(kbdCFG.xPOS, kbdCFG.yPOS)
            AreaKbd.Controls.Add(newKBDDview)
        End If
        If kbdCFG.type = header.KbdType.KBVVF Then
            Dim newKBDVFFview As KBDVFF_PAN = New KBDVFF_PAN(kbdCFG, position_in_list, indice_impianto, impianto)
            newKBDVFFview.Enabled = True
            newKBDVFFview.Location = New System.Drawing.Point(kbdCFG.xPOS, kbdCFG.yPOS)
            AreaKbd.Controls.Add(newKBDVFFview)
        End If
        If kbdCFG.type = header.KbdType.KBVVFP Then
            Dim newKBDVVFPview As KBDVVFP_PAN = New KBDVVFP_PAN(kbdCFG, position_in_list, indice_impianto, impianto)
            newKBDVVFPview.Enabled = True
            newKBDVVFPview.Location = New System.Drawing.Point(kbdCFG.xPOS, kbdCFG.yPOS)
            AreaKbd.Controls.Add(newKBDVVFPview)
        End If
    End Sub

    Public Sub remove_plant_pan(ByRef _plant_pan As PLANT_PAN)
        Area.Controls.Remove(_plant_pan)
    End Sub

    ''' <summary>
    ''' Expects the new plant to be counted in ProjMan already, so its index is count - 1. With 3
    ''' plants, indice is 2, and the previous panel is the one named after the plant_id of list item
    ''' 1; the result is that panel's X and its Y + Height. With 0 or 1 plants the result is (1,1).
    ''' If the previous panel is not in Area, the result stays (0,0).
    ''' </summary>
    Private Function stack_new_plant() As Point
        Dim lastPlantLocation As New System.Drawing.Point
        Dim indice As Integer = ProjMan.get_plant_count() - 1
        Dim lista_plant As List(Of plant.tPLANT)
        Dim previous_name As String = "PLANT_" & indice.ToString()
        If ProjMan.get_plant_count() > 1 Then
            lista_plant = ProjMan.get_plant_list()
            previous_name = "PLANT_" & CType((lista_plant.Item(ProjMan.get_plant_count() - 2).plant_id), String)
        End If
        If indice < 1 Then
            lastPlantLocation.X = 1
            lastPlantLocation.Y = 1
        Else
            If Area.Controls.ContainsKey(previous_name) Then
                lastPlantLocation.X = CType(Area.Controls(previous_name), PLANT_PAN).Location.X
                lastPlantLocation.Y = CType(Area.Controls(previous_name), PLANT_PAN).Location.Y + CType(Area.Controls(previous_name), PLANT_PAN).Height
            End If
        End If
        Return lastPlantLocation
    End Function

    ''' <summary>
    ''' Only PLANT_PAN controls are collected, as {X, Y} pairs with no plant id, in the order they
    ''' appear in Area.Controls. Insert at n equals Add here, because n always equals the count. If
    ''' no plant panel exists, ProjMan is not called.
    ''' </summary>
    Public Sub save_current_positions()
        Dim positions_list As New List(Of Integer())
        Dim n As Integer = 0
        For Each ctl As Control In Area.Controls
            If TypeOf (ctl) Is PLANT_PAN Then
                positions_list.Insert(n, {ctl.Location.X, ctl.Location.Y})
                n = n + 1
            End If
        Next
        If positions_list.Count > 0 Then
            ProjMan.update_positions(positions_list)
        End If
    End Sub

    Public Sub set_area_panel(ByRef bestloop_area As Panel)
        Area = bestloop_area
    End Sub

    Public Sub set_areakbd_panel(ByRef kbd_area As Panel)
        AreaKbd = kbd_area
    End Sub

    ''' <summary>
    ''' Location is relative to the panel's parent container, not to the screen.
    ''' </summary>
    Public Function get_area_offset() As Point
        Return Area.Location
    End Function

    Public Function get_areakbd_offset() As Point
        Return AreaKbd.Location
    End Function

    Public Sub set_main_caption(ByVal txt As String)
        MainForm.Text = "Blueprint Loop Setup Tool ( Ver. 2.20.3 )" & " - " & txt
    End Sub

    Public Sub set_main_form(ByRef frm As Form)
        MainForm = frm
    End Sub

    Public Sub set_obj_ctl(ByRef objctl As Panel)
        ObjectCtl = objctl
    End Sub

    Public Sub set_list_tree(ByRef lstree As TreeView)
        LisTree = lstree
    End Sub

    ''' <summary>
    ''' Builds a three-level tree. Each plant node has the key "PLANT_" &amp; plant_name, its child
    ''' node the key "TASTIERA_" &amp; plant_name, and each keyboard node the key
    ''' "K&lt;uniqueID&gt;/&lt;plant_name&gt;", which show_selected_control parses. Plant names
    ''' serve as keys here, whereas plant panels use plant_id.
    ''' </summary>
    Public Sub populate_tree()
        LisTree.Nodes.Clear()
        Dim indice As Integer = 0
        For indice = 0 To ProjMan.get_plant_count() - 1
            LisTree.Nodes.Add("PLANT_" & ProjMan.get_plant(indice).plant_name, ProjMan.get_plant(indice).plant_name)
            Dim kbd_node As New TreeNode(GetMess(393))
            kbd_node.Name = "TASTIERA_" & ProjMan.get_plant(indice).plant_name

            For n = 0 To ProjMan.get_plant(indice).tastiere.Count - 1
                Dim kbdCFG As KeyboardModule.Keyboard = ProjMan.get_plant(indice).tastiere.Item(n)
                Dim kbd_item As New TreeNode
                With kbd_item
                    .Name = "K" & CType(kbdCFG.uniqueID, String) & "/" & ProjMan.get_plant(indice).plant_name
                    Select Case kbdCFG.type
                        Case header.KbdType.KBD1
                            .Text = GetMess(102) & " 1 - " & kbdCFG.name
                        Case header.KbdType.KBD6
                            .Text = GetMess(102) & " 6- " & kbdCFG.name
                        Case header.KbdType.KBDD
                            .Text = GetMess(102) & " Display - " & kbdCFG.name
                        Case header.KbdType.KBVVF
                            .Text = GetMess(102) & " VVF - " & kbdCFG.name
                        Case header.KbdType.KBVVFP
                            .Text = GetMess(102) & " VVFP - " & kbdCFG.name
                    End Select
                End With
                kbd_node.Nodes.Add(kbd_item)
                kbd_node.Expand()
            Next
            ' Nodes.Item(key) returns the first node with that key, so keyboards are attached
            ' under the plant node just added only if plant names are distinct.
            LisTree.Nodes.Item("PLANT_" & ProjMan.get_plant(indice).plant_name).Nodes.Add(kbd_node)
        Next
        LisTree.ExpandAll()
        ' Every rebuild of the tree also enables the save button.
        ObjManager.update_save_button()
    End Sub

    ''' <summary>
    ''' The details view is cleared for any non-null node. Only keyboard nodes, whose names start
    ''' with "K", get an editor, so selecting a plant or group node leaves the view empty.
    ''' </summary>
    Public Sub show_selected_control(ByVal selNode As TreeNode)
        Dim XCFG = selNode
        If XCFG IsNot Nothing Then
            '
            ' Pulisce il selCTL
            '
            ObjectCtl.Controls.Clear()
            '
            ' Crea il controllo utente per visualizzare/modificare
            ' il nodo selezionato e lo mostra.
            '
            If XCFG.Name.StartsWith("K") Then
                ' For the node name "K12/Main", plantName is "Main" and kbdIndex is "12", which
                ' CLng turns into 12. The split takes only the text between the first and second
                ' slash as the plant name.
                Dim plantName As String = XCFG.Name.Split("/"c)(1)
                Dim kbdIndex As String = XCFG.Name.Split("/"c)(0).Replace("K", "")
                Dim plntCTL As plant.tPLANT = ProjMan.get_plant_from_name(plantName)
                Dim kbdCFG As KeyboardModule.Keyboard = ProjMan.get_kbd(CLng(kbdIndex), plntCTL)
                ' Only these three types get an editor; for any other type ObjectCtl stays empty.
                ' Here it sits in the main window, which its Cancel button must not close.
                Select Case kbdCFG.type
                    Case header.KbdType.KBD1
                        Dim SelNodeCTL As K1CFG_CTL = New K1CFG_CTL(kbdCFG, plntCTL)
                        SelNodeCTL.KBD_CANC_BUT.DialogResult = DialogResult.None
                        ' The lambda captures plntCTL, so the editor's result reaches
                        ' tree_editor_result together with the plant the keyboard belongs to.
                        AddHandler SelNodeCTL.result, Sub(dr As DialogResult, k As KeyboardModule.Keyboard) tree_editor_result(dr, k, plntCTL)
                        ObjectCtl.Controls.Add(SelNodeCTL)
                    Case header.KbdType.KBD6
                        Dim SelNodeCTL As K6CFG_CTL = New K6CFG_CTL(kbdCFG, plntCTL)
                        SelNodeCTL.KBD_CANC_BUT.DialogResult = DialogResult.None
                        AddHandler SelNodeCTL.result, Sub(dr As DialogResult, k As KeyboardModule.Keyboard) tree_editor_result(dr, k, plntCTL)
                        ObjectCtl.Controls.Add(SelNodeCTL)
                    Case header.KbdType.KBDD
                        Dim SelNodeCTL As KDCFG_CTL = New KDCFG_CTL(kbdCFG, plntCTL)
                        SelNodeCTL.KBD_CANC_BUT.DialogResult = DialogResult.None
                        AddHandler SelNodeCTL.result, Sub(dr As DialogResult, k As KeyboardModule.Keyboard) tree_editor_result(dr, k, plntCTL)
                        ObjectCtl.Controls.Add(SelNodeCTL)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' The details view's editor closes on OK or Cancel; only OK stores the keyboard in its plant,
    ''' as the keyboard panels do.
    ''' </summary>
    Private Sub tree_editor_result(ByVal dr As DialogResult, ByVal kbd As KeyboardModule.Keyboard, ByVal impianto As plant.tPLANT)
        ' The editor is removed on every result. Only OK writes the keyboard back, at the index
        ' where the plant's tastiere holds the same uniqueID, under the plant's index from
        ' ProjMan.
        ObjectCtl.Controls.Clear()
        If dr <> DialogResult.OK Then Exit Sub
        ProjMan.update_kbd_proj(kbd, impianto.tastiere.FindIndex(Function(k) k.uniqueID = kbd.uniqueID), CInt(ProjMan.get_indice_impianto(impianto)))
        update_save_button()
    End Sub

End Class
