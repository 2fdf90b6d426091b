Imports SELROVIO_LIB

''' <summary>
''' Dialog around the loop unit editor, as ZAC_CONFIG is around ZACCFG_CTL.
''' </summary>
Public Class SLU_CONFIG

    Private meSLU As SluTypes.SluUnit
    Private Slu_Cfg As SLUCFG_CTL

    Public Sub New(ByVal cfgSLU As SluTypes.SluUnit)

        ' Chiamata richiesta dalla Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungete le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        meSLU = cfgSLU

        Slu_Cfg = New SLUCFG_CTL(meSLU)
        Slu_Cfg.Name = "SLU_CFG"
        Slu_Cfg.Location = New Point(0, 0)
        ' The form closes only through this event: the editor holds the OK and Cancel buttons.
        AddHandler Slu_Cfg.result, AddressOf SLU_CFG_result

        Me.Controls.Add(Slu_Cfg)
        Me.ClientSize = Slu_Cfg.Size
        Me.Text = meSLU.name
    End Sub

    ''' <summary>
    ''' The unit passed in unless the editor reported OK.
    ''' </summary>
    Public Function getSLU() As SluTypes.SluUnit
        Return meSLU
    End Function

    Private Sub SLU_CFG_result(ByVal dr As System.Windows.Forms.DialogResult, ByVal slu As SluTypes.SluUnit)
        If dr = Windows.Forms.DialogResult.OK Then
            meSLU = slu
        End If
        Me.DialogResult = dr
    End Sub
End Class
