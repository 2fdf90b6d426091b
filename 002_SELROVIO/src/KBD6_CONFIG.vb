' Hosts a K6CFG_CTL editor in a form titled with the keyboard name, and turns the editor's result
' event into the form's dialog result. getKBD returns the edited keyboard after OK, or the
' original keyboard otherwise.
Imports SELROVIO_LIB.KeyboardModule
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.plant

Public Class KBD6_CONFIG
    Dim mekbd As Keyboard
    Dim kbd_Cfg As K6CFG_CTL
    Dim impianto As tPLANT
    Public Sub New(ByVal cfgkbd As Keyboard, ByVal imp As tPLANT)
        InitializeComponent()
        mekbd = cfgkbd
        impianto = imp

        kbd_Cfg = New K6CFG_CTL(mekbd, impianto)

        kbd_Cfg.Location = New System.Drawing.Point(0, 0)
        AddHandler kbd_Cfg.result, AddressOf kbd_CFG_result

        Me.Controls.Add(kbd_Cfg)
        Me.Text = "BM7T-VA  " & mekbd.name
    End Sub
    Public Function getKBD() As Keyboard
        getKBD = mekbd
    End Function

    Private Sub kbd_CFG_result(ByVal dr As Windows.Forms.DialogResult, ByVal kbd As Keyboard)
        ' On any result other than OK, the keyboard passed to the constructor stays current.
        ' Assigning DialogResult then closes the modal dialog.
        If dr = DialogResult.OK Then mekbd = kbd
        Me.DialogResult = dr
    End Sub
End Class
