''' <summary>
''' Shared enums and constants for audio sources, channel modes, keys, keyboards, GPI settings,
''' repositories, field lengths, wave formats, and application and folder names. Most enums number
''' their members implicitly from zero, so member order fixes their integer values. Only
''' DEFAULT_SLU_ADDRESS, DOC_PATH and DOC_PATH_BEST are computed at module initialization;
''' everything else is a compile-time constant.
''' </summary>
Public Module header
    ''' <summary>
    ''' Members are numbered 0 through 23 in declaration order, so inserting one shifts the value of
    ''' every member after it.
    ''' </summary>
    Public Enum AudioType As Integer
        NONE = 0
        MSG_ZAC_0
        MSG_ZAC_1
        WAVE_FILE
        MIC
        MUSIC
        ETH
        WAVE_ETH
        CMD_MSG_ZAC_0
        CMD_MSG_ZAC_1
        CMD_WAV_FILE
        CMD_MIC
        CMD_MUSIC
        PC
        PC_FB
        SYS
        SYS_CTRL
        TONE
        BEEP
        TEMPORIZED_LIST
        CONFIRM
        PRESET_PA
        PRESET_RP
        PRESET_HR
    End Enum
    Public Enum AudioCH As Integer
        MONO = 0
        STEREO
        CH_ERROR
    End Enum
    Public Enum WAVETYPE As Integer
        SLU_WAVE = 0
        ZAC_WAVE
    End Enum

    Public Enum KeyType As Integer
        NONE = 0
        MUSIC_KEY
        ALARM_KEY
        MESSAGE_KEY
        MIC_KEY
        ALL_KEY
        DIALER_KEY
        ETH_KEY
        CMD_KEY
    End Enum
    Public Const labelSLU As String = "EV6Z-VA"
    Public Const labelECU As String = "EV8Z-VA"
    Public Const labelKBD1 As String = "BM1T-VA"
    Public Const labelKBD6 As String = "BM7T-VA"
    Public Const labelKBDD As String = "BMD-VA"
    Public Const labelKBVVF As String = "VVF-SA"

    Public Enum GPIMODE As Integer
        PTT = 0
        ON_OFF
    End Enum

    Public Enum GPIEN As Integer
        DISABLED = 0
        ENABLED
    End Enum

    Public Enum GPITRIG As Integer
        FALLING_EDGE = 0
        RISING_EDGE
    End Enum


    Public Enum PackType As Integer
        NONE = 0
        SOUND_PACKET
    End Enum

    ''' <summary>
    ''' Built at runtime from PLANT_ID, which gives "1:1:1"; it cannot be Const because
    ''' String.Format is a call.
    ''' </summary>
    Public DEFAULT_SLU_ADDRESS As String = String.Format("{0}:1:1", header.PLANT_ID)

    Public Enum RepoType As Integer
        SLU_REPO = 0
        ZAC_REPO = 1
        REPO_ERROR
    End Enum
    Public Const PRIORITY_DEFAULT As Integer = 0
    Public Const MAXIMUM_KEYBOARD_BUS As Integer = 54
    Public Const MAXIMUM_DAB_ENTRIES As Integer = 999
    Public Const MAXIMUM_SLU_REPO_MSG As Integer = 999

    ''' <summary>
    ''' NONE is 3 here, not 0, so an uninitialized KbdType variable holds KBD1.
    ''' </summary>
    Public Enum KbdType As Integer
        KBD1 = 0
        KBD6
        KBDD
        NONE
        KBVVF
        KBVVFP
        KBISP1000
        KBATI1000
    End Enum


    ''' <summary>
    ''' LEN_ADDR (32) and lenADDR (16) are separate sizes and are not interchangeable.
    ''' </summary>
    Public Const LEN_PE As Integer = 32
    Public Const LEN_ADDR As Integer = 32
    Public Const LEN_SRC As Integer = 16
    Public Const LEN_DAB As Integer = 4

    Public Const lenNAME As Integer = 10
    Public Const lenADDR As Integer = 16

    Public Const ECU_SLOT_NUM As Integer = 8

    ''' <summary>
    ''' At 8 bits mono, one second of audio takes 32000 bytes for SLU waves and 12000 bytes for ZAC
    ''' waves.
    ''' </summary>
    Public Const SLU_WAVE_BIT_SAMPLE As Integer = 8
    Public Const ZAC_WAVE_BIT_SAMPLE As Integer = 8

    Public Const SLU_WAVE_FREQ_SAMPLE As Integer = 32000
    Public Const ZAC_WAVE_FREQ_SAMPLE As Integer = 12000

    Public Const SLU_WAVE_AUDIO_CH As AudioCH = AudioCH.MONO
    Public Const ZAC_WAVE_AUDIO_CH As AudioCH = AudioCH.MONO

    Public Const STARTUPFILE As String = "Startup.cfg"

    Public Const CRIPTO_KEY As String = "20-10-17-08-19-83-20-10"
    Public Const PLANT_ID As String = "1"
    ''' <summary>
    ''' Both APP_NAME and SHORT_APP_NAME embed this string, so changing it updates both titles.
    ''' </summary>
    Public Const BESTLOOP_VERSION As String = "2.20.3"
    Public Const APP_NAME As String = "Blueprint Loop Setup Tool" & " ( Ver. " & BESTLOOP_VERSION & " )"
    Public Const SHORT_APP_NAME As String = "SELROVIO " & BESTLOOP_VERSION
    ''' <summary>
    ''' The leading backslash allows plain string appending; Path.Combine would treat a rooted
    ''' second part as replacing the first.
    ''' </summary>
    Public Const PROJECT_PARENTFOLDER As String = "\EV1000"
    Public Const PROJECT_FOLDER As String = "LoopProjects"
    Public Const PROJECT_BEST_PARENTFOLDER As String = "\EV1000"
    Public Const PROJECT_BEST_FOLDER As String = "Projects"
    Public Const PROJECT_BEST_WAVE_FOLDER As String = "MESSAGES ARCHIVE"

    ''' <summary>
    ''' Both resolve to the current user's Documents folder at initialization and can be reassigned
    ''' independently.
    ''' </summary>
    Public DOC_PATH As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    Public DOC_PATH_BEST As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

End Module
