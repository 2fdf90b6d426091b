' Maximized window titled with the plant name that fills areaKBD with one panel per keyboard, one
' panel for the plant's slu and one per ECU, all created through ObjManager.
Imports SELROVIO_LIB

Public Class KBD_VIEW
    Dim impianto As plant.tPLANT

    Public Sub New(ByVal imp As plant.tPLANT)

        ' This call is required by the designer.
        InitializeComponent()
        Me.Focus()
        impianto = imp
        Me.Text = GetMess(394) & " " & impianto.plant_name
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        ' Registered with ObjManager before populate_panel makes any create_* call.
        ObjManager.set_areakbd_panel(areaKBD)
        populate_panel()
    End Sub
    Public Sub populate_panel()

        areaKBD.Dock = DockStyle.Fill
        ' Clearing first lets a repeated call rebuild the area instead of adding duplicates.
        areaKBD.Controls.Clear()

        For i = 0 To impianto.tastiere.Count - 1
            ' The loop index is the keyboard's position, so three keyboards get positions 0, 1 and
            ' 2.
            ObjManager.create_kbd_pan(impianto.tastiere.Item(i), i, ProjMan.get_indice_impianto(impianto), impianto)
        Next
        ' Created once whatever the keyboard count.
        ObjManager.create_slu_pan(impianto.get_slu(), impianto.ismaster)
        If impianto.lista_ecu.Count > 0 Then
            For i3 = 0 To impianto.lista_ecu.Count - 1
                ObjManager.create_ecu_pan(impianto.lista_ecu.Item(i3))
            Next
        End If
    End Sub
End Class
