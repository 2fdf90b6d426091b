' Keeps two GPI configurations in fields and mirrors each onto controls in PAN_GPI whose names
' embed the index 0 or 1. set_GPI loads both and refreshes the panels, while getGPI first reads
' the checkbox and combo values back into the field and then returns it. A browse click, a tick or
' an icon double-click raises save_sender, opens the GPI_CONFIG dialog through setCONFIG, stores
' an accepted result as enabled and redraws the panel. Unticking only marks the configuration
' disabled. Any index other than 0 selects the second field.
Imports SELROVIO_LIB.Types
Imports SELROVIO_LIB.header

Public Class GPI_PAN

    ''' <summary>
    ''' Index 0 uses meGPI0 and every other index uses meGPI1.
    ''' </summary>
    Private meGPI0 As gpiconf 'configurazione corrente della scheda
    Private meGPI1 As gpiconf 'configurazione corrente della scheda

    ''' <summary>
    ''' Set only while setCONFIG shows the dialog, and disposed right after it closes.
    ''' </summary>
    Private myCFGGPI As GPI_CONFIG

    Public Event save_sender()

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ' Call this function from outside
    Public Sub set_GPI(ByVal cfgGPI0 As gpiconf, ByVal cfgGPI1 As gpiconf)

        meGPI0 = cfgGPI0
        meGPI1 = cfgGPI1

        ' Both panels are redrawn so the controls show the newly loaded values.
        update_panel(0)
        update_panel(1)

    End Sub

    ' Call this function from outside
    Public Function getGPI(ByVal gpiID As Integer) As gpiconf

        ' Control state is copied into the field first, so the returned value includes any edits
        ' made on the panel.
        save_state(gpiID)

        If gpiID = 0 Then
            Return meGPI0
        Else
            Return meGPI1
        End If


    End Function

    Public Sub save_state(ByVal gpiID As Integer)


        Dim gpiCfg As New gpiconf

        If gpiID = 0 Then
            gpiCfg = meGPI0
        Else
            gpiCfg = meGPI1
        End If


        ' Controls are looked up by name, e.g. gpiID 1 gives "GPI_1_MODE", so these names must
        ' exist in PAN_GPI.
        Dim CBMODE As ComboBox = PAN_GPI.Controls(String.Format("GPI_{0}_MODE", gpiID))
        Dim CBTRIG As ComboBox = PAN_GPI.Controls(String.Format("GPI_{0}_TRIG", gpiID))
        Dim EN_GPI As CheckBox = PAN_GPI.Controls(String.Format("EN_GPI_{0}", gpiID))


        If EN_GPI.Checked Then
            gpiCfg.ENABLE = GPIEN.ENABLED
        Else
            gpiCfg.ENABLE = GPIEN.DISABLED
        End If

        ' SelectedIndex is stored as the value, so the combo item order must match MODE and
        ' TRIGGER values; update_panel applies the same mapping in reverse.
        gpiCfg.MODE = CBMODE.SelectedIndex
        gpiCfg.TRIGGER = CBTRIG.SelectedIndex

        ' set configuration
        If gpiID = 0 Then
            meGPI0 = gpiCfg
        Else
            meGPI1 = gpiCfg
        End If

    End Sub


    Private Sub GPI_0_BRW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GPI_0_BRW.Click

        ' Raised before the dialog opens, so listeners act before the configuration changes.
        RaiseEvent save_sender()

        setCONFIG(0)

        update_panel(0)

    End Sub

    Private Sub GPI_1_BRW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GPI_1_BRW.Click

        RaiseEvent save_sender()

        setCONFIG(1)

        update_panel(1)

    End Sub


    Public Function setCONFIG(ByVal gpiID As Integer) As DialogResult

        Dim gpiCFG As gpiconf
        If gpiID = 0 Then
            gpiCFG = meGPI0
        Else
            gpiCFG = meGPI1
        End If

        myCFGGPI = New GPI_CONFIG(gpiCFG, True, False)

        myCFGGPI.ShowDialog()

        Dim myres As DialogResult = myCFGGPI.DialogResult

        ' On any result other than OK the stored configuration is left untouched.
        If myres = Windows.Forms.DialogResult.OK Then

            ' Compared before the copy, so the save button is updated only when the dialog
            ' returned a different configuration.
            If Not (gpiCFG.Equals(myCFGGPI.getGPI)) Then
                ObjManager.update_save_button()
            End If
            gpiCFG = myCFGGPI.getGPI
            ' An accepted dialog always leaves the input enabled, which update_panel then shows as
            ' a ticked box.
            gpiCFG.ENABLE = GPIEN.ENABLED
            If gpiID = 0 Then
                meGPI0 = gpiCFG
            Else
                meGPI1 = gpiCFG
            End If

        End If

        myCFGGPI.Dispose()
        Return myres

    End Function

    Public Sub update_panel(ByVal gpiID As Integer)

        Dim GPI_CFG As gpiconf

        If gpiID = 0 Then
            GPI_CFG = meGPI0
        Else
            GPI_CFG = meGPI1
        End If

        Dim CtrlNAME As String = ""

        'eventuale checkbox gpio
        CtrlNAME = String.Format("EN_GPI_{0}", gpiID)
        ' The ENABLE flag drives the checkbox and whether both combos and the browse button can be
        ' used.
        DirectCast(PAN_GPI.Controls(CtrlNAME), CheckBox).Checked = GPI_CFG.ENABLE = GPIEN.ENABLED

        CtrlNAME = String.Format("GPI_{0}_TRIG", gpiID)
        PAN_GPI.Controls(CtrlNAME).Enabled = GPI_CFG.ENABLE = GPIEN.ENABLED

        DirectCast(PAN_GPI.Controls(CtrlNAME), ComboBox).SelectedIndex = CInt(GPI_CFG.TRIGGER)

        CtrlNAME = String.Format("GPI_{0}_MODE", gpiID)
        PAN_GPI.Controls(CtrlNAME).Enabled = GPI_CFG.ENABLE = GPIEN.ENABLED

        DirectCast(PAN_GPI.Controls(CtrlNAME), ComboBox).SelectedIndex = CInt(GPI_CFG.MODE)

        CtrlNAME = String.Format("GPI_{0}_BRW", gpiID)
        PAN_GPI.Controls(CtrlNAME).Enabled = GPI_CFG.ENABLE = GPIEN.ENABLED

    End Sub

    Private Sub EN_GPI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EN_GPI_1.Click, EN_GPI_0.Click


        ' The index comes from the sender's name suffix, e.g. "EN_GPI_1" gives 1.
        Dim ID As String = CInt(sender.Name.ToString.Split("_").Last)

        Dim GPI_CFG As gpiconf

        If ID = 0 Then
            GPI_CFG = meGPI0
        Else
            GPI_CFG = meGPI1
        End If

        ' If the dialog is cancelled, ENABLE keeps its old value, so the later update_panel may
        ' untick the box again.
        If (DirectCast(sender, CheckBox).Checked) Then

            If ID = 0 Then
                GPI_0_BRW_Click(Nothing, Nothing)
            End If
            If ID = 1 Then
                GPI_1_BRW_Click(Nothing, Nothing)
            End If
        Else
            GPI_CFG.ENABLE = GPIEN.DISABLED

            If ID = 0 Then
                meGPI0 = GPI_CFG
            Else
                meGPI1 = GPI_CFG
            End If

        End If

        update_panel(ID)

    End Sub

    Private Sub GPI_0_ICO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GPI_0_ICO.DoubleClick

        If Not (Me.EN_GPI_0.Checked) Then
            ' Setting Checked in code does not raise Click, so the dialog opens only once, from
            ' the next call.
            Me.EN_GPI_0.Checked = True
        End If

        'start configuration 
        GPI_0_BRW_Click(Nothing, Nothing)

    End Sub

    Private Sub GPI_1_ICO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GPI_1_ICO.DoubleClick

        If Not (Me.EN_GPI_1.Checked) Then
            Me.EN_GPI_1.Checked = True
        End If

        'start configuration 
        GPI_1_BRW_Click(Nothing, Nothing)

    End Sub


End Class
