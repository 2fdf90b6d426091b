' Wraps the project model held in myAudio and edits the plant project files on disk, each kept as
' XML encrypted with Enc.Cripta under header.CRIPTO_KEY. The methods that edit a file all take the
' same path: open_raw_project decrypts and parses it, nodes under BPAUDIOPROJ (Architecture/SLU,
' Architecture/ECU or DAB) are changed, and the document is serialized as ASCII, encrypted and
' written over the same path. The loop reset methods work on each plant's binary tables (SRC, PE,
' ADDR, DAB, SLU) instead. Rows tied to an external id are dropped or blanked, renumber_rows
' shifts the indices in the rows that stay, and the tables are written as .bin files. The plant
' list is read through ProjMan.get_plant_list, and most of the remaining members forward to
' myAudio or to its GRP, DAB and sd parts.
Imports System.Xml

Public Class project

    ''' <summary>
    ''' Project model behind this class: the getters and setters below forward to it, and both
    ''' setup_project overloads finish by calling its init_system.
    ''' </summary>
    Private myAudio As BAM.tBAM
    ''' <summary>
    ''' A plain string, set and read only through the two accessors below. No other member of this
    ''' class reads it.
    ''' </summary>
    Private impianto_da_programmare As String


    Public Sub set_impianto_da_programmare(imp As String)
        impianto_da_programmare = imp
    End Sub

    Public Function get_impianto_da_programmare() As String
        Return impianto_da_programmare
    End Function
    Public Sub New()

    End Sub
    Public Sub pre_init()
        ' The Personal folder path and header.PROJECT_PARENTFOLDER are joined by plain
        ' concatenation, not Path.Combine, so any separator between them has to come from the
        ' constant itself.
        Dim _projpath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & header.PROJECT_PARENTFOLDER
        Dim _projdpath = IO.Path.Combine(_projpath, header.PROJECT_FOLDER)
        ' CreateDirectory also builds any missing parents, so the two checks only avoid needless
        ' calls. They do not set an order the creation depends on.
        If Not IO.Directory.Exists(_projpath) Then
            IO.Directory.CreateDirectory(_projpath)
        End If
        If Not IO.Directory.Exists(_projdpath) Then
            IO.Directory.CreateDirectory(_projdpath)
        End If
        ' Nothing in this method changes a setting, so this persists whatever values callers set
        ' before pre_init ran.
        My.Settings.Save()
    End Sub
    Public Sub setup_project(pINFO As info.tINFO)
        Dim _projpath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & header.PROJECT_PARENTFOLDER
        ' The project folder is the parent path, then PROJECT_FOLDER, then projname. It is created
        ' if missing, and CreateDirectory makes the whole chain, so pre_init need not have run
        ' first.
        Dim projdpath = IO.Path.Combine(_projpath, header.PROJECT_FOLDER, pINFO.projname)
        If Not IO.Directory.Exists(projdpath) Then IO.Directory.CreateDirectory(projdpath)
        projectDIR = New IO.DirectoryInfo(projdpath)
        ' The project file sits in that folder and takes the project's name: projname "Demo" gives
        ' ...\Demo\Demo.blp. FileInfo only describes the path and does not create the file.
        projectFILE = New IO.FileInfo(projdpath & "\" & pINFO.projname & ".blp")
        myAudio.init_system()
    End Sub
    Public Sub set_project_info(_info As info.tINFO)
        myAudio.set_info(_info)
    End Sub
    Public Function open_raw_project(filename As String) As XmlDocument
        ' Returns Nothing for a missing file. Callers that go on to read nodes must check
        ' existence first, as open_xml and the load_ methods do.
        If Not IO.File.Exists(filename) Then Return Nothing
        Dim myxml As Byte()
        Dim mystream As IO.MemoryStream
        ' The whole file is decrypted to a string, which is turned back into bytes as ASCII.
        ' ASCIIEncoding replaces any character outside ASCII with '?' before the XML is parsed.
        myxml = System.Text.ASCIIEncoding.ASCII.GetBytes(Enc.Decripta(header.CRIPTO_KEY, System.IO.File.ReadAllBytes(filename)))
        mystream = New IO.MemoryStream()
        mystream.Write(myxml, 0, myxml.Count)
        ' Rewind before loading, because after Write the stream position sits at the end and Load
        ' would read nothing.
        mystream.Position = 0
        Dim xmlDoc As New XmlDocument()
        ' With no resolver, the parser does not fetch any external DTD or entity that the file
        ' names.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(mystream)
        Return xmlDoc
    End Function
    Public Sub open_xml(filename As String)
        If Not IO.File.Exists(filename) Then Exit Sub
        ' The existence check above keeps open_raw_project from returning Nothing here. The parsed
        ' document goes straight to the model's load_project.
        Dim prj As XmlDocument = open_raw_project(filename)
        prj.Save(IO.Path.Combine(IO.Path.GetTempPath(), "prova_loop.xml"))
        myAudio.load_project(prj)

    End Sub
    Public Sub save_project(filename As String)
        Dim mymem As New IO.MemoryStream
        Dim writer As New Xml.XmlTextWriter(mymem, Text.ASCIIEncoding.ASCII)
        ' Writes a standalone declaration, then two-space indented elements under a single
        ' BPLOOPAUDIOPROJ root whose content the model supplies.
        writer.WriteStartDocument(True)
        writer.Formatting = System.Xml.Formatting.Indented
        writer.Indentation = 2
        writer.WriteStartElement("BPLOOPAUDIOPROJ")
        myAudio.save_project(writer)

        writer.WriteEndElement()
        writer.WriteEndDocument()
        ' Close flushes the writer into mymem, so ToArray below gets every byte.
        ' MemoryStream.ToArray still works after the stream is closed.
        writer.Close()
        Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(mymem.ToArray)
        ' The XML text is encrypted with the same key open_raw_project decrypts with, and the file
        ' is overwritten whole rather than appended to.
        IO.File.WriteAllBytes(filename, Enc.Cripta(header.CRIPTO_KEY, xml))
    End Sub

    Public Sub save_master_settings()
        Dim list_plant As List(Of plant.tPLANT)
        ' Every plant flagged as master is processed, not only the first, and each one is edited
        ' in its own file.
        list_plant = ProjMan.get_plant_list()
        Dim founded As Boolean = False
        For i As Integer = 0 To list_plant.Count - 1
            If list_plant(i).get_ismaster Then
                'carica il file
                Dim percorso As String = list_plant(i).get_plant_path
                ' A missing master file ends the whole method, not just this plant, so any later
                ' master plants in the list are left unchanged.
                If Not IO.File.Exists(percorso) Then Exit Sub
                Dim prj As XmlDocument = open_raw_project(percorso)
                ' write_slu swaps in a new SLU node, so mysludoc below must be fetched after this
                ' call. A reference taken before it would point at the detached old node, which no
                ' longer holds Keyboards.
                write_slu(prj, list_plant(i).get_slu())
                'Carica le due sezioni di tastiere e pulsanti
                Dim bpaudioproj As XmlNode = prj.Item("BPAUDIOPROJ")
                Dim archi As XmlNode = bpaudioproj.Item("Architecture")
                Dim mysludoc As XmlNode = archi.Item("SLU")
                'elabora  il file per tutte le tastiere e pulsanti (cancella il nodo e lo riscrive da zero)
                Dim lista_kbd As List(Of KeyboardModule.Keyboard)
                ' Keys are matched by position. Key index k in the keyboard's list must equal the
                ' number after the first character of a key node's name, as in K3 for k = 3.
                lista_kbd = list_plant(i).get_tastiere
                For j As Integer = 0 To lista_kbd.Count - 1
                    ' tipo holds the text written into the Type element for the three key types
                    ' that carry an EXEC_PACK. It is set again for each such key.
                    Dim tipo As String = ""
                    Dim uniqueid As Long
                    uniqueid = lista_kbd(j).uniqueID
                    Dim lista_tasti As List(Of KeyboardModule.tKey)
                    lista_tasti = lista_kbd(j).get_keys
                    ' Only ETH_KEY, CMD_KEY, ALARM_KEY, NONE and DIALER_KEY keys are rewritten. A
                    ' key of any other type keeps the node it already has in the file.
                    For k As Integer = 0 To lista_tasti.Count - 1
                        'cerca la tastiera da modificare
                        If (lista_tasti(k).get_key_type = header.KeyType.ETH_KEY) Or (lista_tasti(k).get_key_type = header.KeyType.CMD_KEY) Or (lista_tasti(k).get_key_type = header.KeyType.ALARM_KEY) Then

                            If lista_tasti(k).get_key_type = header.KeyType.ETH_KEY Then
                                tipo = "ETH_KEY"
                            ElseIf lista_tasti(k).get_key_type = header.KeyType.CMD_KEY Then
                                tipo = "CMD_KEY"
                            ElseIf lista_tasti(k).get_key_type = header.KeyType.ALARM_KEY Then
                                tipo = "ALARM_KEY"
                            End If

                            ' The keyboard loop does not stop at the first match, so every
                            ' keyboard node whose number equals uniqueid gets this key rewritten.
                            For kbds As Integer = 0 To mysludoc.Item("Keyboards").ChildNodes.Count - 1
                                Dim mykbd As XmlNode
                                mykbd = mysludoc.Item("Keyboards").ChildNodes(kbds)
                                ' A keyboard node is matched by dropping its first character and
                                ' reading the rest as a number: a name like "K-1234" gives -1234,
                                ' which must equal uniqueID. A name that is not numeric after this
                                ' throws.
                                If CLng(mykbd.Name.Substring(1)) = uniqueid Then
                                    'cerca il tasto
                                    Dim mykey As XmlNode
                                    mykey = mykbd.Item("Keys")
                                    For keyid As Integer = 0 To mykey.ChildNodes.Count - 1
                                        ' Here founded only means that the key node has a next
                                        ' sibling. It is reset for every child examined.
                                        founded = False
                                        Dim mexml As XmlNode = Nothing
                                        ' The sibling is taken before RemoveChild, because a
                                        ' removed node no longer has one. The new node is then put
                                        ' back in front of it so the key keeps its place: with K0
                                        ' K1 K2 and k = 1, K1 is removed and the new K1 goes
                                        ' before K2.
                                        If Not mykey.ChildNodes(keyid).NextSibling Is Nothing Then
                                            mexml = mykey.ChildNodes(keyid).NextSibling
                                            founded = True
                                        End If
                                        ' CDbl parses the name without its first character. A key
                                        ' name that is not numeric after that throws and ends the
                                        ' save with nothing written.
                                        If CDbl(mykey.ChildNodes(keyid).Name.Substring(1)) = k Then

                                            mykey.ChildNodes(keyid).ParentNode.RemoveChild(mykey.ChildNodes(keyid))
                                            'crea nuovo tasto che scriva nella posizione attuale
                                            'andare a cercare new node
                                            Dim nkey As XmlElement
                                            ' The rebuilt node holds only a Type element and an
                                            ' EXEC_PACK element. Anything else the old node had is
                                            ' dropped.
                                            nkey = prj.CreateElement("K" & k)
                                            Dim nevent As XmlElement
                                            nevent = prj.CreateElement("Type")
                                            nevent.InnerText = tipo
                                            nkey.AppendChild(nevent)
                                            'inseriamo EVENT PACK
                                            Dim nexec As XmlElement
                                            nexec = prj.CreateElement("EXEC_PACK")
                                            ' write_key_xml gets prj so the nodes it creates
                                            ' belong to this document. Its return value replaces
                                            ' nexec and is what gets appended to the key.
                                            nexec = lista_tasti(k).exPACK.write_key_xml(nexec, prj)
                                            nkey.AppendChild(nexec)
                                            If Not founded Then mykey.AppendChild(nkey) Else mykey.InsertBefore(nkey, mexml)

                                            ' Leaving the child loop right after the swap stops
                                            ' the index loop from running on a ChildNodes list
                                            ' that just changed. It also means only the first
                                            ' matching key node is rewritten.
                                            Exit For
                                        End If
                                    Next

                                End If
                            Next
                        End If
                        'elabora  il file per tutte le tastiere e pulsanti (cancella il nodo e lo riscrive da zero)
                        If lista_tasti(k).get_key_type = header.KeyType.NONE Then
                            ' Same in-place swap as above, but a NONE key gets only a Type element
                            ' reading NONE, so any EXEC_PACK the file had for that key is removed.
                            For kbds As Integer = 0 To mysludoc.Item("Keyboards").ChildNodes.Count - 1
                                Dim mykbd As XmlNode
                                mykbd = mysludoc.Item("Keyboards").ChildNodes(kbds)
                                If CLng(mykbd.Name.Substring(1)) = uniqueid Then
                                    'cerca il tasto
                                    Dim mykey As XmlNode
                                    mykey = mykbd.Item("Keys")
                                    For keyid As Integer = 0 To mykey.ChildNodes.Count - 1
                                        founded = False
                                        Dim mexml As XmlNode = Nothing
                                        If Not mykey.ChildNodes(keyid).NextSibling Is Nothing Then
                                            mexml = mykey.ChildNodes(keyid).NextSibling
                                            founded = True
                                        End If
                                        If CDbl(mykey.ChildNodes(keyid).Name.Substring(1)) = k Then
                                            'Trovato il tasto da modificare
                                            mykey.ChildNodes(keyid).ParentNode.RemoveChild(mykey.ChildNodes(keyid))
                                            'crea nuovo tasto che scriva nella posizione attuale
                                            'andare a cercare new node
                                            Dim nkey As XmlElement
                                            nkey = prj.CreateElement("K" & k)
                                            Dim nevent As XmlElement
                                            nevent = prj.CreateElement("Type")
                                            nevent.InnerText = "NONE"
                                            nkey.AppendChild(nevent)
                                            If Not founded Then mykey.AppendChild(nkey) Else mykey.InsertBefore(nkey, mexml)
                                            Exit For
                                        End If
                                    Next

                                End If
                            Next
                        End If
                        ' DIALER_KEY keys are rebuilt like the three types above, with Type
                        ' DIALER_KEY and a fresh EXEC_PACK from the key's exPACK.
                        If lista_tasti(k).get_key_type = header.KeyType.DIALER_KEY Then
                            'elabora  il file per tutte le tastiere e pulsanti (cancella il nodo e lo riscrive da zero)
                            For kbds As Integer = 0 To mysludoc.Item("Keyboards").ChildNodes.Count - 1
                                Dim mykbd As XmlNode
                                mykbd = mysludoc.Item("Keyboards").ChildNodes(kbds)
                                If CLng(mykbd.Name.Substring(1)) = uniqueid Then
                                    'cerca il tasto
                                    Dim mykey As XmlNode
                                    mykey = mykbd.Item("Keys")
                                    For keyid As Integer = 0 To mykey.ChildNodes.Count - 1
                                        founded = False
                                        Dim mexml As XmlNode = Nothing
                                        If Not mykey.ChildNodes(keyid).NextSibling Is Nothing Then
                                            mexml = mykey.ChildNodes(keyid).NextSibling
                                            founded = True
                                        End If
                                        If CDbl(mykey.ChildNodes(keyid).Name.Substring(1)) = k Then
                                            'Trovato il tasto da modificare
                                            mykey.ChildNodes(keyid).ParentNode.RemoveChild(mykey.ChildNodes(keyid))
                                            'crea nuovo tasto che scriva nella posizione attuale
                                            'andare a cercare new node
                                            Dim nkey As XmlElement
                                            nkey = prj.CreateElement("K" & k)
                                            Dim nevent As XmlElement
                                            nevent = prj.CreateElement("Type")
                                            nevent.InnerText = "DIALER_KEY"
                                            nkey.AppendChild(nevent)
                                            'inseriamo EVENT PACK
                                            Dim nexec As XmlElement
                                            nexec = prj.CreateElement("EXEC_PACK")
                                            nexec = lista_tasti(k).exPACK.write_key_xml(nexec, prj)
                                            nkey.AppendChild(nexec)
                                            If Not founded Then mykey.AppendChild(nkey) Else mykey.InsertBefore(nkey, mexml)

                                            Exit For
                                        End If
                                    Next

                                End If
                            Next
                        End If


                    Next

                Next
                ' After all keyboards are done, the edited master document is serialized as ASCII,
                ' encrypted and written back over the file it was read from.
                Dim mymem As New IO.MemoryStream
                Dim writer As New Xml.XmlTextWriter(mymem, Text.ASCIIEncoding.ASCII)
                prj.Save(writer)
                Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(mymem.ToArray)
                IO.File.WriteAllBytes(percorso, Enc.Cripta(header.CRIPTO_KEY, xml))

            End If
        Next
    End Sub
    Public Sub save_dab_master()
        Dim NOME_MASTER As String = ""
        Dim MasterPlant As plant.tPLANT
        Dim list_plant As List(Of plant.tPLANT)
        list_plant = ProjMan.get_plant_list()
        ' Only the first master plant in the list is used. Any later master is ignored by this
        ' method.
        For i As Integer = 0 To list_plant.Count - 1
            If list_plant(i).ismaster Then
                MasterPlant = list_plant(i)
                NOME_MASTER = MasterPlant.get_plant_path
                Exit For
            End If
        Next
        If Not IO.File.Exists(NOME_MASTER) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(NOME_MASTER)
        'Carica le voci della rubrica
        Dim bpaudioproj As XmlNode = prj.Item("BPAUDIOPROJ")
        Dim myrubrica As XmlNode = bpaudioproj.Item("DAB")
        Dim NEW_DEST As String
        ' Entry i is written to the i-th child of the DAB node, so the XML children must be in the
        ' same order as the entry list. Only used entries whose destination contains "GL:" are
        ' rewritten, and a child still giving a user group to an entry no longer used is emptied;
        ' every other child keeps its text. A destination "GL:5" becomes "DESTGL:5".
        For i As Integer = 0 To ProjMan.get_dab_entries.Count - 1
            If ProjMan.get_dab_entries(i).isUsed Then
                NEW_DEST = ProjMan.get_dab_entries(i).get_dest
                If NEW_DEST.Contains("GL:") Then
                    myrubrica.ChildNodes(i).InnerText = "DEST" & NEW_DEST
                End If
            ElseIf myrubrica.ChildNodes(i).InnerText.Contains("GL:") Then
                myrubrica.ChildNodes(i).InnerText = "DESTempty"
            End If
        Next
        ' Written back over the same master file with the same ASCII serialization and encryption
        ' used by the other edits.
        Dim prjstream As New IO.MemoryStream
        Dim prjwriter As New Xml.XmlTextWriter(prjstream, Text.ASCIIEncoding.ASCII)
        prj.Save(prjwriter)
        Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(prjstream.ToArray)
        IO.File.WriteAllBytes(NOME_MASTER, Enc.Cripta(header.CRIPTO_KEY, xml))
    End Sub

    Public Sub save_loop_info_zone()

        Dim list_plant As List(Of plant.tPLANT)
        list_plant = ProjMan.get_plant_list()
        ' For each plant, get_zone returns a Hashtable keyed by plant name, holding that plant's
        ' list of zone names. The plant must have an entry under its own name, or zone_names is
        ' Nothing and the Count check throws.
        Dim plant_zones As New Hashtable
        Dim zone_names As New List(Of String)
        Dim user_group_list() As grp.tGRP
        ' User groups are read once and then checked against every zone of every plant.
        user_group_list = ProjMan.get_user_groups()

        Dim founded As Boolean = False
        Dim group_members As List(Of String)
        group_members = New List(Of String)


        For p As Integer = 0 To list_plant.Count - 1
            Dim impianto_path As String
            Dim TIPO_SLU As String

            impianto_path = list_plant(p).get_plant_path
            plant_zones = list_plant(p).get_zone
            zone_names = plant_zones(list_plant(p).get_plant_name)
            If zone_names.Count > 0 Then
                For z As Integer = 0 To zone_names.Count - 1
                    Dim xnome As String

                    ' Only the text before the first '-' is the zone's address: "1:2:7-Hall" gives
                    ' "1:2:7". A name with no '-' is used whole.
                    xnome = zone_names(z).Split("-")(0)
                    'verifica se la zona è in uno dei gruppi
                    founded = False
                    If user_group_list.Count > 0 Then
                        For g As Integer = 0 To user_group_list.Count - 1
                            group_members = user_group_list(g).get_members
                            If group_members.Count > 0 Then
                                For t As Integer = 0 To group_members.Count - 1
                                    ' Members are read as "plant/value". A member of another plant
                                    ' is skipped, and a member with no '/' throws when Split(1) is
                                    ' read.
                                    Dim impianto_nome_from_group As String = group_members(t).Split("/")(0)
                                    If impianto_nome_from_group = list_plant(p).get_plant_name Then
                                        Dim valore As String = group_members(t).Split("/")(1)
                                        ' A member that is not a zone (no "ZAC_") is skipped. With one "_", "X_7"
                                        ' becomes "1:1:7". With two, "X_2_7" becomes "1:2:7". The
                                        ' result must equal the zone's name to count as found.
                                        Dim conta = quante_volte(valore, "_")
                                        If Not valore.StartsWith("ZAC_") Then Continue For
                                        Dim conv_SLU As String
                                        If conta = 1 Then
                                            conv_SLU = "1:1:" & valore.Split("_")(1)
                                        Else
                                            conv_SLU = "1:" & valore.Split("_")(1) & ":" & valore.Split("_")(2)
                                        End If

                                        If conv_SLU = xnome Then
                                            founded = True
                                            ' Leaves the member loop. The check after that loop
                                            ' then leaves the group loop too, since one matching
                                            ' member is enough.
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If founded Then Exit For
                        Next
                    End If
                    Dim SLU_ID As String
                    'controlla se l'impacchettamento per IP o per BUS
                    TIPO_SLU = xnome.Split(":")(1)
                    SLU_ID = xnome.Split(":")(2)
                    If TIPO_SLU = "1" Then
                        'Logica singolo SLU
                        If Not IO.File.Exists(impianto_path) Then Exit For
                        ' The file is reopened for each zone, so each zone sees the ZonaLoop
                        ' values written for earlier zones. Every match rewrites the whole file.
                        Dim prj As XmlDocument = open_raw_project(impianto_path)

                        Dim bpaudioproj As XmlNode = prj.Item("BPAUDIOPROJ")
                        Dim archi As XmlNode = bpaudioproj.Item("Architecture")
                        Dim mysludoc As XmlNode = archi.Item("SLU")

                        Dim myaudiodoc As XmlNode = mysludoc.Item("Slots")

                        For aw As Integer = 0 To myaudiodoc.ChildNodes.Count - 1
                            Dim mynode As XmlNode = myaudiodoc.ChildNodes(aw)
                            ' Only the third '_' part of a slot name is compared: "1:1:7" matches
                            ' a slot named "S_1_7" or "S_3_7" alike. A slot name with fewer than
                            ' three parts throws.
                            Dim val As String = mynode.Name.Split("_")(2)
                            If val = SLU_ID Then

                                ' An existing ZonaLoop is overwritten, otherwise a new one is
                                ' appended. Running again updates the same element instead of
                                ' adding more.
                                If mynode.Item("ZonaLoop") IsNot Nothing Then
                                    mynode.Item("ZonaLoop").InnerText = founded.ToString



                                Else
                                    Dim mynewnode As XmlElement
                                    mynewnode = prj.CreateElement("ZonaLoop")
                                    mynewnode.InnerText = founded.ToString

                                    mynode.AppendChild(mynewnode)

                                End If
                                'make a new file
                                Dim prjstream As New IO.MemoryStream
                                Dim prjwriter As New Xml.XmlTextWriter(prjstream, Text.ASCIIEncoding.ASCII)
                                prj.Save(prjwriter)
                                Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(prjstream.ToArray)
                                IO.File.WriteAllBytes(impianto_path, Enc.Cripta(header.CRIPTO_KEY, xml))


                                ' One slot per zone: the first slot whose third part matches is
                                ' updated and saved, and the search stops there.
                                Exit For
                            End If
                        Next
                    Else
                        'Logica multiplo SLU ed espansione SLU
                        Dim BUS_ID, BUS_SLU As String
                        ' BUS_ID is the same middle field already read into TIPO_SLU, and BUS_SLU
                        ' is the third: "1:2:7" looks for a slot whose parts are 2 and 7.
                        BUS_ID = xnome.Split(":")(1)
                        BUS_SLU = xnome.Split(":")(2)


                        If Not IO.File.Exists(impianto_path) Then Exit For
                        Dim prj As XmlDocument = open_raw_project(impianto_path)

                        Dim bpaudioproj As XmlNode = prj.Item("BPAUDIOPROJ")
                        Dim archi As XmlNode = bpaudioproj.Item("Architecture")
                        Dim myecudoc As XmlNode = archi.Item("ECU")

                        ' Every ECU node is searched. The Exit For below leaves only the slot loop
                        ' of the current node, so a matching slot in a later ECU node is also
                        ' updated and the file written again.
                        For i As Integer = 0 To myecudoc.ChildNodes.Count - 1
                            Dim mynode As XmlNode = myecudoc.ChildNodes(i)
                            For aw As Integer = 0 To mynode.Item("Slots").ChildNodes.Count - 1
                                Dim myaudiodoc As XmlNode = mynode.Item("Slots").ChildNodes(aw)
                                ' A slot matches when its second '_' part equals the bus and its
                                ' third equals the slot number, for example "S_2_7" for "1:2:7".
                                Dim BUSID As String = myaudiodoc.Name.Split("_")(1)
                                If BUS_ID = BUSID Then
                                    Dim val As String = myaudiodoc.Name.Split("_")(2)
                                    If val = BUS_SLU Then


                                        If myaudiodoc.Item("ZonaLoop") IsNot Nothing Then
                                            myaudiodoc.Item("ZonaLoop").InnerText = founded.ToString



                                        Else
                                            Dim mynewnode As XmlElement
                                            mynewnode = prj.CreateElement("ZonaLoop")
                                            mynewnode.InnerText = founded.ToString

                                            myaudiodoc.AppendChild(mynewnode)

                                        End If
                                        'make a new file
                                        Dim prjstream As New IO.MemoryStream
                                        Dim prjwriter As New Xml.XmlTextWriter(prjstream, Text.ASCIIEncoding.ASCII)
                                        prj.Save(prjwriter)
                                        Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(prjstream.ToArray)
                                        IO.File.WriteAllBytes(impianto_path, Enc.Cripta(header.CRIPTO_KEY, xml))


                                        Exit For
                                    End If
                                End If
                            Next
                        Next


                    End If


                Next
            Else
                'vuoto zone
            End If
        Next

    End Sub
    ''' <summary>
    ''' Counts occurrences of carattere in stringa as the number of pieces Split makes minus one.
    ''' "ZAC_2_7" split on "_" gives 3 pieces, so the result is 2.
    ''' </summary>
    Public Function quante_volte(stringa As String, carattere As String) As Integer
        Dim x = Split(stringa, carattere)
        Return UBound(x)
    End Function
    ''' <summary>
    ''' Turns every ETH_KEY and CMD_KEY key node, in every keyboard of the file, into an empty NONE
    ''' key with the same name at the same position, then saves the file. ALARM_KEY, DIALER_KEY and
    ''' any other keys stay as they are.
    ''' </summary>
    Public Sub reset_master_keyboards(percorso_impianto As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(percorso_impianto) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(percorso_impianto)
        Dim bpaudioproj As XmlNode = prj.Item("BPAUDIOPROJ")
        Dim archi As XmlNode = bpaudioproj.Item("Architecture")
        Dim mysludoc As XmlNode = archi.Item("SLU")
        Dim founded As Boolean = False

        'cancella tutti i bottoni e pulsanti ETH_KEY e CMD_KEY
        For kbds As Integer = 0 To mysludoc.Item("Keyboards").ChildNodes.Count - 1
            Dim mykbd As XmlNode
            mykbd = mysludoc.Item("Keyboards").ChildNodes(kbds)
            Dim mykey As XmlNode
            mykey = mykbd.Item("Keys")
            ' Each swap removes a key and inserts its replacement at the same spot, so ChildNodes
            ' keeps its length and order and the index loop can continue after a swap.
            For k As Integer = 0 To mykey.ChildNodes.Count - 1
                founded = False
                Dim mexml As XmlNode = Nothing
                If Not mykey.ChildNodes(k).NextSibling Is Nothing Then
                    mexml = mykey.ChildNodes(k).NextSibling
                    founded = True
                End If
                ' Every key node must have a Type child. For a node without one, Item returns
                ' Nothing and reading InnerText throws.
                If mykey.ChildNodes(k).Item("Type").InnerText = "ETH_KEY" Or mykey.ChildNodes(k).Item("Type").InnerText = "CMD_KEY" Then
                    ' The number after the first character is kept, so K5 is rebuilt as K5 with no
                    ' EXEC_PACK.
                    Dim pos As String = mykey.ChildNodes(k).Name.Substring(1)
                    mykey.ChildNodes(k).ParentNode.RemoveChild(mykey.ChildNodes(k))
                    'crea nuovo tasto che scriva nella posizione attuale
                    'andare a cercare new node
                    Dim nkey As XmlElement
                    nkey = prj.CreateElement("K" & pos)
                    Dim nevent As XmlElement
                    nevent = prj.CreateElement("Type")
                    nevent.InnerText = "NONE"
                    nkey.AppendChild(nevent)
                    'inseriamo Nothing
                    If Not founded Then mykey.AppendChild(nkey) Else mykey.InsertBefore(nkey, mexml)
                End If
            Next

        Next
        Dim prjstream As New IO.MemoryStream
        Dim prjwriter As New Xml.XmlTextWriter(prjstream, Text.ASCIIEncoding.ASCII)
        prj.Save(prjwriter)
        Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(prjstream.ToArray)
        IO.File.WriteAllBytes(percorso_impianto, Enc.Cripta(header.CRIPTO_KEY, xml))
    End Sub
    Public Sub reset_loop_id(percorso_impianto As String)
        If Not IO.File.Exists(percorso_impianto) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(percorso_impianto)
        Dim bpaudioproj As XmlNode = prj.Item("BPAUDIOPROJ")
        Dim archi As XmlNode = bpaudioproj.Item("Architecture")
        Dim mysludoc As XmlNode = archi.Item("SLU")
        ' SelectSingleNode with a bare name looks only at Info's direct children. When one exists,
        ' it is Info's seventh child (index 6) that gets written, so SLU_LOOP_ID has to sit at
        ' that position.
        If mysludoc.Item("Info").SelectSingleNode("SLU_LOOP_ID") IsNot Nothing Then
            Dim mynode As XmlNode = mysludoc.Item("Info").ChildNodes(6)
            ' The integer 0 is converted to the text "0" on assignment.
            mynode.InnerText = 0

        Else
            ' A file without the element gets a new SLU_LOOP_ID, set to 0, appended at the end of
            ' Info.
            Dim mynode As XmlNode = mysludoc.Item("Info")
            Dim newnode As XmlElement = prj.CreateElement("SLU_LOOP_ID")
            newnode.InnerText = 0
            mynode.AppendChild(newnode)

        End If

        Dim prjstream As New IO.MemoryStream
        Dim prjwriter As New Xml.XmlTextWriter(prjstream, Text.ASCIIEncoding.ASCII)
        prj.Save(prjwriter)
        Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(prjstream.ToArray)
        IO.File.WriteAllBytes(percorso_impianto, Enc.Cripta(header.CRIPTO_KEY, xml))

    End Sub
    ''' <summary>
    ''' Resets the loop id in the file of every plant in the list, master or not. Plants whose file
    ''' is missing are skipped by reset_loop_id's own existence check.
    ''' </summary>
    Public Sub reset_loop_id_master()

        Dim list_plant As List(Of plant.tPLANT)
        list_plant = ProjMan.get_plant_list()
        Dim nome_impianto As String = ""
        For i As Integer = 0 To list_plant.Count - 1
            nome_impianto = list_plant(i).get_plant_path
            reset_loop_id(nome_impianto)
        Next
    End Sub
    ''' <summary>
    ''' Does for one plant what ResetLoopFiles does for each, leaving out the DAB table. It then
    ''' writes this plant's binaries right away through ModificaFilesSlave instead of storing the
    ''' plant back in the plant list.
    ''' </summary>
    Public Sub ResetLoopFilesSlave(impianto As plant.tPLANT)
        Dim mySRC As New List(Of Byte())
        Dim myPE As New List(Of Byte())
        Dim myADDR As New List(Of Byte())
        Dim mySLU As New List(Of Byte())
        ' The DEVICE_ arrays are two-byte buffers, reused for every Int16 read with BitConverter.
        Dim DEVICE_EXT(1), DEVICE_PE(1), DEVICE_ADDR(1) As Byte
        Dim SLU_EXT As Int16 = 0
        Dim SLU_PE As Int16 = 0
        Dim SLU_ADDR As Int16 = 0
        Dim tmpb() As Byte
        ' mypeids and myaddrids collect the PE and ADDR row indices to remove, and myslusrc
        ' collects the positions of the SRC rows to remove.
        Dim mypeids, myaddrids As New List(Of Short)
        Dim mytmpcomparer As Short = 0
        Dim myslusrc As New List(Of Int32)
        mySRC = impianto.get_file_src
        myPE = impianto.get_file_pe
        myADDR = impianto.get_file_addr
        mySLU = impianto.get_file_slu

        For i As Integer = 0 To mySRC.Count - 1
            tmpb = mySRC(i)
            ' Each SRC row needs at least 12 bytes: bytes 6-7 hold the PE index, 8-9 the ADDR
            ' index and 10-11 the external id.
            DEVICE_EXT(0) = tmpb(10)
            DEVICE_EXT(1) = tmpb(11)
            SLU_EXT = BitConverter.ToInt16(DEVICE_EXT, 0)


            ' A positive external id marks the row for removal along with its PE row. A zero or
            ' negative id keeps the row.
            If SLU_EXT > 0 Then



                myslusrc.Add(i)
                DEVICE_PE(0) = tmpb(6)
                DEVICE_PE(1) = tmpb(7)
                SLU_PE = BitConverter.ToInt16(DEVICE_PE, 0)
                mypeids.Add(SLU_PE)

                ' FF FF means the row has no address row, so nothing is queued for ADDR. The check
                ' runs before the Int16 read, which would give -1.
                If tmpb(8) = 255 And tmpb(9) = 255 Then
                    Continue For
                End If
                DEVICE_ADDR(0) = tmpb(8)
                DEVICE_ADDR(1) = tmpb(9)
                SLU_ADDR = BitConverter.ToInt16(DEVICE_ADDR, 0)
                ' An address shared by several removed rows is queued once, so its ADDR row is
                ' removed only once.
                If Not myaddrids.Contains(SLU_ADDR) Then myaddrids.Add(SLU_ADDR)

            Else
                Continue For
            End If
        Next
        ' Addresses still used by a row that stays are taken out of the list before anything is
        ' removed.
        keep_used_addr(myaddrids, mySRC, New List(Of Byte()))
        If myslusrc.Count > 0 Then

            ' Each list is sorted largest first so RemoveAt works from the end. Removing 5 then 2
            ' from rows 0..6 hits the intended rows, while removing 2 first would shift the old
            ' row 5 down to index 4.
            If mypeids.Count > 1 Then
                For am As Integer = 0 To mypeids.Count - 1
                    Dim la As Integer = am + 1
                    For gio As Integer = la To mypeids.Count - 1
                        If mypeids(am) < mypeids(gio) Then
                            mytmpcomparer = mypeids(am)
                            mypeids(am) = mypeids(gio)
                            mypeids(gio) = mytmpcomparer

                        End If

                    Next
                Next
            End If
            If myaddrids.Count > 1 Then
                For am As Integer = 0 To myaddrids.Count - 1
                    Dim la As Integer = am + 1
                    For gio As Integer = la To myaddrids.Count - 1
                        If myaddrids(am) < myaddrids(gio) Then
                            mytmpcomparer = myaddrids(am)
                            myaddrids(am) = myaddrids(gio)
                            myaddrids(gio) = mytmpcomparer

                        End If

                    Next
                Next
            End If
            If myslusrc.Count > 1 Then
                For am As Integer = 0 To myslusrc.Count - 1
                    Dim la As Integer = am + 1
                    For gio As Integer = la To myslusrc.Count - 1
                        If myslusrc(am) < myslusrc(gio) Then
                            mytmpcomparer = myslusrc(am)
                            myslusrc(am) = myslusrc(gio)
                            myslusrc(gio) = mytmpcomparer

                        End If

                    Next
                Next
            End If

            ' Indices outside 0..Count-1 are skipped rather than removed.
            If mySRC.Count > 0 Then
                For juv As Integer = 0 To myslusrc.Count - 1
                    If myslusrc(juv) <= mySRC.Count - 1 And myslusrc(juv) >= 0 Then mySRC.RemoveAt(myslusrc(juv))
                Next
            End If
            If myPE.Count > 0 Then
                For juv As Integer = 0 To mypeids.Count - 1
                    If mypeids(juv) <= myPE.Count - 1 And mypeids(juv) >= 0 Then myPE.RemoveAt(mypeids(juv))
                Next
            End If
            If myADDR.Count > 0 Then
                For juv As Integer = 0 To myaddrids.Count - 1
                    If myaddrids(juv) <= myADDR.Count - 1 And myaddrids(juv) >= 0 Then myADDR.RemoveAt(myaddrids(juv))
                Next
            End If
            ' Renumbers only the rows left in mySRC. renumber_rows only counts the queued indices
            ' smaller than a row's own, so the sort order does not affect it: removed PE rows {1,
            ' 3} turn a PE index of 4 into 2.
            renumber_rows(mySRC, New List(Of Byte()), mypeids, myaddrids)

        End If
        ' The tables are stored on the plant even when no row had a positive external id.
        impianto.set_file_pe(myPE)
        impianto.set_file_addr(myADDR)
        impianto.set_file_src(mySRC)

        'aggiorna SLU ID impianto
        Dim mytmp() As Byte
        Dim mytmpid() As Byte
        ' Requires at least one SLU record of 10 or more bytes. mytmp is the same array as
        ' mySLU(0), so bytes 6-9 change in place. The record is then moved from the front of the
        ' list to the end.
        mytmp = mySLU(0)
        ' create_id_slu(0) gives four zero bytes, so the SLU record's id matches the set_slu_id(0)
        ' call below.
        mytmpid = create_id_slu(0)

        mytmp(6) = mytmpid(0)
        mytmp(7) = mytmpid(1)
        mytmp(8) = mytmpid(2)
        mytmp(9) = mytmpid(3)

        mySLU.RemoveAt(0)
        mySLU.Add(mytmp)
        impianto.set_file_slu(mySLU)
        impianto.set_slu_id(0)
        ' Writes the plant's PE, ADDR, SRC and SLU tables under its folder's bin directory at
        ' once.
        ModificaFilesSlave(impianto.get_dir_name, impianto)


    End Sub
    ''' <summary>
    ''' For each plant, drops the SRC rows with a positive external id together with their PE rows
    ''' and any ADDR rows no other row uses. It also blanks DAB rows with a positive external id,
    ''' renumbers what is left and zeroes the SLU id, then writes every plant's binaries once at the
    ''' end.
    ''' </summary>
    Public Sub ResetLoopFiles()
        Dim Slist As List(Of plant.tPLANT)
        Slist = ProjMan.get_plant_list()
        Dim impianto As plant.tPLANT
        Dim mySRC As New List(Of Byte())
        Dim myPE As New List(Of Byte())
        Dim myADDR As New List(Of Byte())
        Dim myDAB As New List(Of Byte())
        Dim mySLU As New List(Of Byte())
        Dim DEVICE_EXT(1), DEVICE_PE(1), DEVICE_ADDR(1) As Byte
        Dim SLU_EXT As Int16 = 0
        Dim SLU_PE As Int16 = 0
        Dim SLU_ADDR As Int16 = 0
        Dim tmpb() As Byte
        Dim tmpdab() As Byte
        Dim mypeids, myaddrids As New List(Of Short)
        Dim myslusrc, mydabsrc As New List(Of Int32)
        Dim DABSLU(1) As Byte
        ' A blanked DAB row is DABSLU (two zero bytes, so external id 0) followed by FF FF (no
        ' address), giving the four bytes 00 00 FF FF.
        Dim FFFF() As Byte = {255, 255}
        Dim mytmpcomparer As Short = 0
        For k As Integer = 0 To Slist.Count - 1
            impianto = Slist.Item(k)
            ' The lists are declared outside the plant loop, so they are cleared here to keep one
            ' plant's indices from carrying into the next.
            mypeids.Clear()
            myaddrids.Clear()
            myslusrc.Clear()
            mydabsrc.Clear()
            SLU_EXT = 0
            SLU_PE = 0
            SLU_ADDR = 0
            mySRC = impianto.get_file_src
            myPE = impianto.get_file_pe
            myADDR = impianto.get_file_addr
            myDAB = impianto.get_file_dab
            mySLU = impianto.get_file_slu

            For i As Integer = 0 To mySRC.Count - 1
                tmpb = mySRC(i)
                DEVICE_EXT(0) = tmpb(10)
                DEVICE_EXT(1) = tmpb(11)
                SLU_EXT = BitConverter.ToInt16(DEVICE_EXT, 0)


                If SLU_EXT > 0 Then



                    myslusrc.Add(i)
                    DEVICE_PE(0) = tmpb(6)
                    DEVICE_PE(1) = tmpb(7)
                    SLU_PE = BitConverter.ToInt16(DEVICE_PE, 0)
                    mypeids.Add(SLU_PE)

                    If tmpb(8) = 255 And tmpb(9) = 255 Then
                        Continue For
                    End If
                    DEVICE_ADDR(0) = tmpb(8)
                    DEVICE_ADDR(1) = tmpb(9)
                    SLU_ADDR = BitConverter.ToInt16(DEVICE_ADDR, 0)
                    If Not myaddrids.Contains(SLU_ADDR) Then myaddrids.Add(SLU_ADDR)

                Else
                    Continue For
                End If
            Next
            ' DAB rows use bytes 0-1 for the external id and 2-3 for the ADDR index, so each needs
            ' at least 4 bytes.
            For x As Integer = 0 To myDAB.Count - 1
                tmpdab = myDAB(x)
                DEVICE_EXT(0) = tmpdab(0)
                DEVICE_EXT(1) = tmpdab(1)
                SLU_EXT = BitConverter.ToInt16(DEVICE_EXT, 0)


                If SLU_EXT > 0 Then



                    mydabsrc.Add(x)

                    If tmpdab(2) = 255 And tmpdab(3) = 255 Then
                        Continue For
                    End If
                    DEVICE_ADDR(0) = tmpdab(2)
                    DEVICE_ADDR(1) = tmpdab(3)
                    SLU_ADDR = BitConverter.ToInt16(DEVICE_ADDR, 0)
                    ' Addresses from DAB rows go into the same list as those from SRC rows, so an
                    ' address used by both is queued once.
                    If Not myaddrids.Contains(SLU_ADDR) Then myaddrids.Add(SLU_ADDR)


                Else
                    Continue For
                End If
            Next


            keep_used_addr(myaddrids, mySRC, myDAB)
            ' Runs when either table has a row to drop. Otherwise the tables are stored back
            ' unchanged.
            If myslusrc.Count > 0 Or mydabsrc.Count > 0 Then
                If mypeids.Count > 1 Then
                    For am As Integer = 0 To mypeids.Count - 1
                        Dim la As Integer = am + 1
                        For gio As Integer = la To mypeids.Count - 1
                            If mypeids(am) < mypeids(gio) Then
                                mytmpcomparer = mypeids(am)
                                mypeids(am) = mypeids(gio)
                                mypeids(gio) = mytmpcomparer

                            End If

                        Next
                    Next
                End If
                If myaddrids.Count > 1 Then
                    For am As Integer = 0 To myaddrids.Count - 1
                        Dim la As Integer = am + 1
                        For gio As Integer = la To myaddrids.Count - 1
                            If myaddrids(am) < myaddrids(gio) Then
                                mytmpcomparer = myaddrids(am)
                                myaddrids(am) = myaddrids(gio)
                                myaddrids(gio) = mytmpcomparer

                            End If

                        Next
                    Next
                End If
                If myslusrc.Count > 1 Then
                    For am As Integer = 0 To myslusrc.Count - 1
                        Dim la As Integer = am + 1
                        For gio As Integer = la To myslusrc.Count - 1
                            If myslusrc(am) < myslusrc(gio) Then
                                mytmpcomparer = myslusrc(am)
                                myslusrc(am) = myslusrc(gio)
                                myslusrc(gio) = mytmpcomparer

                            End If

                        Next
                    Next
                End If
                If mydabsrc.Count > 1 Then
                    For am As Integer = 0 To mydabsrc.Count - 1
                        Dim la As Integer = am + 1
                        For gio As Integer = la To mydabsrc.Count - 1
                            If mydabsrc(am) < mydabsrc(gio) Then
                                mytmpcomparer = mydabsrc(am)
                                mydabsrc(am) = mydabsrc(gio)
                                mydabsrc(gio) = mytmpcomparer

                            End If

                        Next
                    Next
                End If

                If mySRC.Count > 0 Then
                    For juv As Integer = 0 To myslusrc.Count - 1
                        If myslusrc(juv) <= mySRC.Count - 1 And myslusrc(juv) >= 0 Then mySRC.RemoveAt(myslusrc(juv))
                    Next
                End If
                If myPE.Count > 0 Then
                    For juv As Integer = 0 To mypeids.Count - 1
                        If mypeids(juv) <= myPE.Count - 1 And mypeids(juv) >= 0 Then myPE.RemoveAt(mypeids(juv))
                    Next
                End If
                If myADDR.Count > 0 Then
                    For juv As Integer = 0 To myaddrids.Count - 1
                        If myaddrids(juv) <= myADDR.Count - 1 And myaddrids(juv) >= 0 Then myADDR.RemoveAt(myaddrids(juv))
                    Next
                End If
                ' DAB rows are overwritten in place rather than removed, so every DAB row keeps
                ' its position and the table keeps its row count.
                For juv As Integer = 0 To mydabsrc.Count - 1
                    myDAB(mydabsrc(juv)) = ArrayConcat(DABSLU, FFFF)
                Next
                ' The blanked DAB rows pass through renumber_rows too, together with the DAB rows
                ' that stay.
                renumber_rows(mySRC, myDAB, mypeids, myaddrids)

            End If
            impianto.set_file_pe(myPE)
            impianto.set_file_addr(myADDR)
            impianto.set_file_src(mySRC)
            ' set_file_dab keeps the blanked DAB table on the plant. ScriviStruttureInBinari below
            ' writes only the PE, ADDR, SRC and SLU files.
            impianto.set_file_dab(myDAB)
            'aggiorna SLU ID impianto
            Dim mytmp() As Byte
            Dim mytmpid() As Byte
            ' As in ResetLoopFilesSlave, the first SLU record is changed in place and moved to the
            ' end: records [A, B] become [B, A], with A's bytes 6-9 set to zero. Each plant needs
            ' at least one SLU record.
            mytmp = mySLU(0)
            mytmpid = create_id_slu(0)

            mytmp(6) = mytmpid(0)
            mytmp(7) = mytmpid(1)
            mytmp(8) = mytmpid(2)
            mytmp(9) = mytmpid(3)

            mySLU.RemoveAt(0)
            mySLU.Add(mytmp)
            impianto.set_file_slu(mySLU)
            impianto.set_slu_id(0)
            Slist(k) = impianto
            ' The whole list is stored back after each plant, so ScriviStruttureInBinari, which
            ' reads the list again, sees every changed plant.
            ProjMan.set_plant_list(Slist)
        Next
        ScriviStruttureInBinari()


    End Sub
    Public Sub aggiorna_loop_id_slu(path_impianto As String, idloop As Integer)


        If Not IO.File.Exists(path_impianto) Then Exit Sub
        ' Reads the file through ProjMan.open_raw_project instead of this instance's own method.
        ' Otherwise it follows reset_loop_id, with idloop in place of 0: idloop 3 is stored as
        ' "3".
        Dim prj As XmlDocument = ProjMan.open_raw_project(path_impianto)
        Dim bpaudioproj As XmlNode = prj.Item("BPAUDIOPROJ")
        Dim archi As XmlNode = bpaudioproj.Item("Architecture")
        Dim mysludoc As XmlNode = archi.Item("SLU")
        If mysludoc.Item("Info").SelectSingleNode("SLU_LOOP_ID") IsNot Nothing Then
            ' As in reset_loop_id, an existing SLU_LOOP_ID is written through Info's seventh
            ' child.
            Dim mynode As XmlNode = mysludoc.Item("Info").ChildNodes(6)
            mynode.InnerText = idloop


        Else
            Dim mynode As XmlNode = mysludoc.Item("Info")
            Dim newnode As XmlElement = prj.CreateElement("SLU_LOOP_ID")
            newnode.InnerText = idloop
            mynode.AppendChild(newnode)

        End If
        Dim prjstream As New IO.MemoryStream
        Dim prjwriter As New Xml.XmlTextWriter(prjstream, Text.ASCIIEncoding.ASCII)
        prj.Save(prjwriter)
        Dim xml = System.Text.ASCIIEncoding.ASCII.GetString(prjstream.ToArray)
        IO.File.WriteAllBytes(path_impianto, Enc.Cripta(header.CRIPTO_KEY, xml))

    End Sub
    ''' <summary>
    ''' Takes out of addr_ids each ADDR index that a row staying (external id 0: SRC bytes 10-11,
    ''' DAB bytes 0-1) still points at (SRC bytes 8-9, DAB bytes 2-3), so a shared address row is
    ''' kept.
    ''' </summary>
    Public Sub keep_used_addr(addr_ids As List(Of Short), src As List(Of Byte()), dab As List(Of Byte()))
        ' A row stays when its external id is 0 or less. Example: rows A (ext 2, addr 4) and B
        ' (ext 0, addr 4) queue {4}. B still points at 4, so 4 leaves the list and ADDR row 4 is
        ' kept. SRC rows need 12 bytes and DAB rows 4.
        addr_ids.RemoveAll(Function(a) src.Exists(Function(r) BitConverter.ToInt16(r, 10) <= 0 And BitConverter.ToInt16(r, 8) = a) Or dab.Exists(Function(r) BitConverter.ToInt16(r, 0) <= 0 And BitConverter.ToInt16(r, 2) = a))
    End Sub
    ''' <summary>
    ''' Once the rows at the PE and ADDR indices listed are removed, each index in the event rows
    ''' (PE in bytes 6-7, ADDR in 8-9) and in the DAB rows (ADDR in 2-3) moves down by the removed
    ''' rows below it, so the rows that stay still point at their own rows. FF FF reads as -1 and
    ''' stays.
    ''' </summary>
    Public Sub renumber_rows(src As List(Of Byte()), dab As List(Of Byte()), pe_ids As List(Of Short), addr_ids As List(Of Short))
        ' Example: with pe_ids {1, 3}, a row with PE 4 becomes 4 - 2 = 2, and a row with PE 0
        ' stays 0. Only the queued values below a row's own index are counted, so the order of
        ' pe_ids and addr_ids does not matter.
        For Each r In src
            Dim pe = BitConverter.ToInt16(r, 6), addr = BitConverter.ToInt16(r, 8)
            ' CShort keeps the result two bytes wide, and it is copied back over the same bytes,
            ' so the byte arrays held in src and dab are changed in place.
            Array.Copy(BitConverter.GetBytes(CShort(pe - pe_ids.Where(Function(x) x < pe).Count)), 0, r, 6, 2)
            Array.Copy(BitConverter.GetBytes(CShort(addr - addr_ids.Where(Function(x) x < addr).Count)), 0, r, 8, 2)
        Next
        For Each r In dab
            Dim addr = BitConverter.ToInt16(r, 2)
            Array.Copy(BitConverter.GetBytes(CShort(addr - addr_ids.Where(Function(x) x < addr).Count)), 0, r, 2, 2)
        Next
    End Sub
    ''' <summary>
    ''' Concatenates each table's records in list order and writes them under nome_cartella\bin,
    ''' which must already exist. A table whose list is empty is not written, unless its file is
    ''' already there: an emptied PE, address or source table empties its file.
    ''' </summary>
    Public Sub ModificaFilesSlave(nome_cartella As String, imp As plant.tPLANT)
        Dim mySRC As List(Of Byte()) = imp.get_file_src
        Dim myPE As List(Of Byte()) = imp.get_file_pe
        Dim myADDR As List(Of Byte()) = imp.get_file_addr
        Dim mySLU As List(Of Byte()) = imp.get_file_slu
        Dim nomefilepe, nomefileaddr, nomefilesrc, nomefileslu As String
        Dim tmp() As Byte
        Dim myou As Byte() = New Byte() {}
        Dim myou1 As Byte() = New Byte() {}
        Dim myou2 As Byte() = New Byte() {}
        Dim myou3 As Byte() = New Byte() {}
        nomefilepe = nome_cartella & "\bin\tabPE.bin"
        nomefileaddr = nome_cartella & "\bin\tabADDR.bin"
        nomefilesrc = nome_cartella & "\bin\tabSRC.bin"
        nomefileslu = nome_cartella & "\bin\tabSLU.bin"
        If myPE.Count > 0 Or IO.File.Exists(nomefilepe) Then
            ' Records are joined by repeated ArrayConcat calls, each of which copies everything so
            ' far into a new, longer array.
            For i As Integer = 0 To myPE.Count - 1
                tmp = myPE(i)
                myou = ArrayConcat(myou, tmp)
            Next


            IO.File.WriteAllBytes(nomefilepe, myou)
        End If
        If myADDR.Count > 0 Or IO.File.Exists(nomefileaddr) Then
            For i As Integer = 0 To myADDR.Count - 1
                tmp = myADDR(i)
                myou1 = ArrayConcat(myou1, tmp)
            Next


            IO.File.WriteAllBytes(nomefileaddr, myou1)
        End If
        If mySRC.Count > 0 Or IO.File.Exists(nomefilesrc) Then
            For i As Integer = 0 To mySRC.Count - 1
                tmp = mySRC(i)
                myou2 = ArrayConcat(myou2, tmp)
            Next

            IO.File.WriteAllBytes(nomefilesrc, myou2)
        End If
        ' Unlike the other three tables, the SLU file is written only when the list has records,
        ' so an empty SLU list leaves an existing tabSLU.bin as it was.
        If mySLU.Count > 0 Then
            For i As Integer = 0 To mySLU.Count - 1
                tmp = mySLU(i)
                myou3 = ArrayConcat(myou3, tmp)
            Next

            IO.File.WriteAllBytes(nomefileslu, myou3)
        End If

    End Sub
    ''' <summary>
    ''' Writes the PE, ADDR, SRC and SLU tables of every plant in the list into that plant's
    ''' get_dir_name folder under bin, with the same rules as ModificaFilesSlave. An emptied table
    ''' overwrites an existing file with nothing, and an empty SLU list writes nothing.
    ''' </summary>
    Public Sub ScriviStruttureInBinari()
        Dim Slist As List(Of plant.tPLANT)
        Slist = ProjMan.get_plant_list()

        Dim impianto As plant.tPLANT
        Dim mySRC As List(Of Byte())
        Dim myPE As List(Of Byte())
        Dim myADDR As List(Of Byte())
        Dim mySLU As List(Of Byte())
        Dim tmp() As Byte

        Dim nomecartella, nomefilepe, nomefileaddr, nomefilesrc, nomefileslu As String
        For k As Integer = 0 To Slist.Count - 1
            ' The buffers are declared inside the loop so each plant starts from empty. Declared
            ' outside, one plant's bytes would carry over into the next plant's files.
            Dim myou() As Byte = {}
            Dim myou1() As Byte = {}
            Dim myou2() As Byte = {}
            Dim myou3() As Byte = {}
            impianto = Slist.Item(k)
            mySRC = impianto.get_file_src
            myPE = impianto.get_file_pe
            myADDR = impianto.get_file_addr
            mySLU = impianto.get_file_slu
            nomecartella = impianto.get_dir_name
            nomefilepe = nomecartella & "\bin\tabPE.bin"
            nomefileaddr = nomecartella & "\bin\tabADDR.bin"
            nomefilesrc = nomecartella & "\bin\tabSRC.bin"
            nomefileslu = nomecartella & "\bin\tabSLU.bin"


            If myPE.Count > 0 Or IO.File.Exists(nomefilepe) Then
                For i As Integer = 0 To myPE.Count - 1
                    tmp = myPE(i)
                    myou = ArrayConcat(myou, tmp)
                Next
                IO.File.WriteAllBytes(nomefilepe, myou)
            End If
            If myADDR.Count > 0 Or IO.File.Exists(nomefileaddr) Then
                For i As Integer = 0 To myADDR.Count - 1
                    tmp = myADDR(i)
                    myou1 = ArrayConcat(myou1, tmp)
                Next
                IO.File.WriteAllBytes(nomefileaddr, myou1)
            End If
            If mySRC.Count > 0 Or IO.File.Exists(nomefilesrc) Then
                For i As Integer = 0 To mySRC.Count - 1
                    tmp = mySRC(i)
                    myou2 = ArrayConcat(myou2, tmp)
                Next

                IO.File.WriteAllBytes(nomefilesrc, myou2)
            End If
            If mySLU.Count > 0 Then
                For i As Integer = 0 To mySLU.Count - 1
                    tmp = mySLU(i)
                    myou3 = ArrayConcat(myou3, tmp)
                Next

                IO.File.WriteAllBytes(nomefileslu, myou3)

            End If
        Next

    End Sub
    ''' <summary>
    ''' ReDim Preserve makes a new, longer array holding x's bytes, and y is copied after them: {1,
    ''' 2} and {3} give {1, 2, 3}. x is passed by value, so the caller's array keeps its length and
    ''' only the returned array holds the result.
    ''' </summary>
    Public Function ArrayConcat(x As Byte(), y As Byte()) As Byte()
        Dim _x As Integer = x.Length
        ReDim Preserve x(_x + y.Length - 1)
        y.CopyTo(x, _x)
        Return x
    End Function
    ''' <summary>
    ''' BitConverter gives the Integer's four bytes in the machine's byte order, and Reverse flips
    ''' them. On a little-endian machine 258 gives {2, 1, 0, 0}, which is returned as {0, 0, 1, 2},
    ''' most significant byte first.
    ''' </summary>
    Public Function create_id_slu(indice As Integer) As Byte()
        Dim x() As Byte
        x = BitConverter.GetBytes(indice)
        Array.Reverse(x)
        Return x


    End Function
    Public Function get_plant_count() As Integer
        Return myAudio.get_plant_count
    End Function
    Public Function get_plant_list() As List(Of plant.tPLANT)
        Return myAudio.get_plant_list
    End Function
    Public Sub set_plant_list(ByRef l As List(Of plant.tPLANT))
        myAudio.set_plant_list(l)
    End Sub
    Public Function get_deleted_plant_list() As List(Of plant.tPLANT)
        Return myAudio.get_deleted_plant_list
    End Function
    Public Sub add_deleted_plant(imp As plant.tPLANT)
        ' Appends straight to the model's DELETED list instead of going through a model method.
        myAudio.DELETED.Add(imp)
    End Sub
    Public Sub add_plant(_plant As plant.tPLANT)
        myAudio.add_plant(_plant)
    End Sub
    Public Sub remove_plant(ByRef _plant As plant.tPLANT)
        myAudio.remove_plant(_plant)
    End Sub
    Public Function get_indice_impianto(_plant As plant.tPLANT)
        Return myAudio.get_indice_impianto(_plant)
    End Function
    Public Sub update_kbd_proj(_kbd As KeyboardModule.Keyboard, kbd_position As Integer, plant_position As Integer)
        myAudio.set_kbd(_kbd, kbd_position, plant_position)
    End Sub
    Public Sub update_slu_proj(_sluconf As SluTypes.SluUnit)
        myAudio.set_slu(_sluconf)
        ' The master's zones follow the unit's cards, read as Save will write them.
        Dim i As Integer = get_plant_list().FindIndex(Function(x) x.ismaster)
        ' With no master plant, FindIndex gives -1 and only the model is updated.
        If i < 0 Then Exit Sub
        ' The master file is read but never saved here. write_slu changes only this in-memory
        ' copy, and the zones are then reloaded from it.
        Dim prj As XmlDocument = open_raw_project(get_plant_list()(i).get_plant_path)
        write_slu(prj, _sluconf)
        myAudio.carica_zone(prj, get_plant_list()(i))
    End Sub
    ''' <summary>
    ''' Puts the unit's own SLU node (SluUnit.save_xml) in place of the one in prj, a plant file.
    ''' The file's Keyboards node, where save_master_settings writes the keys, and its loop id,
    ''' which the compiler writes, are kept.
    ''' </summary>
    Public Sub write_slu(prj As XmlDocument, unit As SluTypes.SluUnit)
        ' prj must hold BPAUDIOPROJ/Architecture/SLU with both a Keyboards child and an Info
        ' child.
        Dim archi As XmlNode = prj("BPAUDIOPROJ")("Architecture")
        Dim text As New IO.StringWriter
        ' The unit writes its SLU into a string, which is then parsed into a separate document.
        Dim writer As New XmlTextWriter(text)
        writer.WriteStartElement("SLU")
        unit.save_xml(writer)
        writer.WriteEndElement()
        writer.Close()
        Dim fresh As New XmlDocument
        fresh.LoadXml(text.ToString)
        ' ImportNode makes a deep copy owned by prj. A node from another document cannot be
        ' inserted into prj without it.
        Dim slu As XmlNode = prj.ImportNode(fresh.DocumentElement, True)
        ' ReplaceChild moves the file's Keyboards node into the new SLU in place of the unit's
        ' own. The unit's output must therefore include a Keyboards child.
        slu.ReplaceChild(archi("SLU")("Keyboards"), slu("Keyboards"))
        ' The file's SLU_LOOP_ID is moved in only when the file has one, and the unit's Info must
        ' then hold one for ReplaceChild to replace. Without one in the file, the unit's value
        ' stays.
        If archi("SLU")("Info")("SLU_LOOP_ID") IsNot Nothing Then slu("Info").ReplaceChild(archi("SLU")("Info")("SLU_LOOP_ID"), slu("Info")("SLU_LOOP_ID"))
        ' Last, the new SLU takes the old one's place under Architecture. The old node, now
        ' without its Keyboards, is dropped.
        archi.ReplaceChild(slu, archi("SLU"))
    End Sub
    Public Sub update_positions(plantpos As List(Of Integer()))
        myAudio.update_positions(plantpos)
    End Sub
    Public Function get_plant(id As Integer) As plant.tPLANT
        Return myAudio.get_plant(id)
    End Function
    ''' <summary>
    ''' Uses the given file's own folder and full name instead of building them from header
    ''' constants, creates the folder if it is missing, then initializes the model.
    ''' </summary>
    Public Sub setup_project(fINFO As IO.FileInfo)

        Dim projdpath = fINFO.DirectoryName
        If Not IO.Directory.Exists(projdpath) Then IO.Directory.CreateDirectory(projdpath)

        Funzioni.projectDIR = New IO.DirectoryInfo(projdpath)
        Funzioni.projectFILE = New IO.FileInfo(fINFO.FullName)
        myAudio.init_system()
    End Sub
    Public Sub get_project_info(ByRef _info As info.tINFO)
        myAudio.get_info(_info)
    End Sub
    Public Function get_project_info() As info.tINFO
        Dim _box As info.tINFO
        myAudio.get_info(_box)
        Return _box
    End Function
    Public Function get_user_groups() As grp.tGRP()
        Return myAudio.GRP.get_user_groups
    End Function
    Public Function get_user_group(key As String) As grp.tGRP
        Return myAudio.GRP.get_user_group(key)
    End Function
    Public Sub update_user_group_proj(_grp As grp.tGRP)
        myAudio.GRP.set_user_group(_grp)
    End Sub
    Public Sub remove_user_group(group As grp.tGRP)
        ' A group is deleted by its fakebus value, not by passing the group object itself.
        myAudio.GRP.del_user_group(group.fakebus)
    End Sub
    Public Function get_new_user_group_address() As String
        Return myAudio.GRP.get_new_address
    End Function
    Public Sub add_user_group(_grp As grp.tGRP)
        myAudio.GRP.add_user_group(_grp)
    End Sub
    Public Function password() As String
        ' The stored pwd is passed through Funzioni.decPWD before it is returned.
        Return Funzioni.decPWD(myAudio.INFO.pwd)
    End Function

    Public Function has_password() As Boolean
        ' Dashes are ignored, so a stored value made only of '-' counts as no password, just as an
        ' empty one does.
        If String.IsNullOrEmpty(myAudio.INFO.pwd.Replace("-", "")) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Each load_plant_ method does nothing for a missing file. Otherwise it decrypts and parses
    ''' the file and hands the document and the plant to one model loader. None of them writes the
    ''' file back.
    ''' </summary>
    Public Sub load_plant_zones(Filename As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.carica_zone(prj, impianto)
    End Sub
    Public Sub load_plant_kbds(Filename As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.carica_tastiere(prj, impianto)
    End Sub
    Public Sub load_plant_dabs(Filename As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.carica_rubrica(prj, impianto)
    End Sub
    Public Sub load_plant_sd(Filename As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.carica_sd(prj, impianto)

    End Sub
    Public Sub load_plant_loop_id(Filename As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.carica_slu_loop_id(prj, impianto)
    End Sub
    ''' <summary>
    ''' Unlike the loaders, this one saves. The model's reset_master_dab edits the parsed document,
    ''' which is written back encrypted over Filename.
    ''' </summary>
    Public Sub delete_loop_dab_master(Filename As String)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.reset_master_dab(prj)
        Dim prjstream As New IO.MemoryStream
        prj.Save(New Xml.XmlTextWriter(prjstream, Text.ASCIIEncoding.ASCII))
        IO.File.WriteAllBytes(Filename, Enc.Cripta(header.CRIPTO_KEY, System.Text.ASCIIEncoding.ASCII.GetString(prjstream.ToArray)))
    End Sub
    Public Sub load_plant_slu(Filename As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.carica_slu(prj, impianto)
    End Sub
    Public Sub load_plant_ecu(Filename As String, ByRef impianto As plant.tPLANT)
        If Not IO.File.Exists(Filename) Then Exit Sub
        Dim prj As XmlDocument = open_raw_project(Filename)
        myAudio.carica_ecu(prj, impianto)
    End Sub
    Public Function get_zac(address As String, impianto As plant.tPLANT) As String
        Return myAudio.get_zac(address, impianto)
    End Function
    Public Function get_plant_from_name(nome As String) As plant.tPLANT
        Return myAudio.get_plant_from_name(nome)
    End Function
    Public Function get_kbd(id As Long, impianto As plant.tPLANT) As KeyboardModule.Keyboard
        Return myAudio.get_kbd(id, impianto)
    End Function
    Public Function get_all_possible_destinations() As List(Of Types.BusItem)
        ' Only user groups are offered as destinations. The list is a new one, filled from
        ' get_all_user_groups.
        Dim ourlist As New List(Of Types.BusItem)
        ourlist.AddRange(get_all_user_groups())

        Return ourlist
    End Function
    Public Sub update_key_proj(_key As KeyboardModule.tKey, keyID As Integer, kbd_uid As Integer, ByRef impianto As plant.tPLANT)
        myAudio.update_key(_key, keyID, kbd_uid, impianto)
    End Sub
    Public Function get_dab_entries() As List(Of SelectorModule.tDABENTRY)
        Return myAudio.DAB.get_all
    End Function
    Public Sub set_dab_entries(ByRef a As List(Of SelectorModule.tDABENTRY))
        myAudio.DAB.set_all(a)
    End Sub
    Public Function get_dab_entries_plant(impianto As plant.tPLANT) As List(Of SelectorModule.tDABENTRY)
        Return myAudio.get_plant_dabs(impianto)
    End Function
    Public Function get_valid_dab_id() As List(Of Integer)
        Return myAudio.DAB.get_valid_id
    End Function
    Public Sub set_dab_entry(entry As SelectorModule.tDABENTRY)
        myAudio.DAB.set_entry(entry)
    End Sub
    Public Sub clear_dab_entry(entry As SelectorModule.tDABENTRY)
        ' The entry's destination is cleared, then the entry is stored with set_entry, as
        ' set_dab_entry does.
        entry.clear_dest()
        myAudio.DAB.set_entry(entry)
    End Sub
    Public Function get_dab_entry(id As Integer) As SelectorModule.tDABENTRY
        Return myAudio.DAB.get_entry(id)
    End Function
    Public Function get_dab_entry_plant(id As Integer, impianto As plant.tPLANT) As SelectorModule.tDABENTRY
        Return myAudio.get_dab_entry_plant(id, impianto)
    End Function
    Public Sub set_ismaster(b As Boolean, impianto As plant.tPLANT)
        myAudio.set_ismaster(b, impianto)
    End Sub
    Public Sub aggiorna_lista(impianto_nome As String, ByRef impianto As plant.tPLANT)
        myAudio.aggiorna_lista(impianto_nome, impianto)
    End Sub
    Public Function get_repo(repo_type As header.RepoType) As SdCardModule.tREPO
        Return myAudio.sd.get_repo(repo_type)
    End Function
    Public Sub update_repo(_repo As SdCardModule.tREPO, _type As header.RepoType)
        myAudio.sd.update_repo(_repo, _type)
    End Sub
    Public Sub remove_repo_entry(_repotype As header.RepoType, _entryKey As String)
        ' Only SLU_REPO and ZAC_REPO entries can be removed. Any other repo type does nothing.
        If _repotype = header.RepoType.SLU_REPO Then
            myAudio.sd.SLU_WAVE_REPO.remove_by_name(_entryKey)
        End If
        If _repotype = header.RepoType.ZAC_REPO Then
            myAudio.sd.ZAC_WAVE_REPO.remove_by_name(_entryKey)
        End If
    End Sub
    Public Function get_repo_entry(type_repo As header.RepoType, entry_key As String) As String
        Return myAudio.sd.get_repo_id_by_mnemokey(type_repo, entry_key)
    End Function
End Class
