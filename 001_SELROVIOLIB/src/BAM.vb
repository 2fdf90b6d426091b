' Holds a loop project in memory and moves it between the project file and the plant files. tBAM
' keeps the project info, the plant list, a list of removed plants, the user groups, the dialer
' book and the SD card data, and its lists stay Nothing until init_system runs. load_project
' resets everything and reads the project XML. It then opens each plant's own file and fills that
' plant through the carica_ methods in a fixed order. save_project writes the project part back,
' and plants are matched by plant_name throughout, user groups by their fakebus.
Imports System.Xml

''' <summary>
''' The loop project held by project: its info, plants, removed plants, user groups, dialer book
''' and SD card repositories, with the .blp file that keeps them and the plant files they are
''' loaded from.
''' </summary>
Public Module BAM

    ''' <summary>
    ''' The project's user groups, each found by its fakebus "GL:n".
    ''' </summary>
    Public Structure tGRPLIST
        ''' <summary>
        ''' Nothing until Initialize runs; every other member of the structure uses it, so
        ''' Initialize must come first.
        ''' </summary>
        Private groups As List(Of tGRP)

        Public Sub Initialize()
            groups = New List(Of tGRP)
        End Sub

        Public Function get_user_groups() As tGRP()
            Return groups.ToArray
        End Function

        ''' <summary>
        ''' An unknown key gives an empty group.
        ''' </summary>
        Public Function get_user_group(ByVal key As String) As tGRP
            ' FindIndex gives -1 when no group has this fakebus, and the New tGRP returned then
            ' has Nothing for name, fakebus and members.
            Dim i As Integer = groups.FindIndex(Function(g) g.fakebus = key)
            If i < 0 Then Return New tGRP
            Return groups(i)
        End Function

        Public Sub add_user_group(ByVal g As tGRP)
            groups.Add(g)
        End Sub

        Public Sub set_user_group(ByVal g As tGRP)
            ' Adds or replaces: a fakebus not yet present is appended, otherwise the first group
            ' with that fakebus is overwritten whole.
            Dim i As Integer = groups.FindIndex(Function(x) x.fakebus = g.fakebus)
            If i < 0 Then groups.Add(g) Else groups(i) = g
        End Sub

        Public Sub del_user_group(ByVal fakebus As String)
            ' Removes every group with this fakebus, duplicates included; an unknown fakebus
            ' changes nothing.
            groups.RemoveAll(Function(g) g.fakebus = fakebus)
        End Sub

        ''' <summary>
        ''' The lowest free address, from GL:1 up.
        ''' </summary>
        Public Function get_new_address() As String
            ' Example: with GL:1, GL:2 and GL:4 taken, the loop stops at n = 3 and gives GL:3, so
            ' gaps are filled before any higher number.
            Dim n As Integer = 1
            Do While groups.Exists(Function(g) g.fakebus = "GL:" & n)
                n += 1
            Loop
            Return "GL:" & n
        End Function
    End Structure

    ''' <summary>
    ''' A value type: copying a tBAM copies INFO, while the plant lists and the group list inside
    ''' GRP stay shared with the original.
    ''' </summary>
    Public Structure tBAM
        Public INFO As tINFO
        Public PLANTS As List(Of tPLANT)
        Public DELETED As List(Of tPLANT)
        Public GRP As tGRPLIST
        Public DAB As DabSelector
        Public sd As SdCard

        Public Sub init_system()
            INFO.projname = ""
            ' "-" is the value kept for a project with no password.
            INFO.pwd = "-"
            PLANTS = New List(Of tPLANT)
            DELETED = New List(Of tPLANT)
            ' Each repository is reset here; load_project relies on this to drop the previous
            ' project before reading a new one.
            GRP.Initialize()
            DAB.Initialize()
            sd.Initialize()
        End Sub

        Public Sub get_info(ByRef _info As tINFO)
            _info = INFO
        End Sub

        Public Sub set_info(ByVal _info As tINFO)
            INFO = _info
        End Sub

#Region "Plants"
        Public Function get_plant_count() As Integer
            Return PLANTS.Count
        End Function

        Public Function get_plant_list() As List(Of tPLANT)
            ' Returns the list itself, not a copy, so a caller that adds or removes entries
            ' changes the project.
            Return PLANTS
        End Function

        Public Sub set_plant_list(ByVal l As List(Of tPLANT))
            PLANTS = l
        End Sub

        Public Function get_deleted_plant_list() As List(Of tPLANT)
            Return DELETED
        End Function

        Public Sub add_plant(ByVal p As tPLANT)
            PLANTS.Add(p)
        End Sub

        Public Sub remove_plant(ByRef p As tPLANT)
            Dim nome As String = p.plant_name
            ' Matches by name, so every plant with that name is removed; p itself is not changed
            ' despite being ByRef.
            PLANTS.RemoveAll(Function(x) x.plant_name = nome)
        End Sub

        Public Function get_indice_impianto(ByVal p As tPLANT) As Integer
            Dim nome As String = p.plant_name
            ' -1 when no plant has this name.
            Return PLANTS.FindIndex(Function(x) x.plant_name = nome)
        End Function

        Public Function get_plant(ByVal index As Integer) As tPLANT
            Return PLANTS(index)
        End Function

        Public Function get_plant_from_name(ByVal nome As String) As tPLANT
            ' List.Find gives the default tPLANT when no plant has this name, so an unknown name
            ' raises no error here.
            Return PLANTS.Find(Function(x) x.plant_name = nome)
        End Function

        ''' <summary>
        ''' Replaces the plant named impianto_nome with impianto.
        ''' </summary>
        Public Sub aggiorna_lista(ByVal impianto_nome As String, ByRef impianto As tPLANT)
            Dim i As Integer = PLANTS.FindIndex(Function(x) x.plant_name = impianto_nome)
            ' An unknown name leaves the list unchanged; a match is replaced whole, so impianto
            ' must carry every field.
            If i >= 0 Then PLANTS(i) = impianto
        End Sub

        Public Sub set_ismaster(ByVal b As Boolean, ByVal impianto As tPLANT)
            impianto.set_ismaster(b)
            ' The changed plant reaches the project only because aggiorna_lista writes it back
            ' into the list, matched by name.
            aggiorna_lista(impianto.plant_name, impianto)
        End Sub

        ''' <summary>
        ''' plantpos holds x, y of each plant, in list order.
        ''' </summary>
        Public Sub update_positions(ByVal plantpos As List(Of Integer()))
            ' Only the first min(positions, plants) entries are used: three positions for two
            ' plants set both and ignore the third.
            For i As Integer = 0 To Math.Min(plantpos.Count, PLANTS.Count) - 1
                Dim p As tPLANT = PLANTS(i)
                p.set_position(plantpos(i))
                ' The element is read, changed and stored back at the same index so the list holds
                ' the new position.
                PLANTS(i) = p
            Next
        End Sub

        Public Sub set_kbd(ByVal _kbd As Keyboard, ByVal kbd_position As Integer, ByVal plant_position As Integer)
            Dim p As tPLANT = PLANTS(plant_position)
            p.tastiere(kbd_position) = _kbd
            ' The loop unit's copy of the keyboard is set only when its keyboard table already
            ' exists.
            If p.plant_slu.KBDS IsNot Nothing Then p.plant_slu.set_kbd(_kbd.uniqueID, _kbd)
        End Sub

        ''' <summary>
        ''' The loop unit edited in the program is the master plant's.
        ''' </summary>
        Public Sub set_slu(ByVal _slu As SluUnit)
            ' Only the first plant marked master receives the unit; with no master the call does
            ' nothing.
            Dim i As Integer = PLANTS.FindIndex(Function(x) x.ismaster)
            If i < 0 Then Return
            Dim p As tPLANT = PLANTS(i)
            p.plant_slu = _slu
            PLANTS(i) = p
        End Sub

        Public Function get_kbd(ByVal uid As Long, ByVal impianto As tPLANT) As Keyboard
            ' Find gives the default Keyboard when no keyboard has this uniqueID.
            Return impianto.tastiere.Find(Function(k) k.uniqueID = uid)
        End Function

        Public Sub update_key(ByVal _key As tKey, ByVal keyID As Integer, ByVal kbd_uid As Long, ByRef impianto As tPLANT)
            Dim i As Integer = impianto.tastiere.FindIndex(Function(k) k.uniqueID = kbd_uid)
            ' An unknown keyboard id leaves the plant untouched.
            If i < 0 Then Return
            Dim k0 As Keyboard = impianto.tastiere(i)
            k0.set_key(keyID, _key)
            ' The keyboard is read, changed by set_key and stored back; impianto is ByRef, so the
            ' caller's plant gets the new key.
            impianto.tastiere(i) = k0
        End Sub

        ''' <summary>
        ''' The zone text "1:unit:slot-name" shown for a zone address, or the address itself.
        ''' </summary>
        Public Function get_zac(ByVal address As String, ByVal impianto As tPLANT) As String
            ' Zones sit under the plant's own name, as carica_zone stores them. Example: address
            ' "1:2:3" with zone "1:2:3-Hall" gives "1:2:3-Hall"; with no such zone it gives
            ' "1:2:3".
            If impianto.zone Is Nothing OrElse Not impianto.zone.ContainsKey(impianto.plant_name) Then Return address
            For Each z As String In impianto.zone(impianto.plant_name)
                If z.Split("-"c)(0) = address Then Return z
            Next
            Return address
        End Function

        Public Function get_plant_dabs(ByVal impianto As tPLANT) As List(Of tDABENTRY)
            Return impianto.DabEntries
        End Function

        Public Function get_dab_entry_plant(ByVal id As Integer, ByVal impianto As tPLANT) As tDABENTRY
            For Each e As tDABENTRY In impianto.DabEntries
                If e.get_id = id Then Return e
            Next
            ' A missing id gives a fresh entry initialized with that id, never Nothing.
            Dim empty As New tDABENTRY
            empty.Initialize(id)
            Return empty
        End Function
#End Region

#Region "Plant file"
        Private Shared Function architecture(ByVal prj As XmlDocument) As XmlNode
            ' The XmlNode indexer gives Nothing when either element is missing.
            Return prj("BPAUDIOPROJ")("Architecture")
        End Function

        Public Sub carica_slu(ByVal prj As XmlDocument, ByRef impianto As tPLANT)
            Dim unit As New SluUnit(DEFAULT_SLU_ADDRESS)
            unit.load_xml(architecture(prj)("SLU"))
            ' carica_tastiere registers the keyboards it reads into plant_slu, so it has to run
            ' after this method, as load_project orders them.
            If impianto.tastiere IsNot Nothing Then
                For Each k As Keyboard In impianto.tastiere
                    unit.set_kbd(k.uniqueID, k)
                Next
            End If
            impianto.plant_slu = unit
        End Sub

        Public Sub carica_ecu(ByVal prj As XmlDocument, ByRef impianto As tPLANT)
            ' Cleared first so a reload does not append to earlier expansion units.
            impianto.lista_ecu.Clear()
            Dim nodes As XmlNode = architecture(prj)("ECU")
            If nodes IsNot Nothing Then
                For Each n As XmlNode In nodes.ChildNodes
                    Dim e As New EcuInfo
                    e.load_xml(n)
                    impianto.lista_ecu.Add(e)
                Next
            End If
            ' A plant file with no ECU element gives an empty list and an ECU number of 0.
            impianto.set_ecu_number(impianto.lista_ecu.Count)
        End Sub

        Public Sub carica_tastiere(ByVal prj As XmlDocument, ByRef impianto As tPLANT)
            Dim kbds As New List(Of Keyboard)
            ' Each keyboard element builds one Keyboard, also registered in the loop unit that
            ' carica_slu set.
            For Each n As XmlElement In architecture(prj)("SLU")("Keyboards").ChildNodes
                Dim k As New Keyboard(n)
                kbds.Add(k)
                If impianto.plant_slu.KBDS IsNot Nothing Then impianto.plant_slu.set_kbd(k.uniqueID, k)
            Next
            impianto.set_tastiere(kbds)
        End Sub

        ''' <summary>
        ''' The plant's zones, "1:unit:slot-name", from the ZAC cards of its loop unit (unit 1) and
        ''' of its expansion units, under the plant's name.
        ''' </summary>
        Public Sub carica_zone(ByVal prj As XmlDocument, ByRef impianto As tPLANT)
            Dim zones As New List(Of String)
            Dim slots As New List(Of XmlNode)
            slots.AddRange(architecture(prj)("SLU")("Slots").ChildNodes.Cast(Of XmlNode))
            If architecture(prj)("ECU") IsNot Nothing Then
                For Each n As XmlNode In architecture(prj)("ECU").ChildNodes
                    slots.AddRange(n("Slots").ChildNodes.Cast(Of XmlNode))
                Next
            End If
            For Each s As XmlNode In slots
                ' Example: slot node "BUS1_2_3" becomes "BUS1:2:3", Substring(3) drops "BUS" to
                ' leave "1:2:3", and a card named "Hall" gives "1:2:3-Hall". Slots of the loop
                ' unit come first, then those of each expansion unit.
                If s("Type").InnerText = "ZAC" Then zones.Add(s.Name.Replace("_", ":").Substring(3) & "-" & s("Name").InnerText)
            Next
            Dim ht As New Hashtable
            ' Keyed by plant name, the key get_zac looks up.
            ht.Add(impianto.plant_name, zones)
            impianto.set_zone(ht)
        End Sub

        ''' <summary>
        ''' The plant's dialer entries; those of the master also fill the project's dialer book.
        ''' </summary>
        Public Sub carica_rubrica(ByVal prj As XmlDocument, ByRef impianto As tPLANT)
            ' Cleared first, so a plant file with no DAB element leaves the plant with no entries.
            impianto.DabEntries.Clear()
            Dim nodes As XmlNode = prj("BPAUDIOPROJ")("DAB")
            If nodes Is Nothing Then Return
            For Each n As XmlNode In nodes.ChildNodes
                Dim e As New tDABENTRY
                e.load_xml(n)
                impianto.DabEntries.Add(e)
                ' Only the master plant's entries reach the project's dialer book.
                If impianto.ismaster Then DAB.set_entry(e)
            Next
        End Sub

        Public Sub carica_sd(ByVal prj As XmlDocument, ByRef impianto As tPLANT)
            ' Passes the BPAUDIOPROJ root, not the SDCARD node; load_project calls this for the
            ' master only.
            If prj("BPAUDIOPROJ")("SDCARD") IsNot Nothing Then sd.load_xml(prj("BPAUDIOPROJ"))
        End Sub

        Public Sub carica_slu_loop_id(ByVal prj As XmlDocument, ByRef impianto As tPLANT)
            Dim n As XmlNode = architecture(prj)("SLU")("Info")("SLU_LOOP_ID")
            ' 0 when the plant file has no SLU_LOOP_ID, the value that Compiler.CancellaLoopSlave
            ' treats as no loop id.
            impianto.set_slu_id(If(n Is Nothing, 0, CInt(n.InnerText)))
        End Sub

        ''' <summary>
        ''' Empties, in the master's plant file prj, every dialer entry that the loop set to a user
        ''' group, and the same entries of the project's dialer book.
        ''' </summary>
        Public Sub reset_master_dab(ByVal prj As XmlDocument)
            Dim nodes As XmlNode = prj("BPAUDIOPROJ")("DAB")
            If nodes Is Nothing Then Return
            For Each n As XmlNode In nodes.ChildNodes
                ' Any entry whose text holds "GL:" anywhere counts; it is overwritten in the XML
                ' held in memory, and the re-read entry is then passed to the dialer book.
                If n.InnerText.Contains("GL:") Then
                    n.InnerText = "DESTempty"
                    Dim e As New tDABENTRY
                    e.load_xml(n)
                    DAB.set_entry(e)
                End If
            Next
        End Sub
#End Region

#Region "Project file"
        ''' <summary>
        ''' Writes INFO, PLANTS, GROUPS and DAB, the sections load_project reads back; the enclosing
        ''' root element is left to the caller.
        ''' </summary>
        Public Sub save_project(ByRef writer As XmlTextWriter)
            writer.WriteStartElement("INFO")
            writer.WriteElementString("ProjName", INFO.projname)
            writer.WriteElementString("Password", INFO.pwd)
            writer.WriteEndElement()

            writer.WriteStartElement("PLANTS")
            For Each p As tPLANT In PLANTS
                p.save_xml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("GROUPS")
            For Each g As tGRP In GRP.get_user_groups
                writer.WriteStartElement("GROUP")
                writer.WriteElementString("Name", g.name)
                writer.WriteElementString("FakeBus", g.fakebus)
                writer.WriteStartElement("Members")
                ' get_members gives an empty list for a group that has none, so Members is then
                ' written with no children.
                For Each m As String In g.get_members
                    writer.WriteElementString("Member", m)
                Next
                writer.WriteEndElement()
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("DAB")
            DAB.save_xml(writer)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Reads what save_project writes, then loads each plant's own data from its plant file.
        ''' </summary>
        Public Sub load_project(ByVal prj As XmlDocument)
            ' Resets everything first, so loading replaces the previous project instead of merging
            ' into it.
            init_system()
            ' The project root is BPLOOPAUDIOPROJ, while plant files use BPAUDIOPROJ.
            Dim root As XmlNode = prj("BPLOOPAUDIOPROJ")
            INFO.projname = root("INFO")("ProjName").InnerText
            INFO.pwd = root("INFO")("Password").InnerText

            For Each n As XmlNode In root("PLANTS").ChildNodes
                Dim p As New tPLANT("", "", 0, False)
                p.load_xml(n)
                Dim path As String = p.plant_path
                Dim doc As XmlDocument = Funzioni.ProjMan.open_raw_project(path)
                ' When open_raw_project gives Nothing, the plant is still kept, with no keyboards
                ' and an empty zone list under its name so later lookups find a list.
                If doc IsNot Nothing Then
                    ' carica_slu must come before carica_tastiere, which registers keyboards in
                    ' the unit it creates.
                    carica_slu(doc, p)
                    carica_ecu(doc, p)
                    carica_tastiere(doc, p)
                    carica_zone(doc, p)
                    carica_rubrica(doc, p)
                    carica_slu_loop_id(doc, p)
                    If p.ismaster Then carica_sd(doc, p)
                    p.fillPE(path)
                    p.fillADDR(path)
                    p.fillSRC(path)
                    p.fillDAB(path)
                    p.fillSLU(path)
                Else
                    p.set_tastiere(New List(Of Keyboard))
                    p.set_zone(New Hashtable From {{p.plant_name, New List(Of String)}})
                End If
                PLANTS.Add(p)
            Next

            For Each n As XmlNode In root("GROUPS").ChildNodes
                Dim g As New tGRP
                g.name = n("Name").InnerText
                g.fakebus = n("FakeBus").InnerText
                ' clear_members makes members a real list even when the group has no Member
                ' elements.
                g.clear_members()
                For Each m As XmlNode In n("Members").ChildNodes
                    ' Each assignment appends one member through the write-only property.
                    g.member = m.InnerText
                Next
                GRP.add_user_group(g)
            Next

            ' These entries go to the book after those the master's plant file gave through
            ' carica_rubrica.
            For Each n As XmlNode In root("DAB").ChildNodes
                Dim e As New tDABENTRY
                e.load_xml(n)
                DAB.set_entry(e)
            Next
        End Sub
#End Region
    End Structure

End Module
