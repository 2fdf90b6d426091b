' Panel that shows one keyboard's bus id and name, and edits it through KBDD_CONFIG when it or its
' picture is double-clicked. Unlike the sibling panels, editing is allowed only when the plant is
' master. After OK, the keyboard goes to ProjMan.update_kbd_proj with the stored positions.
Imports SELROVIO_LIB.KeyboardModule
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.plant

Public Class KBDD_PAN
    Dim meKBD As Keyboard
    Dim myCFGKBD As KBDD_CONFIG
    Dim impianto As tPLANT
    Dim position As Integer
    Dim plant_position As Integer
    Public Sub New(ByVal kbdCFG As Keyboard, ByVal p As Integer, ByVal p_p As Integer, ByVal imp As tPLANT)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().'
        meKBD = kbdCFG
        impianto = imp
        position = p
        plant_position = p_p
        Me.update_panel()
    End Sub

    Sub update_panel()
        Me.BUS_FRONT_LAB.Text = "BUS " & meKBD.get_busid()
        Me.NAME_FRONT_LAB.Text = meKBD.name
    End Sub

    ''' <summary>
    ''' Builds a new dialog on each call and returns its result. The save button is updated only
    ''' when Equals reports a change, and the keyboard is read before Dispose.
    ''' </summary>
    Function setCONFIG() As DialogResult
        myCFGKBD = New KBDD_CONFIG(meKBD, impianto)
        myCFGKBD.ShowDialog()
        Dim dr As DialogResult = myCFGKBD.DialogResult
        If dr = DialogResult.OK Then
            If Not Equals(meKBD, myCFGKBD.getKBD) Then
                ObjManager.update_save_button()
            End If
            meKBD = myCFGKBD.getKBD
        End If
        myCFGKBD.Dispose()
        Me.update_panel()
        setCONFIG = dr
    End Function

    Private Sub KBDD_PAN_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRONT_PIC.DoubleClick, Me.DoubleClick
        ' When the plant is not master, no dialog opens. A warning built from message texts 403
        ' and 402 is shown instead.
        If impianto.ismaster Then
            If setCONFIG() = Windows.Forms.DialogResult.OK Then
                ProjMan.update_kbd_proj(meKBD, position, plant_position)
            End If
        Else
            MessageBox.Show(GetMess(403), GetMess(402), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
