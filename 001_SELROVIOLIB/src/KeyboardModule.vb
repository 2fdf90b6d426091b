' Models keyboard units and their keys as value-type structures and moves them to and from XML. A
' Keyboard holds a List of tKey slots whose count is fixed by the keyboard type in init_keys, and
' each tKey pairs a key role with an execution pack. save_xml writes a Keyboard as an element
' named from uniqueID, with field children and a Keys block, and load_xml reads the same shape
' back, rebuilding the key list before filling it. Because tKey is a structure, a key taken from
' the list is a copy, and changes reach the list only through set_key.
Imports System.Xml

Public Module KeyboardModule

    ''' <summary>
    ''' One key slot: its role in type and the pack it runs in exPACK. save_xml and load_xml write
    ''' and read the pair as sibling Type and EXEC_PACK elements.
    ''' </summary>
    Public Structure tKey
        Public type As header.KeyType
        Public exPACK As exec_pack.execPack

        ''' <summary>
        ''' Unrecognised text, including an empty string, falls back to NONE, so a bad Type element
        ''' loads as an empty key rather than failing.
        ''' </summary>
        Public Function conv_to_key_type(ByVal type_text As String) As header.KeyType
            Select Case type_text
                Case "ALARM_KEY"
                    Return header.KeyType.ALARM_KEY
                Case "ALL_KEY"
                    Return header.KeyType.ALL_KEY
                Case "MIC_KEY"
                    Return header.KeyType.MIC_KEY
                Case "MESSAGE_KEY"
                    Return header.KeyType.MESSAGE_KEY
                Case "MUSIC_KEY"
                    Return header.KeyType.MUSIC_KEY
                Case "DIALER_KEY"
                    Return header.KeyType.DIALER_KEY
                Case "ETH_KEY"
                    Return header.KeyType.ETH_KEY
                Case "CMD_KEY"
                    Return header.KeyType.CMD_KEY
                Case Else
                    Return header.KeyType.NONE
            End Select
        End Function

        ''' <summary>
        ''' Inverse of conv_to_key_type: each member it names maps back to the same text. Anything
        ''' else yields "NONE", which conv_to_key_type also reads as NONE.
        ''' </summary>
        Public Function conv_from_key_type(ByVal key_type As header.KeyType) As String
            Select Case key_type
                Case header.KeyType.ALARM_KEY
                    Return "ALARM_KEY"
                Case header.KeyType.ALL_KEY
                    Return "ALL_KEY"
                Case header.KeyType.MIC_KEY
                    Return "MIC_KEY"
                Case header.KeyType.MESSAGE_KEY
                    Return "MESSAGE_KEY"
                Case header.KeyType.MUSIC_KEY
                    Return "MUSIC_KEY"
                Case header.KeyType.DIALER_KEY
                    Return "DIALER_KEY"
                Case header.KeyType.ETH_KEY
                    Return "ETH_KEY"
                Case header.KeyType.CMD_KEY
                    Return "CMD_KEY"
                Case Else
                    Return "NONE"
            End Select
        End Function

        Public Sub new_key()
            type = header.KeyType.NONE
            exPACK.init_pack(header.PackType.NONE, False)
        End Sub

        ''' <summary>
        ''' EXEC_PACK is read only for non-NONE keys, matching save_xml, which writes it only in
        ''' that case. A missing Type child makes the indexer return Nothing, and the InnerText
        ''' access then throws.
        ''' </summary>
        Public Sub load_xml(ByVal myOpKEY As XmlNode)
            type = conv_to_key_type(myOpKEY("Type").InnerText)
            If Not type.Equals(header.KeyType.NONE) Then
                exPACK.loadXML(myOpKEY("EXEC_PACK"))
            End If
        End Sub

        Public Sub save_xml(ByRef writer As XmlTextWriter)
            writer.WriteStartElement("Type")
            writer.WriteString(conv_from_key_type(type))
            writer.WriteEndElement()
            ' Empty keys stop after Type, so their XML has no EXEC_PACK element.
            If type = header.KeyType.NONE Then Return
            writer.WriteStartElement("EXEC_PACK")
            exPACK.reportXML(writer)
            writer.WriteEndElement()
        End Sub

        Public Sub setTOALL()
            type = header.KeyType.ALL_KEY
        End Sub

        Public Sub setDEST(ByVal newD As String)
            exPACK.destination = newD
        End Sub

        ''' <summary>
        ''' Unlike new_key, the pack gets the given type while the key role stays NONE. init_keys
        ''' uses this to build the KBDD dialer slot before it sets the role.
        ''' </summary>
        Public Sub emptyKEY(ByVal packType As header.PackType)
            type = header.KeyType.NONE
            exPACK.init_pack(packType, False)
        End Sub

        ''' <summary>
        ''' Clears the role and each pack field one by one; priority goes back to 5 rather than
        ''' zero.
        ''' </summary>
        Public Sub DeleteKey()
            setTYPE(header.KeyType.NONE)
            exPACK.destination = ""
            exPACK.name = ""
            exPACK.payload = Nothing
            exPACK.priority = 5
            exPACK.type = header.PackType.NONE
        End Sub

        Public Sub setEXPACK(ByVal newEP As exec_pack.execPack)
            exPACK = newEP
        End Sub

        Public Sub setTYPE(ByVal newNN As header.KeyType)
            type = newNN
        End Sub

        Public Function get_key_type() As header.KeyType
            Return type
        End Function

    End Structure

    ''' <summary>
    ''' One keyboard unit. keys is a List, which is a reference type, so copies of this structure
    ''' share the same list and see each other's changes to it.
    ''' </summary>
    Public Structure Keyboard
        Public keys As List(Of tKey)
        Private HwId As String
        Private bus_id As String
        Public name As String
        Public type As header.KbdType
        Public checkMIC As Boolean

        Public xPOS As Integer
        Public yPOS As Integer
        ''' <summary>
        ''' Also names the XML element on save (K plus the number) and is read back from that name
        ''' on load.
        ''' </summary>
        Public uniqueID As Long

        ''' <summary>
        ''' Tests the pack type, not the key role, so a key whose role is NONE but whose pack was
        ''' typed by emptyKEY still counts.
        ''' </summary>
        Public Function AtLeastOneKeysIsValid() As Boolean
            Dim k As Integer
            For k = 0 To keys.Count - 1
                If Not keys(k).exPACK.type = header.PackType.NONE Then
                    Return True
                End If
            Next k
            Return False
        End Function

        ''' <summary>
        ''' Averages the sound settings over keys whose pack type is not NONE. Each division gives a
        ''' Double that is rounded to even when stored in the Integer: vol values 2 and 3 give 2.5,
        ''' which is stored as a mean of 2. With no such key, validCount stays 0, the division is
        ''' skipped and all four outputs remain 0.
        ''' </summary>
        Public Sub GetEqualizerMeanValues(ByRef vol As Integer, ByRef bass As Integer, ByRef mid As Integer, ByRef treb As Integer)
            Dim k As Integer
            Dim validCount As Integer = 0
            vol = 0
            bass = 0
            mid = 0
            treb = 0
            For k = 0 To keys.Count - 1
                Dim soundPAyload As exec_pack.soundPak = keys(k).exPACK.payload
                If Not keys(k).exPACK.type = header.PackType.NONE Then
                    vol += soundPAyload.vol
                    bass += soundPAyload.bass
                    mid += soundPAyload.mid
                    treb += soundPAyload.treb
                    validCount += 1
                End If
            Next k
            If validCount Then
                vol = vol / validCount
                bass = bass / validCount
                mid = mid / validCount
                treb = treb / validCount
            End If
        End Sub

        ''' <summary>
        ''' Writes the same four values into each key whose pack type is not NONE. keys(k) yields a
        ''' copy of the structure, so the edited copy is stored back with set_key; changing keys(k)
        ''' directly would not alter the list.
        ''' </summary>
        Public Sub UpdateEqualizerValues(ByVal vol As Integer, ByVal bass As Integer, ByVal mid As Integer, ByVal treb As Integer)
            Dim k As Integer
            For k = 0 To keys.Count - 1
                If Not keys(k).exPACK.type = header.PackType.NONE Then
                    Dim soundPAyload As exec_pack.soundPak = keys(k).exPACK.payload
                    soundPAyload.vol = vol
                    soundPAyload.bass = bass
                    soundPAyload.mid = mid
                    soundPAyload.treb = treb
                    Dim nPack As KeyboardModule.tKey = keys(k)
                    nPack.exPACK.payload = soundPAyload
                    set_key(k, nPack)
                End If
            Next k
        End Sub

        ''' <summary>
        ''' Builds an HTML fragment in three parts. First come header lines for name, bus, id and
        ''' the mic check, then a blank line. Last comes a block for each key whose role is not
        ''' NONE, numbered from 1. All line breaks, including those inside each pack description,
        ''' become &lt;BR&gt; at the end.
        ''' </summary>
        Public Function get_description() As String
            Dim DESC As New System.Text.StringBuilder
            DESC.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(154), name))
            DESC.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(227), get_bus))
            DESC.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(160), get_id))

            If checkMIC = True Then
                DESC.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(231), Funzioni.GetMess(192)))
            Else
                DESC.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(231), Funzioni.GetMess(193)))
            End If
            DESC.AppendLine()

            Dim k As Integer
            For k = 0 To keys.Count - 1
                Dim kKEY As tKey = keys(k)
                If Not kKEY.type.Equals(header.KeyType.NONE) Then
                    DESC.AppendLine(String.Format("{0} {1}", Funzioni.GetMess(139), k + 1))
                    DESC.AppendLine(kKEY.exPACK.get_description)
                End If
            Next k

            DESC.Replace(vbNewLine, "<BR>")
            Return DESC.ToString
        End Function

        ''' <summary>
        ''' Unknown text maps to NONE, so the "ERR" written by convert_from_type reads back as NONE.
        ''' </summary>
        Public Function convert_to_type(ByVal type_text As String) As header.KbdType
            Select Case type_text
                Case "KBDD"
                    Return header.KbdType.KBDD
                Case "KBD1"
                    Return header.KbdType.KBD1
                Case "KBD6"
                    Return header.KbdType.KBD6
                Case "KBVVF"
                    Return header.KbdType.KBVVF
                Case "KBVVFP"
                    Return header.KbdType.KBVVFP
                Case "KBISP1000"
                    Return header.KbdType.KBISP1000
                Case "KBATI1000"
                    Return header.KbdType.KBATI1000
                Case Else
                    Return header.KbdType.NONE
            End Select
        End Function

        Public Function convert_from_type(ByVal kbd_type As header.KbdType) As String
            Select Case kbd_type
                Case header.KbdType.KBDD
                    Return "KBDD"
                Case header.KbdType.KBD1
                    Return "KBD1"
                Case header.KbdType.KBD6
                    Return "KBD6"
                Case header.KbdType.KBVVF
                    Return "KBVVF"
                Case header.KbdType.KBVVFP
                    Return "KBVVFP"
                Case header.KbdType.KBISP1000
                    Return "KBISP1000"
                Case header.KbdType.KBATI1000
                    Return "KBATI1000"
                Case Else
                    Return "ERR"
            End Select
        End Function

        Public Sub set_hwid(ByVal _hwid As String)
            HwId = _hwid
        End Sub

        Public Sub set_name(ByVal _name As String)
            name = _name
        End Sub

        Public Function get_name() As String
            Return name
        End Function

        Public Function get_busid() As String
            Return bus_id
        End Function

        ''' <summary>
        ''' Copies the elements into the existing list rather than keeping the caller's list. keys
        ''' must therefore already be set, and a list shared with other copies is refilled in place.
        ''' </summary>
        Public Sub set_keys(ByVal _keys As List(Of tKey))
            keys.Clear()
            Dim k As Integer
            For k = 0 To _keys.Count - 1
                Dim kKEY As tKey = _keys(k)
                keys.Add(kKEY)
            Next k
        End Sub

        Public Function get_keys() As List(Of tKey)
            Return keys
        End Function

        Public Sub set_type(ByVal _type As header.KbdType)
            type = _type
        End Sub

        Public Function get_type() As header.KbdType
            Return type
        End Function

        Public Sub set_checkMic(ByVal _chmic As Boolean)
            checkMIC = _chmic
        End Sub

        Public Function get_checkMic() As Boolean
            Return checkMIC
        End Function

        ''' <summary>
        ''' bus_id holds bus and id joined by a dot, as in "2.7". set_id keeps the part before the
        ''' first dot, so set_id("9") turns "2.7" into "2.9". A bus_id with no dot makes index 1
        ''' fail in set_bus and get_id.
        ''' </summary>
        Public Sub set_id(ByVal _id As String)
            bus_id = bus_id.Split(".")(0) & "." & _id
        End Sub

        Public Sub set_bus(ByVal _bus As String)
            ' Keeps the part after the first dot, so set_bus("4") on "2.7" gives "4.7".
            bus_id = _bus & "." & (bus_id.Split("."))(1)
        End Sub

        Public Function get_bus() As String
            Return bus_id.Split(".")(0)
        End Function

        Public Function get_id() As String
            Return bus_id.Split(".")(1)
        End Function

        ''' <summary>
        ''' Replaces the slot at key_id and leaves the list length unchanged. key_id must be from 0
        ''' to Count - 1, or RemoveAt throws.
        ''' </summary>
        Public Sub set_key(ByVal key_id As Integer, ByVal key As tKey)
            keys.RemoveAt(key_id)
            keys.Insert(key_id, key)
        End Sub

        ''' <summary>
        ''' Expects at least two elements, x first and then y.
        ''' </summary>
        Public Sub set_position(ByVal kbdpos As Integer())
            xPOS = kbdpos(0)
            yPOS = kbdpos(1)
        End Sub

        ''' <summary>
        ''' Reads the whole keyboard from XML; load_xml sets type again and rebuilds keys from it.
        ''' </summary>
        Public Sub New(ByVal kXml As XmlElement)
            type = convert_to_type(kXml("Type").InnerText)
            load_xml(kXml)
        End Sub

        Public Sub New(ByVal kTYPE As header.KbdType)
            ' Keeps the first four bytes of the current tick count as produced by BitConverter.
            ' The id is therefore a 32-bit value that may be negative, stored widened in a Long.
            uniqueID = BitConverter.ToInt32(BitConverter.GetBytes(DateAndTime.Now.Ticks), 0)

            ' Set before the names below so that they embed it, e.g. "BM1T-VA_0.0". Types with no
            ' case here leave name as Nothing.
            bus_id = "0.0"
            type = kTYPE
            Select Case kTYPE
                Case header.KbdType.KBD1
                    name = "BM1T-VA_" & bus_id
                Case header.KbdType.KBD6
                    name = "BM7T-VA_" & bus_id
                Case header.KbdType.KBDD
                    name = "BMD-VA_" & bus_id
                Case header.KbdType.KBVVF
                    name = "VVF-SA_" & bus_id
            End Select

            init_keys()
        End Sub

        ''' <summary>
        ''' Takes keys by reference, so both keyboards then share one list. xPOS, yPOS and uniqueID
        ''' are left unchanged.
        ''' </summary>
        Public Sub load_from_other_kbd(ByVal k As Keyboard)
            Me.HwId = k.HwId
            Me.bus_id = k.bus_id
            Me.name = k.name
            Me.checkMIC = k.checkMIC
            Me.keys = k.keys
            Me.type = k.type
        End Sub

        ''' <summary>
        ''' Always replaces keys with a new list sized by type. The single-key types get one slot,
        ''' KBD6 gets seven (0 To 6), KBDD gets five, and any other type gets none. The fifth KBDD
        ''' slot is preset as a dialer key with a sound pack; the other slots are default
        ''' structures.
        ''' </summary>
        Public Sub init_keys()
            keys = New List(Of tKey)
            Select Case type
                Case header.KbdType.KBD1
                    keys.Add(New tKey)
                Case header.KbdType.KBVVF
                    keys.Add(New tKey)
                Case header.KbdType.KBVVFP
                    keys.Add(New tKey)
                Case header.KbdType.KBISP1000
                    keys.Add(New tKey)
                Case header.KbdType.KBATI1000
                    keys.Add(New tKey)
                Case header.KbdType.KBD6
                    For k As Integer = 0 To 6
                        keys.Add(New tKey)
                    Next k
                Case header.KbdType.KBDD
                    For k As Integer = 0 To 3
                        keys.Add(New tKey)
                    Next k
                    Dim cmdKey As New tKey()
                    cmdKey.emptyKEY(header.PackType.SOUND_PACKET)
                    cmdKey.setTYPE(header.KeyType.DIALER_KEY)
                    keys.Add(cmdKey)
            End Select
        End Sub

        Public Sub load_xml(ByVal myOpKD As XmlNode)
            xPOS = CInt(myOpKD("X_POS").InnerText)
            yPOS = CInt(myOpKD("Y_POS").InnerText)
            ' Recovers the id from the element name written by save_xml, so "K-123" gives -123.
            uniqueID = CLng(myOpKD.Name.TrimStart("K"))
            ' BUS_ID is stored with an underscore in place of the dot, e.g. "2_7" for "2.7".
            bus_id = myOpKD("BUS_ID").InnerText.Replace("_", ".")
            ' type must be set before load_keys_xml runs, because init_keys sizes the list from
            ' it.
            type = convert_to_type(myOpKD("Type").InnerText)
            name = myOpKD("Name").InnerText
            ' Matches the text Boolean.ToString writes in save_xml; any other text gives False.
            checkMIC = (myOpKD("CheckMIC").InnerText = "True")
            load_keys_xml(myOpKD("Keys"))
            HwId = myOpKD("HwID").InnerText
        End Sub

        ''' <summary>
        ''' load_xml finds these children by name, so their order matters only for the key elements
        ''' inside Keys.
        ''' </summary>
        Public Sub save_xml(ByRef writer As XmlTextWriter)
            writer.WriteStartElement("K" & uniqueID.ToString())

            writer.WriteStartElement("X_POS")
            writer.WriteString(xPOS.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Y_POS")
            writer.WriteString(yPOS.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("BUS_ID")
            writer.WriteString(bus_id.Replace(".", "_"))
            writer.WriteEndElement()

            writer.WriteStartElement("Type")
            writer.WriteString(convert_from_type(type))
            writer.WriteEndElement()

            writer.WriteStartElement("Name")
            writer.WriteString(name)
            writer.WriteEndElement()

            writer.WriteStartElement("CheckMIC")
            writer.WriteString(checkMIC.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Keys")
            save_key_xml(writer)
            writer.WriteEndElement()

            writer.WriteStartElement("HwID")
            writer.WriteString(HwId)
            writer.WriteEndElement()

            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Resets slot i to a fresh NONE key with a NONE pack; i must be a valid index.
        ''' </summary>
        Public Sub new_key(ByVal i As Integer)
            Dim k As New tKey
            k.new_key()
            set_key(i, k)
        End Sub

        ''' <summary>
        ''' Starts from the default slots for the current type and overwrites them in document
        ''' order, ignoring child names. Slots with no matching child keep their defaults, such as
        ''' the KBDD dialer key. More children than slots makes RemoveAt throw.
        ''' </summary>
        Public Sub load_keys_xml(ByVal keyNODE As XmlNode)
            init_keys()
            Dim k As Integer
            For k = 0 To keyNODE.ChildNodes.Count - 1
                Dim kKEY As New tKey
                kKEY.load_xml(keyNODE.ChildNodes(k))
                keys.RemoveAt(k)
                keys.Insert(k, kKEY)
            Next k
        End Sub

        ''' <summary>
        ''' Names each child K plus its zero-based index; load_keys_xml uses only their order.
        ''' </summary>
        Public Sub save_key_xml(ByRef writer As XmlWriter)
            Dim k As Integer
            For k = 0 To keys.Count - 1
                Dim kKEY As tKey = keys(k)
                writer.WriteStartElement("K" & k.ToString)
                kKEY.save_xml(writer)
                writer.WriteEndElement()
            Next k

        End Sub

    End Structure

End Module
