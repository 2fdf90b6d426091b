''' <summary>
''' Dialog that edits a group's members and name. It builds a three-level tree of each plant, its
''' ECU branches and the zones under each ECU, then ticks the nodes whose keys are already in the
''' group, and on OK writes the ticked node keys back into the group. The constructor must fill the
''' tree before check_destinations runs, because ticking works only by looking up node keys. Ticking
''' a node ticks its whole subtree through AfterCheck, while BeforeCheck keeps a master plant's loop
''' node ticked. save_state sets DialogResult to OK only when at least one node is ticked and a name
''' is given.
''' </summary>
Public Class GRP_CFG
    Private meGRP As SELROVIO_LIB.grp.tGRP

    Private lista_impianti As List(Of SELROVIO_LIB.plant.tPLANT)

    Sub New(ByVal grpCFG As SELROVIO_LIB.grp.tGRP)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        meGRP = grpCFG
        GRP_ID.Text = meGRP.fakebus
        GRP_NAME.Text = meGRP.name

        GRP_DATA.Text = SELROVIO_LIB.Funzioni.GetMess(89)
        GRP_MEMB_LAB.Text = SELROVIO_LIB.Funzioni.GetMess(233) & ":"
        GRP_NAME_LAB.Text = SELROVIO_LIB.Funzioni.GetMess(154) & ":"
        CANC_BUT.Text = SELROVIO_LIB.Funzioni.GetMess(25)

        Me.Text = SELROVIO_LIB.Funzioni.GetMess(88)

        populate_tree()
        check_destinations()
    End Sub

    Public Function returnGRP()
        Return meGRP
    End Function ' return to main app just previously modified group

    Public Sub populate_tree()
        ' Clearing first keeps root index j equal to plant index j, which the later Nodes(j)
        ' lookups rely on.
        zoneTREE.Nodes.Clear()


        For j As Integer = 0 To (SELROVIO_LIB.Funzioni.ProjMan.get_plant_count() - 1)
            Dim zona As List(Of String) = SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).zone.Item(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name)
            zona.Sort()

            'imposto il titolo delle zone a seconda se masterizzate o se è uno slave

            zoneTREE.Nodes.Add(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/PLANT", SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name)
            zoneTREE.Nodes(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/PLANT").Nodes.Add(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/SLU", "EV6Z-VA")

            Dim Ecu_index As Integer
            Dim Ecu_port As Integer
            Dim Ecu_zone As String
            Dim zoneName As String

            ' Zone strings are read as "a:ECU:port-text". For "1:1:3-HALL" the part before the
            ' first dash is "1:1:3", field 1 gives ECU 1 and field 2 gives port 3, so the zone
            ' goes under the SLU branch with key plant/ZAC_3. A zone without two colons before its
            ' dash, or with a non-numeric field, throws here.
            For i As Integer = 0 To (zona.Count - 1)
                zoneName = zona(i)
                Ecu_zone = zoneName.Split("-")(0)
                Ecu_index = CInt(Ecu_zone.Split(":")(1))
                Ecu_port = CInt(Ecu_zone.Split(":")(2))
                If Ecu_index = 1 Then zoneTREE.Nodes(j).Nodes(0).Nodes.Add(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/ZAC_" & Ecu_port, zona(i))
            Next

            ' Master plants get an extra loop node keyed plant/ZAC_0 under the SLU branch, created
            ' already ticked; BeforeCheck then refuses to untick it, so save_state always collects
            ' it for a master.
            If SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).ismaster Then
                Ecu_port = 0
                Dim master_fake_node_name As String = SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/ZAC_" & Ecu_port

                Dim loopFakeNode As System.Windows.Forms.TreeNode = zoneTREE.Nodes(j).Nodes(0).Nodes.Add(master_fake_node_name, "1:0:0-ZONELOOP")
                loopFakeNode.Checked = True
                loopFakeNode.BackColor = Color.Red ' so I can easily identify it as fake loop node
                loopFakeNode.ToolTipText = "Always checked for loop functionality"
                loopFakeNode.Name = master_fake_node_name ' use the name to simplify the selection of tis node 
                loopFakeNode.EnsureVisible()
            End If

            ' ECU branches are numbered from 2 because number 1 is the SLU branch, so ECU z+2 sits
            ' at child index z+1 of the plant, right after the SLU node at index 0.
            For z As Integer = 0 To (SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).ecu_number - 1)
                Dim ecu_name As String = "EV8Z-VA_" & (z + 2)
                zoneTREE.Nodes(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/PLANT").Nodes.Add(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/ECU_" & (z + 2), ecu_name)
                For i As Integer = 0 To (zona.Count - 1)
                    zoneName = zona(i)
                    Ecu_zone = zoneName.Split("-")(0)
                    Ecu_index = CInt(Ecu_zone.Split(":")(1))
                    Ecu_port = CInt(Ecu_zone.Split(":")(2))
                    ' For example, zone "1:3:2-X" matches z = 1 and lands under EV8Z-VA_3 with key
                    ' plant/ZAC_3_2; a zone whose ECU number is below 1 or above ecu_number+1 is
                    ' never shown in the tree.
                    If Ecu_index = (z + 2) Then zoneTREE.Nodes(j).Nodes(z + 1).Nodes.Add(SELROVIO_LIB.Funzioni.ProjMan.get_plant(j).plant_name & "/ZAC_" & (z + 2) & "_" & Ecu_port, zona(i))
                Next
            Next
        Next
    End Sub

    Public Sub check_destinations()
        For Each destinazione As String In meGRP.members ' per ogni destinazione del gruppo
            ' Members are matched by node key: roots first, then the second and third levels of
            ' every plant, so a key on any deeper level is never found. Ticking a root also ticks
            ' its subtree through AfterCheck.
            If zoneTREE.Nodes.ContainsKey(destinazione) Then
                zoneTREE.Nodes.Item(destinazione).Checked = True
                zoneTREE.Nodes.Item(destinazione).Expand()
            Else


                For Each nodo_root As System.Windows.Forms.TreeNode In zoneTREE.Nodes
                    If nodo_root.Nodes.ContainsKey(destinazione) = True Then
                        nodo_root.Nodes.Item(destinazione).Checked = True
                        nodo_root.Expand()
                    End If

                    For Each nodo_livello_due As System.Windows.Forms.TreeNode In nodo_root.Nodes
                        If nodo_livello_due.Nodes.ContainsKey(destinazione) = True Then
                            nodo_livello_due.Nodes.Item(destinazione).Checked = True
                            nodo_livello_due.Expand()
                        End If

                    Next
                Next
            End If

        Next
    End Sub


    Private Sub zoneTREE_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles zoneTREE.AfterCheck
        Dim sel_node As System.Windows.Forms.TreeNode = e.Node

        If sel_node Is Nothing Then Exit Sub
        ' Setting a child's Checked raises AfterCheck for that child in turn, so the state flows
        ' down the whole subtree, not just one level. When a parent is unticked, BeforeCheck
        ' cancels the change for a ZAC_0 child, so the loop node stays ticked.
        For Each single_node As System.Windows.Forms.TreeNode In sel_node.Nodes
            single_node.Checked = sel_node.Checked
        Next
    End Sub

    Private Sub OK_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        save_state()
    End Sub

    Public Sub save_state()
        ' Membership is rebuilt from the tree alone; because ticks cascade, a ticked plant or ECU
        ' adds its own key plus the key of every node below it.
        meGRP.clear_members()

        For Each nodo_root As System.Windows.Forms.TreeNode In zoneTREE.Nodes
            If nodo_root.Checked Then meGRP.member = nodo_root.Name

            For Each node_2 As System.Windows.Forms.TreeNode In nodo_root.Nodes
                If node_2.Checked Then meGRP.member = node_2.Name

                For Each node_3 As System.Windows.Forms.TreeNode In node_2.Nodes
                    If node_3.Checked Then meGRP.member = node_3.Name
                Next
            Next
        Next


        ' The member list is already rewritten before this check, so a failed check still leaves
        ' the new members in meGRP; only the name, the save button update and the OK result wait
        ' for both checks to pass.
        If meGRP.members.Count > 0 Then
            If GRP_NAME.Text <> "" Then 'questo può essere fatto solo se ci sono zone disponibili
                meGRP.name = Me.GRP_NAME.Text
                Globals.ObjManager.update_save_button()
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MsgBox(SELROVIO_LIB.Funzioni.GetMess(414), MsgBoxStyle.Critical)
            End If
        Else
            MsgBox(SELROVIO_LIB.Funzioni.GetMess(94), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub CANC_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CANC_BUT.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub zoneTREE_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles zoneTREE.BeforeCheck
        Dim selectedNode As System.Windows.Forms.TreeNode = e.Node

        ' Cancelling stops the change, and AfterCheck does not run for that node. The master's loop
        ' node (plant/ZAC_0) can be checked but never unchecked.
        If selectedNode.Checked AndAlso selectedNode.Name.EndsWith("/ZAC_0") Then e.Cancel = True
    End Sub
End Class
