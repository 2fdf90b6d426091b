' Holds two wave repositories, one for SLU and one for ZAC, chosen by RepoType. Each tREPO maps a
' mnemokey to a three-digit id and to an audio length, using two hashtables that are changed
' together. Initialize or load_xml must run before entries are added, because the hashtables start
' as Nothing. SdCard.save_xml writes an SDCARD element containing one child per repository, named
' by convert_from_type. load_xml reads those same children back, and each repository
' re-initializes its type from the child's element name.
Imports System.IO
Imports System.Xml

Public Module SdCardModule
    Structure SdCard
        Dim SLU_WAVE_REPO As tREPO
        Dim ZAC_WAVE_REPO As tREPO

        Sub Initialize()
            SLU_WAVE_REPO.Initialize(RepoType.SLU_REPO)
            ZAC_WAVE_REPO.Initialize(RepoType.ZAC_REPO)
        End Sub

        ''' <summary>
        ''' tREPO is a structure, so this stores a copy of its fields, but the copy still points to
        ''' the same Hashtable objects as _repo. A type other than SLU or ZAC leaves both
        ''' repositories unchanged.
        ''' </summary>
        Sub update_repo(ByVal _repo As tREPO, ByVal _type As RepoType)
            If _type = RepoType.SLU_REPO Then
                SLU_WAVE_REPO = _repo
            End If
            If _type = RepoType.ZAC_REPO Then
                ZAC_WAVE_REPO = _repo
            End If
        End Sub

        Function get_repo_id_by_mnemokey(ByVal type_repo As RepoType, ByVal repo_key As String) As String
            If type_repo = RepoType.SLU_REPO Then
                Return SLU_WAVE_REPO.seek_id_by_mnemokey(repo_key)
            ElseIf type_repo = RepoType.ZAC_REPO Then
                Return ZAC_WAVE_REPO.seek_id_by_mnemokey(repo_key)
            End If
            ' Returning "__ERROR__" for an unknown repository type keeps that case apart from a
            ' missing key, for which seek_id_by_mnemokey returns "".
            Return "__ERROR__"

        End Function

        Function get_repo(ByVal type_repo As RepoType) As tREPO
            ' For an unknown type, this fresh tREPO is returned as is, and its tables are Nothing.
            Dim dummy As New tREPO
            If type_repo = RepoType.SLU_REPO Then
                ' The caller gets a copy of the structure that shares the hashtables. Adding or
                ' removing entries on it changes this SdCard's repository, but reassigning its
                ' tables does not.
                dummy = SLU_WAVE_REPO
            ElseIf type_repo = RepoType.ZAC_REPO Then
                dummy = ZAC_WAVE_REPO
            End If
            Return dummy
        End Function
        Sub save_xml(ByRef writer As XmlTextWriter)
            writer.WriteStartElement("SDCARD")
            'codice per REPO
            SLU_WAVE_REPO.save_xml(writer)
            ZAC_WAVE_REPO.save_xml(writer)
            writer.WriteEndElement()
        End Sub
        Sub load_xml(ByVal mySD As XmlNode)
            SLU_WAVE_REPO = New tREPO
            ZAC_WAVE_REPO = New tREPO
            ' mySD is the parent of SDCARD, not SDCARD itself. The child names must match what
            ' convert_from_type produced when save_xml ran.
            SLU_WAVE_REPO.load_xml(mySD("SDCARD")("SLU_REPO"))
            ZAC_WAVE_REPO.load_xml(mySD("SDCARD")("ZAC_REPO"))
        End Sub

    End Structure

    ''' <summary>
    ''' fileTABLE maps each mnemokey to a three-digit id, and audiolenTABLE maps the same key to its
    ''' audio length; entries are added and removed in both together.
    ''' </summary>
    Structure tREPO
        ''' <summary>
        ''' ID,PATH
        ''' </summary>
        ''' <remarks>lista file e directory da copiare nella scheda SD</remarks>
        Dim fileTABLE As Hashtable

        Dim audiolenTABLE As Hashtable

        Dim type As RepoType
        Dim lenTotal As Integer
        ''' <summary>
        ''' Pairs with convert_to_type, so the element name written by save_xml maps back to the
        ''' same RepoType on load.
        ''' </summary>
        Function convert_from_type(ByVal type_repo As RepoType) As String
            Select Case type_repo
                Case RepoType.SLU_REPO
                    Return "SLU_REPO"
                Case RepoType.ZAC_REPO
                    Return "ZAC_REPO"
            End Select
            Return "REPO_ERROR"
        End Function
        Function convert_to_type(ByVal type_text As String) As RepoType
            Select Case type_text
                Case "SLU_REPO"
                    Return RepoType.SLU_REPO
                Case "ZAC_REPO"
                    Return RepoType.ZAC_REPO
            End Select
            Return RepoType.REPO_ERROR
        End Function
        ''' <summary>
        ''' Tries ids 0 to 999 and returns the lowest one that no entry uses. For example, if "000"
        ''' and "001" are taken, it returns 2. It returns -1 when all 1000 are in use. The result is
        ''' an unpadded Integer, and each probe scans the whole table.
        ''' </summary>
        Function get_valid_id() As Integer
            Dim counter As Integer = 0
            Do

                If seek_mnemokey_by_id(counter.ToString.PadLeft(3, "0"c)) = "" Then
                    Return counter
                End If
                counter += 1
            Loop While counter <= 999
            Return -1
        End Function

        Sub Initialize(ByVal _type As RepoType)
            type = _type
            fileTABLE = New Hashtable
            audiolenTABLE = New Hashtable
        End Sub
        ''' <summary>
        ''' "7" is stored as "007", and ids of three or more characters stay unchanged.
        ''' Hashtable.Add throws on a duplicate mnemokey. fileTABLE is added to first, so such a
        ''' throw happens before audiolenTABLE changes.
        ''' </summary>
        Sub AddEntry(ByVal mnemokey As String, ByVal id As String, Optional ByVal audiolen As Integer = 0)
            id = id.PadLeft(3, "0"c)
            fileTABLE.Add(mnemokey, id)
            audiolenTABLE.Add(mnemokey, audiolen)
        End Sub

        ''' <summary>
        ''' Hashtable.Remove ignores a missing key, so removing an unknown name does nothing.
        ''' </summary>
        Sub remove_by_name(ByVal mnemokey As String)
            fileTABLE.Remove(mnemokey)
            audiolenTABLE.Remove(mnemokey)
        End Sub

        Sub remove_by_id(ByVal id As String)
            id = id.PadLeft(3, "0"c)
            Dim mnemokey As String = ""

            ' seek_mnemokey_by_id declares no return type and so returns Object, which is why the
            ' result is converted here.
            mnemokey = CType(seek_mnemokey_by_id(id), String)

            If mnemokey <> "" Then
                remove_by_name(mnemokey)
            End If
        End Sub

        ''' <summary>
        ''' For a known key, the result is the padded id that AddEntry stored, and for an unknown
        ''' key it is "".
        ''' </summary>
        Function seek_id_by_mnemokey(ByVal mnemokey As String) As String
            If fileTABLE.ContainsKey(mnemokey) Then
                Return fileTABLE(mnemokey)
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Scans linearly and returns the first key whose id matches, or "" if none does. AddEntry
        ''' does not prevent duplicate ids, and with duplicates the match found depends on Hashtable
        ''' enumeration order.
        ''' </summary>
        Function seek_mnemokey_by_id(ByVal id As String)
            id = id.PadLeft(3, "0"c)
            Dim retstr As String = ""
            For Each x As String In fileTABLE.Keys
                If fileTABLE(x) = id Then
                    retstr = x
                    Exit For
                End If
            Next
            Return retstr
        End Function

        ''' <summary>
        ''' Returns the table's live key collection. Adding or removing entries while enumerating it
        ''' makes the enumeration throw.
        ''' </summary>
        Function list_of_mnemokeys() As ICollection
            Return fileTABLE.Keys
        End Function

        Sub save_xml(ByRef writer As XmlTextWriter)
            Dim idx As Integer = 0
            writer.WriteStartElement(convert_from_type(type))
            ' Entries come out in Hashtable order. load_xml reads every child node whatever its
            ' element name, so the Entry_ names are not used when loading.
            For Each chiave As String In fileTABLE.Keys
                writer.WriteStartElement("Entry_" & idx.ToString)

                writer.WriteStartElement("Key")
                writer.WriteString(chiave)
                writer.WriteEndElement()

                writer.WriteStartElement("Value")
                writer.WriteString(fileTABLE(chiave).ToString)
                writer.WriteEndElement()

                writer.WriteStartElement("AudioLen")
                writer.WriteString(audiolenTABLE(chiave).ToString)
                writer.WriteEndElement()

                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End Sub
        ''' <summary>
        ''' XmlTextWriter.Close also closes outStream, so the caller cannot write to the stream
        ''' afterwards.
        ''' </summary>
        Sub export_xml(ByRef outStream As Stream)
            ' The repository element becomes the document root, written as UTF-8 with a standalone
            ' declaration and two-space indentation.
            Dim writer As XmlTextWriter = New XmlTextWriter(outStream, System.Text.Encoding.UTF8)
            writer.WriteStartDocument(True)
            writer.Formatting = Formatting.Indented
            writer.Indentation = 2
            save_xml(writer)
            writer.WriteEndDocument()
            writer.Close()
        End Sub
        Sub load_xml(ByVal myRepoNode As XmlNode)
            ' Re-initializing throws away any earlier tables. A node name other than the two known
            ' ones sets the type to REPO_ERROR.
            Initialize(convert_to_type(myRepoNode.Name))
            For Each tab As XmlNode In myRepoNode.ChildNodes
                ' AudioLen is optional, so entries without it load with length 0, while
                ' non-numeric text makes CInt throw.
                Dim lenNode As XmlNode = tab("AudioLen")
                ' Value passes through AddEntry's padding again, and a repeated Key throws.
                AddEntry(tab("Key").InnerText, tab("Value").InnerText, If(lenNode Is Nothing, 0, CInt(lenNode.InnerText)))
            Next

        End Sub

    End Structure

End Module
