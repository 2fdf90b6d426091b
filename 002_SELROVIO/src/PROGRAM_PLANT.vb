' Shows the plant names returned by ProjMan.get_plant_list and passes the chosen name to
' ProjMan.set_impianto_da_programmare: OK hands over the selected name, and cancel passes an empty
' string. OK stays disabled until a list row is selected.
Imports SELROVIO_LIB


Public Class PROGRAM_PLANT

    Private impianto_selezionato As String

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        impianto_selezionato = ""
        set_label()
        populate_list()

    End Sub


    Sub set_label()

        CANC_BUT.Text = Funzioni.GetMess(25)
        Me.Text = Funzioni.GetMess(415)

    End Sub

    Sub populate_list()

        Dim impianti_list As List(Of plant.tPLANT) = ProjMan.get_plant_list()
        Dim j As Integer = 0


        WAV_LIST.Items.Clear()

        If (impianti_list.Count > 0) Then

            For j = 0 To impianti_list.Count - 1

                WAV_LIST.Items.Add(impianti_list(j).plant_name)

            Next

        End If

        ' No row starts selected, so OK is disabled and the stored name stays empty until the user
        ' picks one.
        WAV_LIST.SelectedIndex = -1
        OK_BUT.Enabled = False

    End Sub

    Private Sub WAV_LIST_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WAV_LIST.SelectedIndexChanged

        OK_BUT.Enabled = (WAV_LIST.SelectedIndex >= 0)
        If OK_BUT.Enabled Then

            ' SelectedItem is the plant_name string that populate_list added.
            impianto_selezionato = WAV_LIST.SelectedItem

        Else

            impianto_selezionato = ""

        End If

    End Sub


    Private Sub CANC_BUT_Click(sender As Object, e As EventArgs) Handles CANC_BUT.Click

        ' An empty name leaves no plant to program.
        ProjMan.set_impianto_da_programmare("")
        Me.DialogResult = Windows.Forms.DialogResult.Abort

    End Sub

    Private Sub OK_BUT_Click(sender As Object, e As EventArgs) Handles OK_BUT.Click

        ProjMan.set_impianto_da_programmare(impianto_selezionato)
        Me.DialogResult = Windows.Forms.DialogResult.OK


    End Sub


End Class
