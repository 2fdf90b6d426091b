Imports SELROVIO_LIB

''' <summary>
''' Volume and equalizer of a sound: four values the compiler stores as signed bytes
''' (Compiler.convEQUALIZER), so each box runs from -128 to 127.
''' </summary>
Public Class EQ_VOL_CFG

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    ''' <summary>
    ''' Loads the four values in the order every caller passes them: volume, bass, mid, treble.
    ''' label is the title above them (the hosts that frame the panel in an "Equalizer" box pass "").
    ''' </summary>
    Public Sub cfgEQ(ByVal vol As Integer, ByVal bass As Integer, ByVal mid As Integer, ByVal treb As Integer, ByVal label As String)
        NUM_VOL.Value = vol
        NUM_BASS.Value = bass
        NUM_MID.Value = mid
        NUM_TREB.Value = treb
        EQ_LAB.Text = label
    End Sub

    ''' <summary>
    ''' Only vol, bass, mid and treb are set; playmode and seq stay empty.
    ''' </summary>
    Public Function getEQ() As exec_pack.soundPak
        Dim eq As New exec_pack.soundPak
        eq.vol = CInt(NUM_VOL.Value)
        eq.bass = CInt(NUM_BASS.Value)
        eq.mid = CInt(NUM_MID.Value)
        eq.treb = CInt(NUM_TREB.Value)
        Return eq
    End Function

End Class
