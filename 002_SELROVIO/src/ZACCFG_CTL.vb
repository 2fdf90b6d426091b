Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

''' <summary>
''' Editor of a zone card and of the SAC or MML card beside it. A SAC or MML whose name is ""
''' (SluUnit.GetNextSAC/GetNextMML give that when there is none) keeps its box hidden and comes
''' back unchanged.
''' </summary>
Public Class ZACCFG_CTL
    Private meZac As zac.tZAC
    Private meSAC As SacModule.SacBusInfo
    Private meMML As MmlModule.MmlBus
    Private hasSAC As Boolean
    Private hasMML As Boolean

    'emesso con DR.OK e i valori modificati, o con DR.Cancel e i valori ricevuti
    Public Event result(ByVal dr As System.Windows.Forms.DialogResult, ByVal zac As zac.tZAC, ByVal sac As SacModule.SacBusInfo, ByVal mml As MmlModule.MmlBus)

    Public Sub New(ByVal cfgZAC As zac.tZAC, ByVal cfgSAC As SacModule.SacBusInfo, ByVal cfgMML As MmlModule.MmlBus)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        meZac = cfgZAC
        meSAC = cfgSAC
        meMML = cfgMML

        ZAC_NAME_LAB.Text = GetMess(154)
        SAC_NAME_LAB.Text = GetMess(154)
        MML_NAME_LAB.Text = GetMess(154)
        MML_MVL.Text = GetMess(407)
        MML_INTEGRITY.Text = GetMess(408)
        CANC_BUT.Text = GetMess(25)

        If meZac.tipo_zac = "AB" Then
            ZAC_GRP.Text = labelZACAB
        Else
            ZAC_GRP.Text = labelZACA
        End If
        ZAC_NAME.Text = meZac.name
        ZAC_BUS_LAB.Text = GetMess(227) & ": " & meZac.bus

        hasSAC = (meSAC.name <> "")
        SAC_GRP.Visible = hasSAC
        If hasSAC Then
            SAC_NAME.Text = meSAC.name
            SAC_AUTOVOL.Checked = meSAC.autovol
        End If

        hasMML = (meMML.name <> "")
        MML_GRP.Visible = hasMML
        If hasMML Then
            MML_NAME.Text = meMML.name
            NUM_OUT_VOL.Value = meMML.out_vol
            MML_EQ.cfgEQ(meMML.eq_vol, meMML.eq_bass, meMML.eq_mid, meMML.eq_treb, GetMess(302))
            MML_INTEGRITY.Checked = meMML.integrita_ctrl
            MML_MVL.Checked = meMML.en_mvl
        End If
    End Sub

    ''' <summary>
    ''' Raises result with OK and copies of the cards holding what the boxes show; the cards
    ''' passed to New are not changed.
    ''' </summary>
    Public Sub ok_pressed()
        Dim z As zac.tZAC = meZac
        Dim s As SacModule.SacBusInfo = meSAC
        Dim m As MmlModule.MmlBus = meMML

        z.name = ZAC_NAME.Text
        If hasSAC Then
            s.name = SAC_NAME.Text
            s.autovol = SAC_AUTOVOL.Checked
        End If
        If hasMML Then
            m.name = MML_NAME.Text
            m.out_vol = CInt(NUM_OUT_VOL.Value)
            Dim eq As exec_pack.soundPak = MML_EQ.getEQ
            m.eq_vol = eq.vol
            m.eq_bass = eq.bass
            m.eq_mid = eq.mid
            m.eq_treb = eq.treb
            m.integrita_ctrl = MML_INTEGRITY.Checked
            m.en_mvl = MML_MVL.Checked
        End If
        RaiseEvent result(Windows.Forms.DialogResult.OK, z, s, m)
    End Sub

    Private Sub OK_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_BUT.Click
        ok_pressed()
    End Sub

    Private Sub CANC_BUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CANC_BUT.Click
        RaiseEvent result(Windows.Forms.DialogResult.Cancel, meZac, meSAC, meMML)
    End Sub
End Class
