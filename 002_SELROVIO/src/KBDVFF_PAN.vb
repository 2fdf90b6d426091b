' Shows one keyboard as a panel labelled with its bus id and name. A double-click opens a
' KBD1_CONFIG dialog on it. On OK the panel keeps the returned keyboard and passes it to ProjMan
' together with its index within the plant and the plant's index.
Imports SELROVIO_LIB

Public Class KBDVFF_PAN
    Private meKBD As SELROVIO_LIB.KeyboardModule.Keyboard
    Private myCFGKBD As KBD1_CONFIG
    Private position As Integer
    Private plant_position As Integer
    Private impianto As plant.tPLANT

    Public Sub New(ByVal kbdCFG As KeyboardModule.Keyboard, ByVal p As Integer, ByVal p_p As Integer, ByVal imp As plant.tPLANT)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        meKBD = kbdCFG
        impianto = imp
        position = p
        plant_position = p_p
        ' Must come after meKBD is assigned, because update_panel dereferences it.
        update_panel()
    End Sub

    Public Sub update_panel()
        BUS_FRONT_LAB.Text = "BUS " & meKBD.get_busid()
        NAME_FRONT_LAB.Text = meKBD.name
    End Sub
    Public Function setCONFIG() As System.Windows.Forms.DialogResult
        myCFGKBD = New KBD1_CONFIG(meKBD, impianto)
        myCFGKBD.ShowDialog()
        Dim r As DialogResult = myCFGKBD.DialogResult
        If r = Windows.Forms.DialogResult.OK Then
            ' ObjManager is notified only when the dialog's keyboard is not Equal to the current
            ' one, so this check comes before meKBD is replaced.
            If Not Object.Equals(meKBD, myCFGKBD.getKBD) Then
                ObjManager.update_save_button()
            End If
            meKBD = myCFGKBD.getKBD()
        End If
        myCFGKBD.Dispose()
        ' Labels are refreshed on every result, but meKBD only changes on OK.
        update_panel()
        Return r
    End Function
    Private Sub KBDVFF_PAN_DoubleClick(sender As Object, e As System.EventArgs) Handles Me.DoubleClick, FRONT_PIC.DoubleClick
        Dim r As DialogResult = setCONFIG()
        If r = Windows.Forms.DialogResult.OK Then
            ProjMan.update_kbd_proj(meKBD, position, plant_position)
        End If
    End Sub
End Class
