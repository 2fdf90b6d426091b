' Hosts a ZACCFG_CTL that edits a ZAC configuration together with its SAC and MML bus data. The
' control is built from the constructor's values and reports back through its result event. Only
' an OK result replaces the stored values, which callers then read back with returnZac, returnSac
' and returnMml.
Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

Public Class ZAC_CONFIG

    Private meZac As zac.tZAC
    Private meSAC As SacModule.SacBusInfo
    Private meMML As MmlModule.MmlBus
    Private Zac_Cfg As ZACCFG_CTL

    Public Sub New(ByVal cfgZAC As zac.tZAC, ByVal cfgSAC As SacModule.SacBusInfo, ByVal cfgMML As MmlModule.MmlBus)

        ' Chiamata richiesta dalla Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungete le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        meZac = cfgZAC
        meSAC = cfgSAC
        meMML = cfgMML

        Zac_Cfg = New ZACCFG_CTL(meZac, meSAC, meMML)
        Zac_Cfg.Name = "ZAC_CFG"
        Zac_Cfg.Location = New Point(0, 0)
        AddHandler Zac_Cfg.result, AddressOf ZAC_CFG_result

        Me.Controls.Add(Zac_Cfg)
        ' The lookup by key works only because Name was set to ZAC_CFG above.
        Me.Controls("ZAC_CFG").BringToFront()
        If meZac.tipo_zac = "AB" Then
            Me.Text = labelZACAB
        Else
            Me.Text = labelZACA
        End If
    End Sub

    Public Function returnZac() As zac.tZAC
        Return meZac
    End Function

    Public Function returnSac() As SacModule.SacBusInfo
        Return meSAC
    End Function

    Public Function returnMml() As MmlModule.MmlBus
        Return meMML
    End Function


    Private Sub ZAC_CFG_result(ByVal dr As System.Windows.Forms.DialogResult, ByVal zac As zac.tZAC, ByVal sac As SacModule.SacBusInfo, ByVal mml As MmlModule.MmlBus)
        If dr = Windows.Forms.DialogResult.OK Then
            meZac = zac
            meSAC = sac
            meMML = mml
        End If
        Me.DialogResult = dr
    End Sub

    Private Sub OK_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        ' OK is forwarded to the control instead of closing the form, so the dialog closes only
        ' when the control raises result.
        Zac_Cfg.ok_pressed()
    End Sub
End Class
