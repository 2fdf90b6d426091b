' tPLANT describes one plant. It holds its name, path, id, master flag, picture position, SLU
' unit, ECU list, zones, keyboards, DAB entries and raw binary tables. The fill methods take a
' file path, look in the "bin" folder beside it, and append fixed-size records from tabPE,
' tabADDR, tabSRC and tabDAB. fillSLU instead stores its whole file as one item. save_xml and
' load_xml carry only the name, path, id, position and master flag. The getters hand out the live
' lists, so a caller's edits change the plant directly.
Imports System.Xml

Public Module plant
    Structure tPLANT

#Region " Membri pubblici della classe "

        Dim plant_slu As SluTypes.SluUnit
        Dim lista_ecu As List(Of ecu.EcuInfo)
        Dim plant_name As String
        Dim plant_path As String
        Dim plant_id As Integer
        Dim dir_name As String
        Dim xPOS As Integer
        Dim yPOS As Integer
        Dim ecu_number As Integer
        Dim zone As Hashtable
        Dim tastiere As List(Of KeyboardModule.Keyboard)
        Dim DabEntries As List(Of SelectorModule.tDABENTRY)

        Dim ismaster As Boolean

        Dim SluId As Integer

        Dim file_pe As List(Of Byte())
        Dim file_addr As List(Of Byte())
        Dim file_src As List(Of Byte())
        Dim file_dab As List(Of Byte())
        Dim file_slu As List(Of Byte())

        ''' <summary>
        ''' This constructor creates the byte-table, ECU and DAB lists. A tPLANT made with the
        ''' implicit parameterless constructor leaves them Nothing. tastiere and zone are not
        ''' created here, so set_tastiere must run before add_tastiere or remove_tastiere.
        ''' </summary>
        Sub New(ByVal _name As String, ByVal _path As String, ByVal _id As Integer, ByVal _master As Boolean)
            plant_slu = New SluTypes.SluUnit(DEFAULT_SLU_ADDRESS)
            lista_ecu = New List(Of ecu.EcuInfo)
            DabEntries = New List(Of SelectorModule.tDABENTRY)
            plant_name = _name
            plant_path = _path
            plant_id = _id
            ismaster = _master
            SluId = 0
            file_pe = New List(Of Byte())
            file_addr = New List(Of Byte())
            file_src = New List(Of Byte())
            file_slu = New List(Of Byte())
            file_dab = New List(Of Byte())
        End Sub
#End Region

#Region " Metodi pubblici della classe "
        Public Function get_slu_id() As Integer
            Return SluId
        End Function
        Public Sub set_slu_id(ByVal progressivo As Integer)
            SluId = progressivo
        End Sub
        ''' <summary>
        ''' The folder is the directory of _path. For example, "D:\p\a.xml" reads
        ''' "D:\p\bin\tabPE.bin". dir_name is set even when the table file is missing. Records are
        ''' appended without clearing file_pe, so calling this twice doubles the list.
        ''' </summary>
        Sub fillPE(ByVal _path As String)

            Dim folder_path As String = System.IO.Path.GetDirectoryName(_path)
            Dim filedati As String = folder_path & "\bin\tabPE.bin"
            dir_name = folder_path

            If System.IO.File.Exists(filedati) Then
                Dim strm1 As System.IO.FileInfo = New System.IO.FileInfo(filedati)
                Dim fread As System.IO.FileStream = strm1.OpenRead()
                Dim lung As Long = fread.Length

                If lung > 0 Then
                    ' A VB array bound is the last index, so lung - 1 gives an array of lung
                    ' bytes.
                    Dim VectorFile(lung - 1) As Byte
                    fread.Read(VectorFile, 0, lung)

                    'interpreta tabella
                    Dim num_elementi As Integer = lung \ header.LEN_PE
                    Dim indice, fine As Integer
                    For i As Integer = 0 To num_elementi - 1
                        indice = i * header.LEN_PE
                        fine = indice + header.LEN_PE - 1
                        ' Each record gets a new array, so the items in file_pe never share
                        ' storage.
                        Dim buffer(header.LEN_PE - 1) As Byte
                        For j As Integer = indice To fine
                            buffer(j - indice) = VectorFile(j)
                        Next
                        file_pe.Add(buffer)
                    Next
                End If
                fread.Close()
            End If
        End Sub
        Public Function get_file_pe() As List(Of Byte())
            Return file_pe
        End Function
        Public Sub set_file_pe(ByVal nuova_lista As List(Of Byte()))
            file_pe = nuova_lista
        End Sub
        ''' <summary>
        ''' Works like fillPE, but reads tabADDR.bin in records of LEN_ADDR bytes and appends them
        ''' to file_addr.
        ''' </summary>
        Sub fillADDR(ByVal _path As String)

            Dim folder_path As String = System.IO.Path.GetDirectoryName(_path)
            Dim filedati As String = folder_path & "\bin\tabADDR.bin"
            dir_name = folder_path
            If System.IO.File.Exists(filedati) Then
                Dim strm1 As System.IO.FileInfo = New System.IO.FileInfo(filedati)
                Dim fread As System.IO.FileStream = strm1.OpenRead()
                Dim lung As Long = fread.Length

                If lung > 0 Then
                    Dim VectorFile(lung - 1) As Byte
                    fread.Read(VectorFile, 0, lung)

                    'interpreta tabella
                    Dim num_elementi As Integer = lung \ header.LEN_ADDR
                    Dim indice, fine As Integer
                    For i As Integer = 0 To num_elementi - 1
                        indice = i * header.LEN_ADDR
                        fine = indice + header.LEN_ADDR - 1
                        Dim buffer(header.LEN_ADDR - 1) As Byte
                        For j As Integer = indice To fine
                            buffer(j - indice) = VectorFile(j)
                        Next
                        file_addr.Add(buffer)
                    Next
                End If
                fread.Close()
            End If
        End Sub
        Public Function get_file_addr() As List(Of Byte())
            Return file_addr
        End Function
        Public Sub set_file_addr(ByVal nuova_lista As List(Of Byte()))
            file_addr = nuova_lista
        End Sub
        ''' <summary>
        ''' Works like fillPE, but reads tabSRC.bin in records of LEN_SRC bytes and appends them to
        ''' file_src.
        ''' </summary>
        Sub fillSRC(ByVal _path As String)
            Dim folder_path As String = System.IO.Path.GetDirectoryName(_path)
            Dim filedati As String = folder_path & "\bin\tabSRC.bin"
            dir_name = folder_path

            If System.IO.File.Exists(filedati) Then
                Dim strm1 As System.IO.FileInfo = New System.IO.FileInfo(filedati)
                Dim fread As System.IO.FileStream = strm1.OpenRead()
                Dim lung As Long = fread.Length

                If lung > 0 Then
                    Dim VectorFile(lung - 1) As Byte
                    fread.Read(VectorFile, 0, lung)

                    'interpreta tabella
                    Dim num_elementi As Integer = lung \ header.LEN_SRC
                    Dim indice, fine As Integer
                    For i As Integer = 0 To num_elementi - 1
                        indice = i * header.LEN_SRC
                        fine = indice + header.LEN_SRC - 1
                        Dim buffer(header.LEN_SRC - 1) As Byte
                        For j As Integer = indice To fine
                            buffer(j - indice) = VectorFile(j)
                        Next
                        file_src.Add(buffer)
                    Next
                End If
                fread.Close()
            End If
        End Sub
        ''' <summary>
        ''' Works like fillPE, but reads tabDAB.bin in records of LEN_DAB bytes and appends them to
        ''' file_dab.
        ''' </summary>
        Sub fillDAB(ByVal _path As String)
            Dim folder_path As String = System.IO.Path.GetDirectoryName(_path)
            Dim filedati As String = folder_path & "\bin\tabDAB.bin"
            dir_name = folder_path

            If System.IO.File.Exists(filedati) Then
                Dim strm1 As System.IO.FileInfo = New System.IO.FileInfo(filedati)
                Dim fread As System.IO.FileStream = strm1.OpenRead()
                Dim lung As Long = fread.Length

                If lung > 0 Then
                    Dim VectorFile(lung - 1) As Byte
                    fread.Read(VectorFile, 0, lung)

                    'interpreta tabella
                    Dim num_elementi As Integer = lung \ header.LEN_DAB
                    Dim indice, fine As Integer
                    For i As Integer = 0 To num_elementi - 1
                        indice = i * header.LEN_DAB
                        fine = indice + header.LEN_DAB - 1
                        Dim buffer(header.LEN_DAB - 1) As Byte
                        For j As Integer = indice To fine
                            buffer(j - indice) = VectorFile(j)
                        Next
                        file_dab.Add(buffer)
                    Next
                End If
                fread.Close()
            End If
        End Sub
        Public Function get_file_src() As List(Of Byte())
            Return file_src
        End Function
        Public Function get_file_dab() As List(Of Byte())
            Return file_dab
        End Function
        Public Function get_dir_name() As String
            Return dir_name
        End Function
        Public Sub set_file_src(ByVal nuova_lista As List(Of Byte()))
            file_src = nuova_lista
        End Sub
        Public Sub set_file_dab(ByVal nuova_lista As List(Of Byte()))
            file_dab = nuova_lista
        End Sub
        ''' <summary>
        ''' Unlike the other fill methods, this does not split the file. The whole tabSLU.bin
        ''' becomes a single item in file_slu.
        ''' </summary>
        Sub fillSLU(ByVal _path As String)
            Dim folder_path As String = System.IO.Path.GetDirectoryName(_path)
            Dim filedati As String = folder_path & "\bin\tabSLU.bin"
            dir_name = folder_path
            If System.IO.File.Exists(filedati) Then
                Dim strm1 As System.IO.FileInfo = New System.IO.FileInfo(filedati)
                Dim fread As System.IO.FileStream = strm1.OpenRead()
                Dim lung As Long = fread.Length

                If lung > 0 Then
                    Dim VectorFile(lung - 1) As Byte
                    fread.Read(VectorFile, 0, lung)
                    file_slu.Add(VectorFile)
                End If
                fread.Close()
            End If
        End Sub
        Public Function get_file_slu() As List(Of Byte())
            Return file_slu
        End Function
        Public Sub set_file_slu(ByVal nuova_lista As List(Of Byte()))
            file_slu = nuova_lista
        End Sub
        Public Function get_slu() As SluTypes.SluUnit
            Return plant_slu
        End Function
        Public Function get_lista_ecu() As List(Of ecu.EcuInfo)
            Return lista_ecu
        End Function
        ''' <summary>
        ''' coordinates must hold at least two values, x then y, and any further values are ignored.
        ''' </summary>
        Public Sub set_position(ByVal coordinates() As Integer)
            xPOS = coordinates(0)
            yPOS = coordinates(1)
        End Sub
        Public Function get_plant_name() As String
            Return plant_name
        End Function
        Public Function get_plant_path() As String
            Return plant_path
        End Function
        Public Function get_plant_id() As Integer
            Return plant_id
        End Function
        Public Function get_ismaster() As Boolean
            Return ismaster
        End Function

        Public Function get_ecu_number() As Integer
            Return ecu_number
        End Function
        Public Function get_zone() As Hashtable
            Return zone
        End Function
        Public Sub set_ecu_number(ByVal numero As Integer)
            ecu_number = numero
        End Sub
        Public Sub set_zone(ByVal zone_impianto As Hashtable)
            zone = zone_impianto
        End Sub
        Public Sub add_tastiere(ByVal tast As KeyboardModule.Keyboard)
            tastiere.Add(tast)
        End Sub
        Public Sub remove_tastiere(ByVal tast As KeyboardModule.Keyboard)
            tastiere.Remove(tast)
        End Sub
        Public Function get_tastiere() As List(Of KeyboardModule.Keyboard)
            Return tastiere
        End Function
        Public Sub set_tastiere(ByVal kbds As List(Of KeyboardModule.Keyboard))
            tastiere = kbds
        End Sub
        Public Function get_dab() As List(Of SelectorModule.tDABENTRY)
            Return DabEntries
        End Function
        Public Sub set_dab(ByVal _dabs As List(Of SelectorModule.tDABENTRY))
            DabEntries = _dabs
        End Sub
        Public Sub set_ismaster(ByVal b As Boolean)
            ismaster = b
        End Sub
        ''' <summary>
        ''' The element name carries the id, so plant 3 becomes "PLANT_3". The SLU, ECUs, zones,
        ''' keyboards, DAB entries and byte tables are not written.
        ''' </summary>
        Public Sub save_xml(ByRef writer As XmlTextWriter)
            writer.WriteStartElement("PLANT_" & plant_id)
            'Nome Impianto, path, x_pos e ypos dell'immagine nel p&id, master
            writer.WriteStartElement("PLANT_NAME")
            writer.WriteString(plant_name)
            writer.WriteEndElement()

            writer.WriteStartElement("PLANT_PATH")
            writer.WriteString(plant_path)
            writer.WriteEndElement()

            writer.WriteStartElement("X_POS")
            writer.WriteString(xPOS.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Y_POS")
            writer.WriteString(yPOS.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("MASTER")
            ' Boolean.ToString gives "True" or "False", which load_xml compares against "True".
            writer.WriteString(ismaster.ToString)
            writer.WriteEndElement()

            writer.WriteEndElement()
        End Sub
        Public Sub load_xml(ByRef reader As XmlNode)

            ' "PLANT_3" splits into "PLANT" and "3", and the "3" converts to Integer 3. This
            ' relies on the name that save_xml wrote.
            plant_id = reader.Name.Split("_"c)(1)
            plant_name = reader("PLANT_NAME").InnerText
            plant_path = reader("PLANT_PATH").InnerText
            ' The text converts to Integer implicitly, so non-numeric content throws.
            xPOS = reader("X_POS").InnerText
            yPOS = reader("Y_POS").InnerText
            ismaster = reader("MASTER").InnerText = "True"
        End Sub
#End Region

    End Structure

End Module
