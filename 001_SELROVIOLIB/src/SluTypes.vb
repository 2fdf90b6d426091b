' Models one SLU unit as a value-type record: its identity, screen position, audio bus settings,
' two GPI configurations, a table of slot modules and a table of keyboards. load_xml fills the
' record from an XML node and save_xml writes the same element names back, so the two must be
' changed together. save_xml_file wraps save_xml in a root element and writes the result to disk.
' The slot and keyboard helpers read and update the two Hashtables in place. Keyboards are always
' edited by fetching, changing and writing the entry back through set_kbd.
Imports System.IO
Imports System.Text

Public Module SluTypes
    ''' <summary>
    ''' Because this is a Structure, copies share the same slot and KBDS Hashtable instances but not
    ''' the scalar fields, so changes to name, positions or flags on a copy are lost. A
    ''' parameterless New leaves both tables Nothing, and most members then fail, so units should
    ''' come from New(_bus).
    ''' </summary>
    Public Structure SluUnit


        Public id As String
        Public name As String
        Public bus As String
        ''' <summary>
        ''' Keyed by boxed Integer slot index, which RightSlotIsEmpty treats as 0 to 7; values are
        ''' tZAC, SacBusInfo or MmlBus, and lookups must also use Integer keys.
        ''' </summary>
        Public slot As Hashtable
        Public Const musicbus As Integer = 3
        Public kbd As Types.audioBUS
        Public aux As Types.audioBUS
        Public hasBCK As Boolean
        Public hasSHR As Boolean
        Public gpi0 As Types.gpiconf
        Public gpi1 As Types.gpiconf
        ''' <summary>
        ''' Keyed by the Keyboard's Long uniqueID; a boxed Integer with the same value is a
        ''' different Hashtable key, so callers must pass Long.
        ''' </summary>
        Public KBDS As Hashtable
        Public xPOS As Integer
        Public yPOS As Integer
        Public aux2 As Types.audioBUS
        Public slu_loop_id As Integer

        ''' <summary>
        ''' An index past 7 counts as occupied, so SlotINT 7 returns False. bIsMML is only written
        ''' when the next slot exists; on an empty or out-of-range slot it keeps the caller's value.
        ''' </summary>
        Function RightSlotIsEmpty(ByVal SlotINT As Integer, ByRef bIsMML As Boolean) As Boolean
            Dim nextsint As Integer

            nextsint = SlotINT + 1
            If nextsint >= 8 Then
                Return False
            Else
                If slot.ContainsKey(nextsint) Then
                    If TypeOf slot.Item(nextsint) Is MmlBus Then bIsMML = True Else bIsMML = False
                    Return False
                Else
                    Return True
                End If
            End If

        End Function

        ''' <summary>
        ''' Sets Sac.name to "" when the next slot is empty. For SlotINT 7, slot.Item(8) returns
        ''' Nothing, which fails the TypeOf test, so Sac stays unchanged. A non-SAC neighbour also
        ''' leaves it unchanged.
        ''' </summary>
        Public Sub GetNextSAC(ByRef Sac As SacBusInfo, ByVal SlotINT As Integer)
            Dim bIsMML As Boolean

            If RightSlotIsEmpty(SlotINT, bIsMML) Then
                Sac.name = ""
            ElseIf TypeOf slot.Item(SlotINT + 1) Is SacBusInfo Then
                Sac = slot.Item(SlotINT + 1)
            End If
        End Sub
        ''' <summary>
        ''' Relies on the bIsMML flag filled by RightSlotIsEmpty. The local starts False, so at
        ''' SlotINT 7 or beside a non-MML module Mml is left as passed in.
        ''' </summary>
        Public Sub GetNextMML(ByRef Mml As MmlBus, ByVal SlotINT As Integer)
            Dim bIsMML As Boolean

            If RightSlotIsEmpty(SlotINT, bIsMML) Then
                Mml.name = ""
            ElseIf bIsMML Then
                Mml = slot.Item(SlotINT + 1)
            End If
        End Sub


        ''' <summary>
        ''' Assigns whatever the next slot holds with no type or range check, unlike GetPrevZAC, so
        ''' callers must already know it is a tZAC.
        ''' </summary>
        Public Sub GetNextZAC(ByRef Zac As tZAC, ByVal SlotINT As Integer)
            Zac = slot.Item(SlotINT + 1)
        End Sub

        Public Sub GetPrevZAC(ByRef zac As tZAC, ByVal SlotINT As Integer)
            If TypeOf slot.Item(SlotINT - 1) Is tZAC Then
                zac = slot.Item(SlotINT - 1)
            End If
        End Sub

        ''' <summary>
        ''' Builds one line for each of the following: ZAC count, the BCK flag, the SHR flag and the
        ''' two GPIs, using message texts from Funzioni.GetMess. Message 193 serves both the false
        ''' flag value and a disabled GPI. The GPIs are labelled 1 and 2 for gpi0 and gpi1.
        ''' AppendLine's CRLF breaks are then swapped for &lt;BR&gt; so the text can be shown as
        ''' markup.
        ''' </summary>
        Public ReadOnly Property description As String
            Get
                Dim stb As New StringBuilder
                stb.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(233), _
                                              slot.Values.OfType(Of tZAC)().Count))

                If hasBCK Then
                    stb.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(232), Funzioni.GetMess(192)))
                Else
                    stb.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(232), Funzioni.GetMess(193)))
                End If
                If hasSHR Then
                    stb.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(400), Funzioni.GetMess(192)))
                Else
                    stb.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(400), Funzioni.GetMess(193)))
                End If
                If gpi0.ENABLE = header.GPIEN.ENABLED Then
                    stb.AppendLine(gpi0.description(1))
                Else
                    stb.AppendLine(String.Format("{0} 1: {1}", Funzioni.GetMess(153), Funzioni.GetMess(193)))
                End If
                If gpi1.ENABLE = header.GPIEN.ENABLED Then
                    stb.AppendLine(gpi1.description(2))
                Else
                    stb.AppendLine(String.Format("{0} 2: {1}", Funzioni.GetMess(153), Funzioni.GetMess(193)))
                End If
                stb.Replace(vbCrLf, "<BR>")
                Return stb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Fetches by uid, updates one key and writes the keyboard back, so the table holds the
        ''' change even when the fetched entry is a copy. An unknown uid makes oKbd Nothing and the
        ''' call fails.
        ''' </summary>
        Public Sub edit_key(ByVal _kbdUID As Long, ByVal keyID As Integer, ByVal key As KeyboardModule.tKey)
            Dim oKbd As Keyboard

            oKbd = KBDS(_kbdUID)
            oKbd.set_key(keyID, key)
            set_kbd(_kbdUID, oKbd)
        End Sub
        ''Funzione che restituisce la tastiera che ha per indirizzo addr
        Function get_kbd_by_addr(ByVal addr As String) As Object
            ' Returns the first match in Hashtable enumeration order, which is not insertion
            ' order.
            For Each oKBD As Keyboard In KBDS.Values
                If oKBD.get_busid = addr Then Return oKBD
            Next
            Return Nothing
        End Function
        ''Restituisce la lista delle tastiere
        Public Function get_kbds() As ICollection
            ' The Values view stays linked to the table, so adding or removing keyboards while a
            ' caller enumerates it throws.
            Return KBDS.Values
        End Function

        Function get_sacs() As List(Of SacBusInfo)
            Return slot.Values.OfType(Of SacBusInfo)().ToList
        End Function

        Function get_mmls() As List(Of MmlBus)
            Return slot.Values.OfType(Of MmlBus)().ToList
        End Function


        Function get_zacs() As List(Of tZAC)
            Return slot.Values.OfType(Of tZAC)().ToList
        End Function

        Public Function get_zac(ByVal slotINT As Integer) As tZAC
            Return DirectCast(slot.Item(slotINT), tZAC)
        End Function

        ''' <summary>
        ''' Starts from 1 through MAXIMUM_KEYBOARD_BUS and removes IDs taken on the same bus, except
        ''' id so an edited keyboard keeps its own. Example: with a maximum of 4, bus 1 holding IDs
        ''' 2 and 3 and id 3, the result is [1, 3, 4]. The default id 0 keeps nothing extra.
        ''' </summary>
        Public Function get_valid_kbd_id(ByVal bus As Integer, Optional ByVal id As Integer = 0) As List(Of Integer)
            Dim valids As New List(Of Integer)
            For i As Integer = 1 To header.MAXIMUM_KEYBOARD_BUS
                valids.Add(i)
            Next

            ''via gli id già utilizzati
            For Each oKBD As Keyboard In KBDS.Values
                If CInt(oKBD.get_bus) = bus Then
                    If Not CInt(oKBD.get_id) = id Then
                        valids.Remove(CInt(oKBD.get_id))
                    End If
                End If
            Next
            Return valids
        End Function
        Public Function seek_kbd_by_id(ByVal uid As Long) As Keyboard
            If KBDS.ContainsKey(uid) Then
                Return KBDS.Item(uid)
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Hashtable.Remove ignores a missing key, so deleting an unknown uid does nothing.
        ''' </summary>
        Public Sub delete_kbd(ByVal uid As Long)
            KBDS.Remove(uid)
        End Sub
        ''' <summary>
        ''' Throws ArgumentException if uid is already present; set_kbd replaces instead.
        ''' </summary>
        Public Sub add_kbd(ByVal uid As Long, ByVal _kbd As Keyboard)
            KBDS.Add(uid, _kbd)
        End Sub


        ''' <summary>
        ''' Numbers of 128 or more carry into the first part, for example 128 gives "1.0".
        ''' </summary>
        Public Function kbd_bid_to_busid(ByVal bid As Integer) As String

            ' 122 is pinned to "0.122".
            If bid = 122 Then
                Return String.Format("{0}.{1}", 0, 122)
            End If

            ' 0 to 127 give "0.n" and 200 gives "1.72".
            Return String.Format("{0}.{1}", bid \ 128, bid Mod 128)
        End Function


        ''' <summary>
        ''' _kbdpos needs at least 111 entries, indexed by bus number 0 to 110. The keys "0.0"
        ''' through "0.110" are distinct, so the Add calls cannot collide.
        ''' </summary>
        Sub set_kbd_positions(ByVal _kbdpos As List(Of Integer()))
            Dim tempKbd As Hashtable

            tempKbd = New Hashtable
            For i As Integer = 0 To 110
                tempKbd.Add(kbd_bid_to_busid(i), _kbdpos(i))
            Next
            For Each k As String In tempKbd.Keys
                Dim uid As Long

                ' A uid of 0 means no keyboard has that bus address, so the If skips it. A
                ' keyboard whose uniqueID is 0 is therefore never repositioned here.
                uid = kbd_busid_to_uid(k)
                If uid Then
                    Dim currkbd As Keyboard

                    currkbd = DirectCast(KBDS(uid), Keyboard)
                    currkbd.set_position(tempKbd(k))
                    set_kbd(currkbd.uniqueID, currkbd)
                End If

            Next


        End Sub
        ''setta la posizione della tastiera nel monitor operatore
        Sub set_kbd_position(ByVal uid As Long, ByVal pos() As Integer)
            Dim currkbd As Keyboard

            currkbd = DirectCast(KBDS(uid), Keyboard)
            currkbd.set_position(pos)
            set_kbd(currkbd.uniqueID, currkbd)
        End Sub

        ''' <summary>
        ''' Remove then Add acts as insert-or-replace and never throws on an existing key.
        ''' </summary>
        Sub set_kbd(ByVal uid As Long, ByVal _kbd As Keyboard)
            KBDS.Remove(uid)
            KBDS.Add(uid, _kbd)
        End Sub

        Public Sub New(ByVal _bus As String)
            id = ""
            slu_loop_id = 0
            name = "Main SLU"
            bus = _bus
            slot = New Hashtable
            kbd = New Types.audioBUS
            aux = New Types.audioBUS
            gpi0 = New Types.gpiconf
            gpi1 = New Types.gpiconf
            ' Both GPIs start from the same SOUND_PACKET defaults until load_xml overwrites them.
            gpi0.init_gpi(header.PackType.SOUND_PACKET, False)
            gpi1.init_gpi(header.PackType.SOUND_PACKET, False)
            KBDS = New Hashtable
        End Sub
        ''' <summary>
        ''' slupos must have at least two elements, x then y.
        ''' </summary>
        Public Sub set_position(ByVal slupos() As Integer)
            xPOS = slupos(0)
            yPOS = slupos(1)
        End Sub

        ''' <summary>
        ''' Info, Keyboards_Parameter, AUX_Parameter, AUX2_Parameter, GPI_Parameter and Slots are
        ''' required; a missing one makes Item return Nothing and the read fails. Numeric fields
        ''' rely on implicit string conversion and throw on non-numeric text. Slots are added to the
        ''' existing table, so the method expects a fresh unit.
        ''' </summary>
        Public Sub load_xml(ByVal myOpSlu As Xml.XmlNode)
            id = myOpSlu.Item("Info").Item("HwID").InnerText
            name = myOpSlu.Item("Info").Item("Name").InnerText
            xPOS = myOpSlu.Item("Info").Item("X_POS").InnerText
            yPOS = myOpSlu.Item("Info").Item("Y_POS").InnerText
            ' Exact comparison with "True" makes any other text, including "true", read as False.
            ' HasSHR below uses CBool, which accepts either case.
            hasBCK = myOpSlu.Item("Info").Item("HasBCK").InnerText = "True"
            ' An absent HasSHR keeps the current value rather than forcing False.
            If Not myOpSlu.Item("Info").SelectSingleNode("HasSHR") Is Nothing Then
                hasSHR = CBool(myOpSlu.Item("Info").Item("HasSHR").InnerText)
            End If

            If Not myOpSlu.Item("Info").SelectSingleNode("SLU_LOOP_ID") Is Nothing Then
                slu_loop_id = myOpSlu.Item("Info").SelectSingleNode("SLU_LOOP_ID").InnerText
            Else
                slu_loop_id = 0
            End If

            kbd.en = myOpSlu.Item("Keyboards_Parameter").Item("Enabled").InnerText = "True"
            kbd.vol = myOpSlu.Item("Keyboards_Parameter").Item("Volume").InnerText
            kbd.mid = myOpSlu.Item("Keyboards_Parameter").Item("Mid").InnerText
            kbd.treb = myOpSlu.Item("Keyboards_Parameter").Item("Treble").InnerText
            kbd.bass = myOpSlu.Item("Keyboards_Parameter").Item("Bass").InnerText

            aux.en = myOpSlu.Item("AUX_Parameter").Item("Enabled").InnerText = "True"
            aux.vol = myOpSlu.Item("AUX_Parameter").Item("Volume").InnerText
            aux.bass = myOpSlu.Item("AUX_Parameter").Item("Bass").InnerText
            aux.mid = myOpSlu.Item("AUX_Parameter").Item("Mid").InnerText
            aux.treb = myOpSlu.Item("AUX_Parameter").Item("Treble").InnerText

            aux2.en = myOpSlu.Item("AUX2_Parameter").Item("Enabled").InnerText = "True"
            aux2.vol = myOpSlu.Item("AUX2_Parameter").Item("Volume").InnerText
            aux2.bass = myOpSlu.Item("AUX2_Parameter").Item("Bass").InnerText
            aux2.mid = myOpSlu.Item("AUX2_Parameter").Item("Mid").InnerText
            aux2.treb = myOpSlu.Item("AUX2_Parameter").Item("Treble").InnerText

            gpi0.loadXML(myOpSlu.Item("GPI_Parameter").Item("GPI0"))
            gpi1.loadXML(myOpSlu.Item("GPI_Parameter").Item("GPI1"))
            For i As Integer = 0 To myOpSlu.Item("Slots").ChildNodes.Count - 1
                Dim s As Xml.XmlNode

                s = myOpSlu.Item("Slots").ChildNodes(i)
                Dim slot_uid As String
                Dim slotType As String

                ' The first three characters are dropped and the rest is split on underscores; the
                ' third part becomes the slot key. Example: a name "ABC1_2_5" gives "1:2:5" and
                ' key 5.
                slot_uid = s.Name.Replace("_", ":").Substring(3)
                slotType = s.Item("Type").InnerText
                ' Entries with any other Type are skipped. Two entries with the same slot key make
                ' Hashtable.Add throw.
                If slotType = "ZAC" Then
                    Dim zac As New tZAC

                    zac.load_xml(s)
                    slot.Add(CInt(slot_uid.Split(":"c)(2)), zac)

                ElseIf slotType = "SAC" Then
                    Dim sac As New SacBusInfo

                    sac.load_xml(s)
                    slot.Add(CInt(slot_uid.Split(":"c)(2)), sac)
                ElseIf slotType = "MML" Then
                    Dim mml As New MmlBus

                    mml.load_xml(s)
                    slot.Add(CInt(slot_uid.Split(":"c)(2)), mml)
                End If


            Next

        End Sub

        Public Sub save_xml_file(ByVal filename As String)
            Dim mem_m As New IO.MemoryStream
            ' ASCII output means characters outside ASCII in names are not kept.
            Dim mywrt As New System.Xml.XmlTextWriter(mem_m, System.Text.Encoding.ASCII)

            mywrt.WriteStartDocument(True)
            mywrt.Formatting = System.Xml.Formatting.Indented
            mywrt.Indentation = 2
            mywrt.WriteStartElement("BPAUDIOPROJ")
            save_xml(mywrt)
            mywrt.WriteEndElement()

            mywrt.WriteEndDocument()
            ' Close flushes the writer into mem_m; ToArray still works on the closed MemoryStream,
            ' so the bytes must be read after this call.
            mywrt.Close()

            ' A plain copy goes to TempSave.xml in the temp folder. The file at filename gets the
            ' bytes Enc.Cripta returns for the text and the fixed key string.
            IO.File.WriteAllBytes(IO.Path.Combine(IO.Path.GetTempPath(), "TempSave.xml"), mem_m.ToArray)
            Dim out As String = System.Text.Encoding.ASCII.GetString(mem_m.ToArray)

            System.IO.File.WriteAllBytes(filename, Enc.Cripta("ENCRYPTION_KEY_PLACEHOLDER", out))

        End Sub

        ''' <summary>
        ''' Writes sections in a fixed order, but load_xml finds them by name, so order matters only
        ''' to other readers. Boolean ToString yields "True"/"False", matching load_xml's
        ''' comparisons.
        ''' </summary>
        Public Sub save_xml(ByRef writer As Xml.XmlTextWriter)

            writer.WriteStartElement("Info")
            writer.WriteStartElement("Name")
            writer.WriteString(name)
            writer.WriteEndElement()
            writer.WriteStartElement("HwID")
            writer.WriteString(id)
            writer.WriteEndElement()
            writer.WriteStartElement("X_POS")
            writer.WriteString(xPOS.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Y_POS")
            writer.WriteString(yPOS.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("HasBCK")
            writer.WriteString(hasBCK.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("HasSHR")
            writer.WriteString(hasSHR.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("SLU_LOOP_ID")
            ' The Integer is converted to its decimal string implicitly.
            writer.WriteString(slu_loop_id)
            writer.WriteEndElement()

            writer.WriteEndElement()

            writer.WriteStartElement("Keyboards_Parameter")
            writer.WriteStartElement("Volume")
            writer.WriteString(kbd.vol.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Bass")
            writer.WriteString(kbd.bass.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Mid")
            writer.WriteString(kbd.mid.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Treble")
            writer.WriteString(kbd.treb.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Enabled")
            writer.WriteString(kbd.en.ToString)
            writer.WriteEndElement()
            writer.WriteEndElement()

            'GPI_Parameter
            writer.WriteStartElement("GPI_Parameter")
            writer.WriteStartElement("GPI0")
            gpi0.reportXML(writer)
            writer.WriteEndElement()
            writer.WriteStartElement("GPI1")
            gpi1.reportXML(writer)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("AUX_Parameter")
            'AUX
            writer.WriteStartElement("Volume")
            writer.WriteString(aux.vol.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Bass")
            writer.WriteString(aux.bass.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Mid")
            writer.WriteString(aux.mid.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Treble")
            writer.WriteString(aux.treb.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Enabled")
            writer.WriteString(aux.en.ToString)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("AUX2_Parameter")
            'AUX2
            writer.WriteStartElement("Volume")
            writer.WriteString(aux2.vol.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Bass")
            writer.WriteString(aux2.bass.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Mid")
            writer.WriteString(aux2.mid.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Treble")
            writer.WriteString(aux2.treb.ToString)
            writer.WriteEndElement()
            writer.WriteStartElement("Enabled")
            writer.WriteString(aux2.en.ToString)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Slots")

            '<Slot_02 type=zac>
            ' <Type>ZAC</Type>
            For Each s As Object In slot.Values
                If TypeOf s Is tZAC Then
                    Dim myZac As tZAC

                    myZac = CType(s, tZAC)
                    myZac.save_xml(writer)
                ElseIf TypeOf s Is SacBusInfo Then
                    Dim mysac As SacBusInfo

                    mysac = CType(s, SacBusInfo)
                    mysac.save_xml(writer)
                ElseIf TypeOf s Is MmlBus Then
                    Dim mymml As MmlBus

                    mymml = CType(s, MmlBus)
                    mymml.save_xml(writer)
                End If

            Next
            writer.WriteEndElement()
            writer.WriteStartElement("Keyboards")
            For Each okbd As Keyboard In KBDS.Values
                okbd.save_xml(writer)
            Next
            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Returns 0 when no keyboard has bus_id, and callers treat 0 as not found. The loop exits
        ''' at the first match with a nonzero uniqueID.
        ''' </summary>
        Public Function kbd_busid_to_uid(ByVal bus_id As String) As Long
            Dim n As Long = 0
            For Each okbd As Keyboard In KBDS.Values
                If okbd.get_busid = bus_id Then
                    n = okbd.uniqueID
                End If
                If n Then Exit For
            Next

            Return n
        End Function


    End Structure

End Module
