' Shared state and helpers for the rest of the library. It holds the project manager, working
' directories, the message table, display labels and the USB manager as module fields. GetMess
' looks up text in the shared Messages list, and both audio-type converters and both
' destination-name functions rely on it, so they yield empty or fallback text while that list is
' short. mask and unmask are inverse hex transforms keyed by a repeating eight-character key, and
' encPWD and decPWD wrap them with a fixed key and space padding. ask_serial performs a single
' request through the shared UsbManager.
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.header
Imports USB_LIB.USB_CTL
Imports System.Text
Imports System.IO
Public Module Funzioni

#Region "BussolaSYSTEM"
#Region "ENUM"
    ''' <summary>
    ''' NATION ENUM CODE
    ''' </summary>
    Public Enum LanguageType As Integer
        ENG = 0
        ITA = 1
    End Enum
#End Region

#Region "VARIABLE"
    Public projectFILE As FileInfo
    ''' <summary>
    ''' The single project instance that the destination lookups and get_all_user_groups query.
    ''' </summary>
    Public ProjMan As New project
    Public projectDIR As DirectoryInfo
    Public tmpDIR As DirectoryInfo
    Public repoSLUInfo As DirectoryInfo
    ''' <summary>
    ''' Indexed by GetMess; any index at or past Count reads back as an empty string.
    ''' </summary>
    Public Messages As New List(Of String)

    Public totPEID As Integer = 0
    Public serialID As String = ""
    Public labelZACA As String = "ZAC A"
    Public labelZACAB As String = "ZAC AB"
    Public labelMML As String = "MCM-EV"
    Public labelMIU As String = "MIU-EV"
    ''' <summary>
    ''' One USB_IO shared by the whole module; WithEvents lets Handles clauses bind to its events.
    ''' </summary>
    Public WithEvents UsbManager As New USB_IO
#End Region

    ''' <summary>
    ''' Elements are compared with late-bound &lt;&gt;, so values of different numeric types can
    ''' still compare equal. A length mismatch gives False, two empty arrays give True, and both
    ''' arguments must be non-null because Length is read.
    ''' </summary>
    Public Function TSTeq(ByVal ar1 As Array, ByVal ar2 As Array) As Boolean
        ' Verifica se hanno gli stessi elementi
        Dim i As Integer
        If Not ar1.Length = ar2.Length Then Return False
        For i = 0 To ar1.Length - 1
            If ar1(i) <> ar2(i) Then Return False
        Next
        Return True
    End Function

#Region "FUNCTION"

    ''' <summary>
    ''' Returns "" instead of throwing when Index is at or beyond the list size.
    ''' </summary>
    Public Function GetMess(ByVal Index As Integer) As String
        Dim mess As String = ""
        If (Index < Funzioni.Messages.Count) Then
            mess = Funzioni.Messages.Item(Index)
        End If
        Return mess
    End Function

    ''' <summary>
    ''' Reverses mask by reading d two hex digits at a time and subtracting the code of key
    ''' character i Mod 8. For example, pair "72" is 114, and 114 minus a key code of 49 gives 65,
    ''' which is "A". The value "-" passes through unchanged, and an empty d gives "" because the
    ''' loop bound becomes -1.
    ''' </summary>
    Public Function unmask(ByVal k As String, ByVal d As String) As String
        Dim rit As String = ""
        Dim lo As Long = 0
        Dim v As Integer = 0
        Dim i As Integer = 0

        If d = "-" Then Return d

        ' The bound for a 16-digit input is 7, so it yields eight characters.
        For i = 0 To CInt(d.Length / 2 - 1)
            lo = CLng("&H" & d.Chars((2 * i)) & d.Chars((2 * i) + 1))
            v = Asc(k.Chars(i Mod 8))
            rit = rit & Chr(CInt(lo - v))
        Next

        Return rit
    End Function
    ''' <summary>
    ''' Adds each character code to the key code at position i Mod 8 and writes the sum in hex,
    ''' padded to two digits. The key needs at least eight characters. The round trip through unmask
    ''' holds only while every sum stays at or below 255, so each character takes exactly two
    ''' digits.
    ''' </summary>
    Public Function mask(ByVal k As String, ByVal d As String) As String
        Dim rit As String = ""
        Dim v As Integer = 0
        Dim i As Integer = 0


        For i = 0 To d.Length - 1
            v = Asc(k.Chars(i Mod 8)) + Asc(d.Chars(i))
            rit = rit & Hex(v).PadLeft(2, "0"c)

        Next

        Return rit
    End Function
    Public Function decPWD(ByVal pwd As String) As String
        Dim dec As String = ""
        If pwd = "" Then Return ""
        ' decPWD uses the same fixed key as encPWD, then strips all spaces, which removes the
        ' padding encPWD added as well as any space in the original.
        dec = unmask("19832010", pwd)
        Return dec.Replace(" ", "")

    End Function
    Public Function encPWD(ByVal pwd As String) As String
        Dim enc As String = ""
        If pwd = "" Then Return ""
        ' Left padding makes short passwords eight characters long, so "1234" becomes "    1234"
        ' and encodes to 16 hex digits. Longer passwords are not truncated.
        enc = mask("19832010", pwd.PadLeft(8, " "c))
        Return enc

    End Function

    ''' <summary>
    ''' Requires exactly nDigits characters, each accepted by Char.IsNumber, which also accepts
    ''' non-ASCII numeric characters. "12a4" with 4 gives False, and "" with 0 gives True.
    ''' </summary>
    Public Function ValidatePWD(ByVal Pwd As String, ByVal nDigits As Integer) As Boolean
        If Pwd.Length = nDigits Then
            Dim i As Integer
            For i = 0 To nDigits - 1
                If Not Char.IsNumber(Pwd.Chars(i)) Then Return False
            Next
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks run in order: a "G:" prefix resolves to the user group name, "F:F:F" maps to message
    ''' 183, an "ALL_" prefix collapses to "ALL", and anything else is returned unchanged.
    ''' </summary>
    Public Function get_destination_name(addr As String) As String
        If addr = "" Then Return addr
        If addr.StartsWith("G:") Then
            Return ProjMan.get_user_group(addr).name
        ElseIf addr = "F:F:F" Then
            Return GetMess(183)
        ElseIf addr.StartsWith("ALL_") Then
            Return "ALL"
        Else
            Return addr
        End If
    End Function
    ''' <summary>
    ''' Same as get_destination_name, but groups use the "GL:" prefix and ordinary addresses are
    ''' resolved through get_zac for the given plant.
    ''' </summary>
    Public Function get_destination_name_loop(addr As String, impianto As plant.tPLANT) As String
        If addr = "" Then Return addr
        If addr.StartsWith("GL:") Then
            Return ProjMan.get_user_group(addr).name
        ElseIf addr = "F:F:F" Then
            Return GetMess(183)
        ElseIf addr.StartsWith("ALL_") Then
            Return "ALL"
        Else
            Return ProjMan.get_zac(addr, impianto)
        End If
    End Function
    ''' <summary>
    ''' CMD variants reuse the base message with a "CMD-" prefix, TONE and BEEP use fixed English
    ''' text, and every other member falls back to message 211.
    ''' </summary>
    Public Function convert_audio_names_type(audio As header.AudioType) As String
        Select Case audio
            Case header.AudioType.MIC
                Return GetMess(176)
            Case header.AudioType.MSG_ZAC_0
                Return GetMess(169)
            Case header.AudioType.MSG_ZAC_1
                Return GetMess(170)
            Case header.AudioType.ETH
                Return GetMess(177)
            Case header.AudioType.MUSIC
                Return GetMess(43)
            Case header.AudioType.WAVE_FILE
                Return GetMess(178)
            Case header.AudioType.WAVE_ETH
                Return GetMess(416)
            Case header.AudioType.CMD_WAV_FILE
                Return "CMD-" & GetMess(178)
            Case header.AudioType.CMD_MSG_ZAC_0
                Return "CMD-" & GetMess(169)
            Case header.AudioType.CMD_MSG_ZAC_1
                Return "CMD-" & GetMess(170)
            Case header.AudioType.TONE
                Return "Tone"
            Case header.AudioType.BEEP
                Return "Beep"
            Case Else
                Return GetMess(211)
        End Select
    End Function
    ''' <summary>
    ''' Yields one item per group in get_user_groups order, with key fakebus and description
    ''' "fakebus - name".
    ''' </summary>
    Public Function get_all_user_groups() As List(Of Types.BusItem)
        Dim tmp As New List(Of Types.BusItem)
        Dim lista As grp.tGRP() = ProjMan.get_user_groups
        Dim tmpBus As Types.BusItem
        For Each tmpGrp As grp.tGRP In lista
            tmpBus.key = tmpGrp.fakebus
            tmpBus.description = tmpGrp.fakebus & " - " & tmpGrp.name
            tmp.Add(tmpBus)
        Next
        Return tmp
    End Function
    ''' <summary>
    ''' Inverse of convert_audio_names_type. Select Case takes the first match, so identical message
    ''' texts resolve to the earlier case. With an empty message table every GetMess returns "", so
    ''' empty text maps to MIC.
    ''' </summary>
    Public Function convert_audio_type_names(ByVal text_name As String) As header.AudioType
        Select Case text_name
            Case Funzioni.GetMess(176) ' MIC
                Return header.AudioType.MIC
            Case Funzioni.GetMess(169) ' ZAC
                Return header.AudioType.MSG_ZAC_0
            Case Funzioni.GetMess(170) ' ZAC-B
                Return header.AudioType.MSG_ZAC_1
            Case Funzioni.GetMess(177) ' ETH
                Return header.AudioType.ETH
            Case Funzioni.GetMess(43) ' MUS
                Return header.AudioType.MUSIC
            Case Funzioni.GetMess(178) ' WAVE
                Return header.AudioType.WAVE_FILE
            Case "CMD-" & Funzioni.GetMess(178) ' WAVE
                Return header.AudioType.CMD_WAV_FILE
            Case "CMD-" & Funzioni.GetMess(169) ' ZAC
                Return header.AudioType.CMD_MSG_ZAC_0
            Case "CMD-" & Funzioni.GetMess(170) ' ZAC-B
                Return header.AudioType.CMD_MSG_ZAC_1
            Case Funzioni.GetMess(416)
                Return header.AudioType.WAVE_ETH
            Case "Tone"
                Return header.AudioType.TONE
            Case "Beep"
                Return header.AudioType.BEEP
            Case Else
                Return header.AudioType.NONE
        End Select
    End Function
    ''' <summary>
    ''' Two bytes in machine byte order; on little-endian machines 258 becomes {2, 1}.
    ''' </summary>
    Public Function convNUM(num As Short) As Byte()
        Return BitConverter.GetBytes(num)
    End Function

    ''' <summary>
    ''' Sends command 35 with no payload. On USB_RX_OK it reads the first four reply bytes as a
    ''' UInt32 and converts it implicitly to decimal text; any other state returns "".
    ''' </summary>
    Public Function ask_serial() As String
        Dim ris As String = ""
        Dim ok As USB_RX_STATE
        ok = UsbManager.send_to_usb(35, Nothing)
        If ok = USB_RX_STATE.USB_RX_OK Then ris = BitConverter.ToUInt32(UsbManager.get_usb_rx_data(), 0)
        Return ris
    End Function

#End Region
#End Region

End Module
