Imports System.Windows.Forms
Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

''' <summary>
''' Draggable panel for one plant, with a context menu to edit it, remove it or change its
''' master/slave role.
''' </summary>
Public Class PLANT_PAN
    Private myPlant As plant.tPLANT
    Private colore_originale As Color
    Private mouseOFFSET As Point

    Public Sub New(ByRef plantCFG As plant.tPLANT)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        myPlant = plantCFG
        colore_originale = Me.BackColor
        PLANT_NAME.Text = myPlant.plant_name
        PLANT_LOOP_ID.Text = "Loop ID: " & myPlant.get_slu_id()
        ' Widens the panel when a long plant name makes the label wider than the default size.
        Me.Width = Math.Max(Me.Width, PLANT_NAME.Width)
        PlantMod.Text = GetMess(106)
        PlantDel.Text = GetMess(48)
        PlantSetAs.Text = GetMess(400)
        ' Initial menu state; it is set again on each right-click from the current ismaster value.
        SetAsMaster.Enabled = Not (myPlant.ismaster)
        SetAsSlave.Enabled = (myPlant.ismaster)
        scegli_immagine(myPlant)
        AddHandler PlantDel.Click, AddressOf rimuovi_impianto
        AddHandler SetAsSlave.Click, AddressOf SetAsSlave_Click
    End Sub

    Public Sub scegli_immagine(impianto As plant.tPLANT)
        If impianto.ismaster Then
            Me.BackgroundImage = My.Resources.PLANT_MASTER
        Else
            Me.BackgroundImage = My.Resources.PLANT_SLAVE
        End If
    End Sub

    Public Function getCTL() As plant.tPLANT
        Return myPlant
    End Function

    Public Sub setCTL(ByRef p As plant.tPLANT)
        myPlant = p
    End Sub

    Private Sub PLANT_VIEW_DoubleClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub moved(sender As Object, e As EventArgs) Handles Me.LocationChanged
        ObjManager.update_save_button()
    End Sub

    Private Sub PLANT_PAN_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If myPlant.ismaster Then
                SetAsMaster.Enabled = False
                SetAsSlave.Enabled = True
            Else
                SetAsMaster.Enabled = True
                SetAsSlave.Enabled = False
            End If
            CType(sender, Control).ContextMenuStrip.Show(MousePosition)
        Else
            ' Both positions are held, and the same offset is subtracted while dragging, so the
            ' panel keeps the point that was grabbed under the cursor. Mouse (300,200) and panel
            ' (50,40) give an offset of (250,160).
            mouseOFFSET = MousePosition - Me.Location 'Calcola e memorizza l'offset tra il posto dove si è cliccato (mousePosition) e l'angolo in alto a sinistra del Panel
        End If
    End Sub

    Private Sub PLANT_PAN_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim p As Point = New Point(MousePosition.X - mouseOFFSET.X, MousePosition.Y - mouseOFFSET.Y)
            ' Changing Location raises LocationChanged, which enables saving.
            Me.Location = p
        End If
    End Sub

    Public Function up_list_impianti(ByRef v As plant.tPLANT) As List(Of plant.tPLANT)
        Dim Impianti As List(Of plant.tPLANT) = ProjMan.get_plant_list()
        ' Walks backward so RemoveAt doesn't skip the entry after a removed one. Every entry with
        ' a matching name is removed, not only the first.
        For n = Impianti.Count - 1 To 0 Step -1
            If Impianti.Item(n).plant_name = v.plant_name Then
                Impianti.RemoveAt(n)
            End If
        Next
        Return Impianti
    End Function

    Private Sub show_keyboards(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlantMod.Click, MyBase.DoubleClick
        Dim newKbdView As KBD_VIEW = New KBD_VIEW(myPlant)
        newKbdView.Owner = FormStart
        newKbdView.ShowDialog()
        ' The loop unit edited in the view is stored in ProjMan's copy of the plant.
        myPlant = ProjMan.get_plant_from_name(myPlant.plant_name)
    End Sub

    ''' <summary>
    ''' Any plant already flagged master blocks the change, so there is at most one master.
    ''' </summary>
    Private Sub SetAsMaster_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetAsMaster.Click
        Dim master_presente As Boolean = False
        ' Provo a verificare se ci sono altri impianti con attributo MASTER=TRUE
        Dim Impianti As List(Of plant.tPLANT) = ProjMan.get_plant_list()
        For n = 0 To Impianti.Count - 1
            If Impianti.Item(n).ismaster Then
                master_presente = True
                Exit For
            End If
        Next
        'Evita che ci possa essere più di un impianto master!
        If master_presente Then
            MessageBox.Show(GetMess(401), GetMess(402), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            'Phose to switch in master mode
            myPlant.ismaster = True
            ' The list entry is updated under the plant's name before the data loads that follow.
            ProjMan.aggiorna_lista(myPlant.plant_name, myPlant)
            ProjMan.load_plant_dabs(myPlant.plant_path, myPlant)
            ProjMan.load_plant_sd(myPlant.plant_path, myPlant)
            SetAsMaster.Enabled = False
            SetAsSlave.Enabled = True
            Me.BackgroundImage = My.Resources.PLANT_MASTER
            ObjManager.update_save_button()
        End If
    End Sub

    Private Sub SetAsSlave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        myPlant.ismaster = False
        ProjMan.aggiorna_lista(myPlant.plant_name, myPlant)
        SetAsMaster.Enabled = True
        SetAsSlave.Enabled = False
        Me.BackgroundImage = My.Resources.PLANT_SLAVE
        ObjManager.update_save_button()
    End Sub

    ''' <summary>
    ''' Removes the plant and its panel from the project, after undoing in its files what the loop
    ''' wrote there: the loop tables and loop id, and for the master its loop keys and dialer
    ''' entries.
    ''' </summary>
    Private Sub rimuovi_impianto(ByVal sender As Object, ByVal e As System.EventArgs)
        ProjMan.ResetLoopFilesSlave(myPlant)
        ProjMan.reset_loop_id(myPlant.plant_path)
        If myPlant.ismaster Then
            ProjMan.reset_master_keyboards(myPlant.plant_path, myPlant)
            ProjMan.delete_loop_dab_master(myPlant.plant_path)
        End If
        ProjMan.add_deleted_plant(myPlant)
        ProjMan.remove_plant(myPlant)
        ObjManager.remove_plant_pan(Me)
        ObjManager.update_save_button()
    End Sub

    Private Sub PLANT_NAME_Click(sender As Object, e As EventArgs) Handles PLANT_NAME.Click

    End Sub
End Class
