' Compiles a multi-plant audio project into the binary routing tables each plant holds in memory
' and in its bin folder. PE rows say what to play, ADDR rows hold a zone bitmap plus a name, SRC
' rows are events linking a source bus and key or GPI to a PE and an ADDR index, and DAB rows link
' a dialer entry to an ADDR index. compile drives the run: CheckMaster sets master_plant,
' CancellaLoop strips rows that carry an external id, LoopCompile rebuilds them through the
' LoopBinary writers, and ScriviStruttureInBinari saves every table. progressivo_extid numbers the
' rebuilt routes in the order LoopCompile finds them.
Imports SELROVIO_LIB
Imports SELROVIO_LIB.header
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.Types
Imports SELROVIO_LIB.plant
Imports SELROVIO_LIB.zac
Imports System.Xml
Imports System.IO
Imports System.Text
Imports SELROVIO_LIB.grp
Imports SELROVIO_LIB.exec_pack
Imports System.Windows.Forms
Partial Public Class Compiler

    ''' <summary>
    ''' Only CheckMaster sets this. HasKeyboard, CalcoloExtID and LoopCompile read it, so each of
    ''' them needs a CheckMaster call that returned True before it.
    ''' </summary>
    Private master_plant As tPLANT

    ''' <summary>
    ''' External id given to each route that LoopCompile builds. LoopCompile resets it to 0, and
    ''' every GPI, key or dialer entry raises it by one before use, so the first route gets 1.
    ''' CancellaLoop keeps only rows whose id is 0 or below, so non-zero ids mark rebuilt routes.
    ''' </summary>
    Private progressivo_extid As Short = 0
    ''' <summary>
    ''' Largest number of non-master plants that one route reached in LoopCompile. It only grows;
    ''' nothing in this class resets it between compile runs.
    ''' </summary>
    Private num_slave As Integer = 0

    ''' <summary>
    ''' Describes one device table for transfer: the USB commands that read, erase, save and count
    ''' it, its row length, and a progress label.
    ''' </summary>
    Public Structure tBINTABLE

        Public cmdREAD, cmdERASE, cmdSAVE, cmdCOUNT As USB_COMMAND_ID
        Public rowLEN As Byte

        'rowindex / len = pagine!
        '256 / 32 = 8 pagine
        Public tabLAB As String

        ''' <summary>
        ''' Arguments come in the order row length, read, erase, save, count, name, which is not the
        ''' order the fields are declared in. The name only feeds tabLAB, so "PE" gives "Scrittura
        ''' tabella PE ...".
        ''' </summary>
        Sub New(ByVal rl As Byte, ByVal rd As USB_COMMAND_ID, ByVal er As USB_COMMAND_ID, ByVal sv As USB_COMMAND_ID, ByVal cn As USB_COMMAND_ID, ByVal tl As String)
            Me.rowLEN = rl
            Me.cmdREAD = rd
            Me.cmdSAVE = sv
            Me.cmdCOUNT = cn
            Me.cmdERASE = er
            Me.tabLAB = String.Format("Scrittura tabella {0} ...", tl)
        End Sub

    End Structure


    ''' <summary>
    ''' Members take the values 0 to 7 in declaration order, with busERR as 0.
    ''' </summary>
    Public Enum SOURCE_TYPE
        busERR
        busSYS
        busSLU_GPI
        busZAC_GPI
        busMIC
        busPC
        busMNL
        busMNL_CMD
    End Enum

    ''' <summary>
    ''' ERR through ETH count from 0 to 5. The AT_CMD members are fixed at 17 to 20 and NONE at 255,
    ''' so the values 6 to 16 name no member.
    ''' </summary>
    Public Enum AUDIO_TYPE
        ERR
        MSG_ZAC
        WAVE
        MIC
        MUSIC
        ETH
        AT_CMD_MSG_ZAC = 17
        AT_CMD_WAV_FILE = 18
        AT_CMD_MICROFONE = 19
        AT_CMD_MUSIC = 20
        NONE = 255
    End Enum


    ''' <summary>
    ''' Each name in this declaration gets its own New list. initTABLES clears both lists. The byte
    ''' arrays below start empty in the constructor, and loadHEXSLOT fills tableSLOT.
    ''' </summary>
    Public tablePE, tableADDR As New List(Of Byte())
    Public tableSRC, tableKBD, tableSLOT As Byte()

    Public Sub New()

        tableSRC = New Byte() {}
        tableKBD = New Byte() {}
        tableSLOT = New Byte() {}
    End Sub

    ''' <summary>
    ''' lenPE is also the length of an ADDR row built by convADDR and the step between rows of
    ''' tabSLOTS.bin. lenPAYLOAD is the size of the sound-pack payload, and lenAUDIOINFO is the size
    ''' of one of its three audio slots.
    ''' </summary>
    Public Const lenPE As Integer = 32
    Public Const lenPAYLOAD As Integer = 20
    Public Const lenAUDIOINFO As Integer = 4

    ''' <summary>
    ''' EP_TYPE_SOUNDPACK is the first byte of every event built here and the code convPE_TYPE
    ''' returns for a sound packet. ERR (255) marks a packet type that is not supported.
    ''' </summary>
    Public Const EP_TYPE_SOUNDPACK As Byte = 1
    Public Const ERR As Byte = 255
    ''' <summary>
    ''' compile raises Increase once, with step 1 and message 406. It then raises Done: True once a
    ''' master was found and the tables were rewritten, False when there is no master or an
    ''' exception was caught.
    ''' </summary>
    Public Event Increase(ByVal desc As String, ByVal value As Integer)
    Public Event Done(ByVal state As Boolean)

    Public Sub compile()
        Try
            Dim progress As Integer = 0

            progress += 1
            RaiseEvent Increase(GetMess(406), progress)
            ' Everything below depends on master_plant, which this call fills.
            Dim has_master = CheckMaster()
            If has_master Then
                Dim nomi_impianti As New List(Of String)

                ' Plant names are gathered in plant-list order. ModificaIdImpianti and
                ' update_plant_pans run only when at least one plant exists.
                Dim lista_impianti = Funzioni.ProjMan.get_plant_list()
                nomi_impianti.Clear()
                For i = 0 To lista_impianti.Count - 1
                    nomi_impianti.Add(lista_impianti(i).plant_name)
                Next
                If nomi_impianti.Count > 0 Then
                    ModificaIdImpianti(nomi_impianti)
                    Globals.ObjManager.update_plant_pans()
                End If
                Dim hasKBD = HasKeyboard()


                ' With keyboards, CancellaLoop runs first and drops every row that carries an
                ' external id. LoopCompile then rebuilds the routes from the current GPI and key
                ' settings, so it does not add to old ones.
                If hasKBD Then

                    CancellaLoop()

                    LoopCompile(progress)

                    RaiseEvent Done(True)
                Else
                    ' Without keyboards, the class tables are cleared and CancellaLoop still
                    ' strips loop rows from every plant and writes them out. No route is rebuilt.
                    initTABLES()
                    CancellaLoop()
                    RaiseEvent Done(True)
                End If
            Else
                ' Without a master nothing can be routed, so only the slave-side cleanup runs and
                ' the user is warned before Done(False).
                initTABLES()
                CancellaLoopSlave()
                MessageBox.Show(GetMess(419), GetMess(418),
                                             MessageBoxButtons.OK,
                                             MessageBoxIcon.Warning)
                RaiseEvent Done(False)
            End If


        Catch ex As Exception
            ' Any exception ends the run here. Tables already changed in memory or already written
            ' to disk stay as they are.
            MsgBox(ex.ToString)
            RaiseEvent Done(False)
        End Try
    End Sub

#Region "MASTER_SET"

    ''' <summary>
    ''' Takes the first plant flagged ismaster. When no plant is flagged, master_plant keeps its
    ''' earlier value and False is returned.
    ''' </summary>
    Public Function CheckMaster() As Boolean
        Dim master_found As Boolean = False

        Dim list = Funzioni.ProjMan.get_plant_list()
        For i = 0 To list.Count - 1

            If list(i).ismaster Then
                master_found = True
                master_plant = list(i)
                Exit For
            End If

        Next

        Return master_found
    End Function

    ''' <summary>
    ''' True when the master has at least one keyboard. It reads master_plant, so CheckMaster must
    ''' have returned True first.
    ''' </summary>
    Public Function HasKeyboard() As Boolean
        Dim hasKBD As Boolean = False
        If master_plant.tastiere.Count > 0 Then
            hasKBD = True
        End If
        Return hasKBD
    End Function


#End Region


    ''' <summary>
    ''' Resets the class-level PE, ADDR, SRC and KBD tables. tableSLOT is left as it is.
    ''' </summary>
    Public Sub initTABLES()
        tablePE.Clear()
        tableADDR.Clear()
        tableSRC = New Byte() {}
        tableKBD = New Byte() {}
    End Sub

    ''' <summary>
    ''' Reads the external id from bytes 10-11 of each master SRC row, in BitConverter byte order.
    ''' progressivo_extid becomes one more than the largest of its current value and those ids: a
    ''' counter at 0 with rows holding ids 3 and 7 ends at 8. The counter is not reset first.
    ''' </summary>
    Public Sub CalcoloExtID()

        Dim src_files = master_plant.file_src

        Dim buff As Byte() = New Byte(1) {}
        Dim tmp_ext_id As Short
        For Each tab As Byte() In src_files
            buff(0) = tab(10)
            buff(1) = tab(11)
            tmp_ext_id = BitConverter.ToInt16(buff, 0)
            If tmp_ext_id > progressivo_extid Then
                progressivo_extid = tmp_ext_id
            End If
        Next

        progressivo_extid += 1


    End Sub

    ''' <summary>
    ''' Loop rows are those whose external id is above zero: bytes 10-11 in SRC rows, bytes 0-1 in
    ''' DAB rows. In each plant, such SRC rows are removed along with the PE rows they point to
    ''' (bytes 6-7). Their ADDR indices (bytes 8-9, unless FF FF) and those of loop DAB rows go with
    ''' the tables to ProjMan.keep_used_addr, then are removed. Loop DAB rows are blanked, and
    ''' ProjMan.renumber_rows runs on the remaining rows. All plants are written to disk at the end.
    ''' </summary>
    Public Sub CancellaLoop()
        'Recupero il gruppo
        Dim lista_impianti = ProjMan.get_plant_list()
        Dim impianto_selezionato As New tPLANT

        'carico le tabelle
        Dim src_files As List(Of Byte()) = New List(Of Byte())
        Dim pe_files As List(Of Byte()) = New List(Of Byte())
        Dim addr_files As List(Of Byte()) = New List(Of Byte())
        Dim dab_files As New List(Of Byte())
        Dim slu_files As New List(Of Byte())

        Dim ext_id As Byte() = New Byte(1) {}
        Dim ps_id As Byte() = New Byte(1) {}
        Dim addr_id As Byte() = New Byte(1) {}

        Dim seq_ext As Short = 0
        Dim seq_ps As Short = 0
        Dim seq_pe As Short = 0
        Dim seq_addr As Short = 0


        Dim row_src, row_dab As Byte()
        Dim indici_da_cancellare_pe As New List(Of Short)
        Dim indici_da_cancellare_addr As New List(Of Short)
        Dim indici_da_cancellare_src As New List(Of Integer)
        Dim indici_da_cancellare_dab As New List(Of Integer)

        Dim buff_empty As Byte() = New Byte(1) {}
        Dim buff_space As Byte() = New Byte(1) {255, 255}

        Dim swap As Short = 0

        For i = 0 To lista_impianti.Count - 1
            'recupero l'impianto
            impianto_selezionato = lista_impianti(i)
            ' The index lists belong to one plant at a time. Clearing them here stops one plant's
            ' indices from deleting rows in the next plant.
            indici_da_cancellare_pe.Clear()
            indici_da_cancellare_addr.Clear()
            indici_da_cancellare_src.Clear()
            indici_da_cancellare_dab.Clear()

            seq_ext = 0
            seq_ps = 0
            seq_addr = 0

            src_files = impianto_selezionato.file_src
            pe_files = impianto_selezionato.file_pe
            addr_files = impianto_selezionato.file_addr

            dab_files = impianto_selezionato.file_dab
            slu_files = impianto_selezionato.file_slu

            For j = 0 To src_files.Count - 1
                row_src = src_files(j)
                ext_id(0) = row_src(10)
                ext_id(1) = row_src(11)
                seq_ext = BitConverter.ToInt16(ext_id, 0)

                'ADDR ---------------------------------------------------------------

                If seq_ext > 0 Then
                    indici_da_cancellare_src.Add(j)

                    ' The PE index is collected for every loop event before the FF FF test below.
                    ' A loop event with no ADDR row therefore still frees its PE row.
                    ps_id(0) = row_src(6)
                    ps_id(1) = row_src(7)
                    seq_pe = BitConverter.ToInt16(ps_id, 0)
                    indici_da_cancellare_pe.Add(seq_pe)


                    ' FF FF in bytes 8-9 means the event has no ADDR row. ToInt16 would read it as
                    ' -1, so it is skipped before conversion.
                    If Convert.ToInt32(row_src(8)) = 255 And Convert.ToInt32(row_src(9)) = 255 Then
                        'cancellato
                        Continue For
                    End If

                    addr_id(0) = row_src(8)
                    addr_id(1) = row_src(9)
                    seq_addr = BitConverter.ToInt16(addr_id, 0)
                    ' Several events can share one ADDR row, so each index is recorded only once.
                    If Not indici_da_cancellare_addr.Contains(seq_addr) Then
                        indici_da_cancellare_addr.Add(seq_addr)
                    End If
                Else
                End If
            Next


            'DAB ---------------------------------------------------------------

            For j = 0 To dab_files.Count - 1
                ' DAB rows begin with the external id in bytes 0-1 and the ADDR index in bytes
                ' 2-3. Rows with id 0 are left as they are.
                row_dab = dab_files(j)
                ext_id(0) = row_dab(0)
                ext_id(1) = row_dab(1)
                seq_ext = BitConverter.ToInt16(ext_id, 0)

                If seq_ext > 0 Then
                    ' The DAB row index j is recorded here, not an ADDR value. Further down, these
                    ' rows are blanked in place.
                    indici_da_cancellare_dab.Add(j)

                    If Convert.ToInt32(row_dab(2)) = 255 And Convert.ToInt32(row_dab(3)) = 255 Then
                        'cancellato
                        Continue For
                    End If

                    addr_id(0) = row_dab(2)
                    addr_id(1) = row_dab(3)
                    seq_addr = BitConverter.ToInt16(addr_id, 0)
                    If Not indici_da_cancellare_addr.Contains(seq_addr) Then
                        indici_da_cancellare_addr.Add(seq_addr)
                    End If
                Else
                End If
            Next
            ' The candidate ADDR indices and both tables go to ProjMan.keep_used_addr before any
            ' row is removed, while the indices still match the rows.
            ProjMan.keep_used_addr(indici_da_cancellare_addr, src_files, dab_files)

            ' Tables change only when this plant had at least one loop SRC or DAB row. Otherwise
            ' its lists are only assigned back below.
            If indici_da_cancellare_src.Count > 0 Or indici_da_cancellare_dab.Count > 0 Then
                'ho bisogno di eliminare le entry del file

                'bubblesort
                If indici_da_cancellare_pe.Count > 1 Then
                    For j = 0 To indici_da_cancellare_pe.Count - 1
                        For z = j + 1 To indici_da_cancellare_pe.Count - 1
                            If indici_da_cancellare_pe(j) < indici_da_cancellare_pe(z) Then
                                swap = indici_da_cancellare_pe(j)
                                indici_da_cancellare_pe(j) = indici_da_cancellare_pe(z)
                                indici_da_cancellare_pe(z) = swap
                            End If
                        Next
                    Next
                End If

                If indici_da_cancellare_addr.Count > 1 Then
                    For j = 0 To indici_da_cancellare_addr.Count - 1
                        For z = j + 1 To indici_da_cancellare_addr.Count - 1
                            If indici_da_cancellare_addr(j) < indici_da_cancellare_addr(z) Then
                                swap = indici_da_cancellare_addr(j)
                                indici_da_cancellare_addr(j) = indici_da_cancellare_addr(z)
                                indici_da_cancellare_addr(z) = swap
                            End If
                        Next
                    Next
                End If

                If indici_da_cancellare_src.Count > 1 Then
                    For j = 0 To indici_da_cancellare_src.Count - 1
                        For z = j + 1 To indici_da_cancellare_src.Count - 1
                            If indici_da_cancellare_src(j) < indici_da_cancellare_src(z) Then
                                swap = indici_da_cancellare_src(j)
                                indici_da_cancellare_src(j) = indici_da_cancellare_src(z)
                                indici_da_cancellare_src(z) = swap
                            End If
                        Next
                    Next
                End If

                If indici_da_cancellare_dab.Count > 1 Then
                    For j = 0 To indici_da_cancellare_dab.Count - 1
                        For z = j + 1 To indici_da_cancellare_dab.Count - 1
                            If indici_da_cancellare_dab(j) < indici_da_cancellare_dab(z) Then
                                swap = indici_da_cancellare_dab(j)
                                indici_da_cancellare_dab(j) = indici_da_cancellare_dab(z)
                                indici_da_cancellare_dab(z) = swap
                            End If
                        Next
                    Next
                End If

                ' The bounds tests skip indices outside the current list. An index past the end,
                ' or a negative one, removes nothing.
                If src_files.Count > 0 Then
                    For j = 0 To indici_da_cancellare_src.Count - 1
                        If indici_da_cancellare_src(j) <= src_files.Count - 1 And indici_da_cancellare_src(j) >= 0 Then
                            src_files.RemoveAt(indici_da_cancellare_src(j))
                        End If
                    Next
                End If

                If pe_files.Count > 0 Then
                    For j = 0 To indici_da_cancellare_pe.Count - 1
                        If indici_da_cancellare_pe(j) <= pe_files.Count - 1 And indici_da_cancellare_pe(j) >= 0 Then
                            pe_files.RemoveAt(indici_da_cancellare_pe(j))
                        End If
                    Next
                End If

                If addr_files.Count > 0 Then
                    For j = 0 To indici_da_cancellare_addr.Count - 1
                        If indici_da_cancellare_addr(j) <= addr_files.Count - 1 And indici_da_cancellare_addr(j) >= 0 Then
                            addr_files.RemoveAt(indici_da_cancellare_addr(j))
                        End If
                    Next
                End If

                ' DAB rows are reset to ext id 0 and address FF FF instead of being removed. This
                ' keeps the DAB row count unchanged, so row j still matches
                ' ProjMan.get_dab_entries()(j).
                For j = 0 To indici_da_cancellare_dab.Count - 1
                    'azzerare le righe
                    dab_files(indici_da_cancellare_dab(j)) = ArrayConcat(buff_empty, buff_space)
                Next

                ' renumber_rows receives the surviving SRC and DAB rows together with the removed
                ' PE and ADDR indices, both in descending order.
                ProjMan.renumber_rows(src_files, dab_files, indici_da_cancellare_pe, indici_da_cancellare_addr)

            End If

            ' The lists are assigned back to every plant, whether or not they changed.
            impianto_selezionato.file_pe = pe_files
            impianto_selezionato.file_addr = addr_files
            impianto_selezionato.file_src = src_files
            impianto_selezionato.file_dab = dab_files

        Next

        ' One write at the end covers all plants, including those with nothing removed.
        ScriviStruttureInBinari()

    End Sub

    ''' <summary>
    ''' When the file is missing, only a message is shown and tableSLOT keeps what it held before.
    ''' Otherwise the whole file replaces the table.
    ''' </summary>
    Public Sub loadHEXSLOT(ByVal fileSlot As String)

        If Not System.IO.File.Exists(fileSlot) Then
            MessageBox.Show(GetMess(238))
            Exit Sub
        Else
            tableSLOT = File.ReadAllBytes(fileSlot)
        End If
    End Sub

    ''' <summary>
    ''' Slot rows are lenPE bytes long: byte 0 is the slot address and byte 12 the GPIC value. Only
    ''' the first matching row changes. With no match the table is written back unchanged; a missing
    ''' file stays missing.
    ''' </summary>
    Public Sub modifygPIO_inHEXSLOT(ByVal fileSlot As String, ByVal slotAddr As Byte, ByVal gpic As Byte)
        ' When loadHEXSLOT finds no file, the search below runs over the slot table already in
        ' memory. The Exists test before writing keeps that table off the disk.
        loadHEXSLOT(fileSlot)

        Dim i As Integer
        Dim slotID As Byte
        ' Rows start at multiples of lenPE. With lenPE 32, the second row's slot address is byte
        ' 32 and its GPIC is byte 44.
        For i = 0 To tableSLOT.Length - 1 Step lenPE
            slotID = tableSLOT(i)
            If slotID = slotAddr Then
                tableSLOT(i + 12) = gpic
                Exit For
            End If
        Next
        If File.Exists(fileSlot) Then File.WriteAllBytes(fileSlot, tableSLOT)
    End Sub

    ''' <summary>
    ''' Routes are rebuilt in a fixed order. First come master SLU GPI 0 and 1. Then, for each ZAC
    ''' slot, its GPIC byte in tabSLOTS.bin and its GPI 0 and 1. Last comes every keyboard key in
    ''' order. A GPI counts only when it is enabled and the first entry of its sequence has an audio
    ''' type at or above MSG_ZAC_0.
    ''' </summary>
    Public Sub LoopCompile(ByVal indice_barra As Integer)
        'Devo gestire i GPI!

        Dim slu_master = master_plant.get_slu()
        Dim kbdList = master_plant.tastiere
        Dim hasKBD As Boolean = False
        Dim hasGPI As Boolean = False

        Dim contatore_num_slave As Integer = 0
        ' The counter restarts here, so ids come out as 1, 2, 3 in the order routes are found, and
        ' a run gives the same ids for the same configuration.
        progressivo_extid = 0


        Dim destinazione_tmp As String
        Dim selected_group As tGRP
        Dim selected_group_members As List(Of String)
        Dim lista_impianti_gruppo_gpi As List(Of String)
        Dim count_membri_plant As Integer

        ' The test relies on the order of the AudioType enum: types declared before MSG_ZAC_0
        ' never start a GPI route.
        If (slu_master.gpi0.ENABLE = GPIEN.ENABLED And slu_master.gpi0.exPack.payload.seq(0).type >= AudioType.MSG_ZAC_0) Then
            hasGPI = True
            progressivo_extid += 1
            destinazione_tmp = slu_master.gpi0.exPack.destination
            selected_group = select_group(destinazione_tmp)
            selected_group_members = membri_gruppo_selezionato(selected_group)
            lista_impianti_gruppo_gpi = get_impianti_from_gruppi(selected_group_members)

            ' Counts the plants in the destination group other than the master. In the GPI
            ' sections this count keeps adding up across GPIs, while the key loop restarts it for
            ' each key. num_slave keeps the largest value seen.
            For count_membri_plant = 0 To lista_impianti_gruppo_gpi.Count - 1
                If lista_impianti_gruppo_gpi(count_membri_plant) = master_plant.plant_name Then
                    Continue For
                End If
                contatore_num_slave += 1
            Next
            If contatore_num_slave >= num_slave Then
                num_slave = contatore_num_slave
            End If
            ' Passing zac as Nothing marks a master SLU GPI. LoopBinaryWriteGPI then uses source
            ' address 17, and the GPI number (here 0) as the key field.
            LoopBinaryWriteGPI(lista_impianti_gruppo_gpi, selected_group_members, Nothing, 0, slu_master.gpi0, selected_group.name)

        End If

        If (slu_master.gpi1.ENABLE = GPIEN.ENABLED And slu_master.gpi1.exPack.payload.seq(0).type >= AudioType.MSG_ZAC_0) Then
            hasGPI = True

            progressivo_extid += 1
            destinazione_tmp = slu_master.gpi1.exPack.destination
            selected_group = select_group(destinazione_tmp)
            selected_group_members = membri_gruppo_selezionato(selected_group)
            lista_impianti_gruppo_gpi = get_impianti_from_gruppi(selected_group_members)

            For count_membri_plant = 0 To lista_impianti_gruppo_gpi.Count - 1
                If lista_impianti_gruppo_gpi(count_membri_plant) = master_plant.plant_name Then
                    Continue For
                End If
                contatore_num_slave += 1
            Next
            If contatore_num_slave >= num_slave Then
                num_slave = contatore_num_slave
            End If
            LoopBinaryWriteGPI(lista_impianti_gruppo_gpi, selected_group_members, Nothing, 1, slu_master.gpi1, selected_group.name)

        End If

        'Aggiungere il GPI all'interno della struttura SLOTS.bin

        'Devo convertire i GPI dello slu in GPIC
        For Each zone_slot As tZAC In slu_master.get_zacs()

            ' GPIC uses only the enable bits of the conv2GPIC layout: 1 for GPI 0 and 16 for GPI
            ' 1, so both together give 17. Trigger and mode bits are not set on this path.
            Dim GPIC As Byte = 0
            If zone_slot.gpi_0.ENABLE = GPIEN.ENABLED And zone_slot.gpi_0.exPack.payload.seq(0).type >= AudioType.MSG_ZAC_0 Then
                GPIC = 1
            End If

            If zone_slot.gpi_1.ENABLE = GPIEN.ENABLED And zone_slot.gpi_1.exPack.payload.seq(0).type >= AudioType.MSG_ZAC_0 Then
                GPIC = GPIC + 16
            End If

            ' Only slots with an active GPI touch tabSLOTS.bin in the master's bin folder. The
            ' change goes to the row whose first byte equals the slot's converted bus id and is
            ' written to disk at once.
            If GPIC > 0 Then


                Dim slu_path As String = master_plant.dir_name
                Dim slot_file_path As String = slu_path & "\bin\tabSLOTS.bin"

                modifygPIO_inHEXSLOT(slot_file_path, compilerLIB.convZAC_SLU_BUSID(zone_slot.bus), GPIC)

            End If

            'verifico se ce' loop gpi
            If (zone_slot.gpi_0.ENABLE = GPIEN.ENABLED And zone_slot.gpi_0.exPack.payload.seq(0).type >= AudioType.MSG_ZAC_0) Then
                hasGPI = True

                progressivo_extid += 1
                destinazione_tmp = zone_slot.gpi_0.exPack.destination
                selected_group = select_group(destinazione_tmp)
                selected_group_members = membri_gruppo_selezionato(selected_group)
                lista_impianti_gruppo_gpi = get_impianti_from_gruppi(selected_group_members)

                For count_membri_plant = 0 To lista_impianti_gruppo_gpi.Count - 1
                    If lista_impianti_gruppo_gpi(count_membri_plant) = master_plant.plant_name Then
                        Continue For
                    End If
                    contatore_num_slave += 1
                Next
                If contatore_num_slave >= num_slave Then
                    num_slave = contatore_num_slave
                End If

                LoopBinaryWriteGPI(lista_impianti_gruppo_gpi, selected_group_members, zone_slot, 0, zone_slot.gpi_0, selected_group.name)

            End If

            If (zone_slot.gpi_1.ENABLE = GPIEN.ENABLED And zone_slot.gpi_1.exPack.payload.seq(0).type >= AudioType.MSG_ZAC_0) Then
                hasGPI = True

                progressivo_extid += 1
                destinazione_tmp = zone_slot.gpi_1.exPack.destination
                selected_group = select_group(destinazione_tmp)
                selected_group_members = membri_gruppo_selezionato(selected_group)
                lista_impianti_gruppo_gpi = get_impianti_from_gruppi(selected_group_members)

                For count_membri_plant = 0 To lista_impianti_gruppo_gpi.Count - 1
                    If lista_impianti_gruppo_gpi(count_membri_plant) = master_plant.plant_name Then
                        Continue For
                    End If
                    contatore_num_slave += 1
                Next
                If contatore_num_slave >= num_slave Then
                    num_slave = contatore_num_slave
                End If
                LoopBinaryWriteGPI(lista_impianti_gruppo_gpi, selected_group_members, zone_slot, 1, zone_slot.gpi_1, selected_group.name)

            End If

        Next


        For i_kbd = 0 To kbdList.Count - 1
            Dim keys = kbdList(i_kbd).keys
            For i_key = 0 To keys.Count - 1
                ' Reset for each key, unlike in the GPI sections above.
                contatore_num_slave = 0
                '"Scrittura evento tastiera"
                If keys(i_key).type = KeyType.ETH_KEY Or keys(i_key).type = KeyType.CMD_KEY Or keys(i_key).type = KeyType.ALARM_KEY Then

                    hasKBD = True

                    progressivo_extid += 1
                    destinazione_tmp = keys(i_key).exPACK.destination
                    selected_group = select_group(destinazione_tmp)
                    selected_group_members = membri_gruppo_selezionato(selected_group)
                    lista_impianti_gruppo_gpi = get_impianti_from_gruppi(selected_group_members)

                    For count_membri_plant = 0 To lista_impianti_gruppo_gpi.Count - 1
                        If lista_impianti_gruppo_gpi(count_membri_plant) = master_plant.plant_name Then
                            Continue For
                        End If
                        contatore_num_slave += 1
                    Next

                    If contatore_num_slave >= num_slave Then
                        num_slave = contatore_num_slave
                    End If

                    LoopBinaryWrite(lista_impianti_gruppo_gpi, selected_group_members, kbdList(i_kbd), i_key, keys(i_key), selected_group.name)


                ElseIf keys(i_key).type = KeyType.none Then

                    ' Clearing a key takes no external id.
                    LoopBinaryNone(kbdList(i_kbd), i_key)


                ElseIf keys(i_key).type = KeyType.DIALER_KEY Then

                    'Qui effettuo la conta da dialer a impianti.
                    hasKBD = True

                    ' Ids for dialer keys are taken inside LoopBinaryDialer, one for each used DAB
                    ' entry whose destination has a group with members.
                    LoopBinaryDialer(kbdList(i_kbd), i_key, keys(i_key))
                ElseIf keys(i_key).type = KeyType.CMD_KEY Then
                    'qui effettuo la conta da dialer a impianti ma facendo un giro dei repo .. :/

                End If

            Next

        Next

        ' One write of all plant tables ends the compile. The slot edits were already written file
        ' by file above.
        ScriviStruttureInBinari()

    End Sub

    ''' <summary>
    ''' For each used DAB entry, writes the master's DAB row at the same index and the matching
    ''' event on every other plant of the destination group. The master's DAB table must have at
    ''' least as many rows as ProjMan.get_dab_entries().
    ''' </summary>
    Public Sub LoopBinaryDialer(ByVal keyboard As KeyboardModule.Keyboard, ByVal posizione_tasto_in_keyboard As Integer, ByVal Key As KeyboardModule.tKey)


        Dim lista_impianti = ProjMan.get_plant_list()

        Dim dab_files As List(Of Byte())
        Dim addr_files As List(Of Byte())

        Dim new_ext_id As Byte() = New Byte(1) {}

        Dim bus_slave As String
        Dim group_slave As String
        Dim plant_slave As String
        Dim selected_group As tGRP
        Dim dialer_selected_group_members As List(Of String)
        Dim dialer_selected_group_plants As List(Of String)
        Dim addr_dialer As Byte()
        Dim list_slave As New List(Of String)

        Dim find As Boolean = False

        'cerco il master
        For i = 0 To lista_impianti.Count - 1

            ' Only the master's DAB and ADDR tables are edited here. Other plants are reached
            ' through LoopBinarySlave.
            If Not lista_impianti(i).ismaster Then
                Continue For
            End If
            dab_files = lista_impianti(i).file_dab
            addr_files = lista_impianti(i).file_addr

            'SCORRO IL DAB dialerDICE ASSOCIATION 

            For j = 0 To ProjMan.get_dab_entries().Count - 1

                ' Entries not in use leave their DAB row unchanged and take no external id.
                If Not ProjMan.get_dab_entries()(j).isUsed Then 'incrociare le dest
                    Continue For
                End If


                bus_slave = ProjMan.get_dab_entries()(j).get_dest()
                ' A destination such as "GL:1 - B" is split on "-" and trimmed into group "GL:1"
                ' and plant "B". A destination without "GL:" is skipped, and one with "GL:" must
                ' also contain a "-".
                If bus_slave.Contains("GL:") Then
                    group_slave = RTrim(bus_slave.Split("-"c)(0))
                    plant_slave = LTrim(bus_slave.Split("-"c)(1))


                    selected_group = select_group(group_slave)
                    dialer_selected_group_members = membri_gruppo_selezionato(selected_group)

                    ' An empty group, with members Nothing, leaves DAB row j unchanged and takes
                    ' no external id.
                    If IsNothing(dialer_selected_group_members) Then 'caso gruppo vuoto

                        Continue For

                    Else

                        dialer_selected_group_plants = get_impianti_from_gruppi(dialer_selected_group_members)
                        list_slave.Clear()

                        'scorro i membri del gruppo


                        For k = 0 To dialer_selected_group_members.Count - 1

                            ' Only members on the master plant give targets here. "plant/ZAC_a_b"
                            ' gives "a_b" and "plant/ZAC_b" gives "1_b"; any other form is ignored.
                            If dialer_selected_group_members(k).Split("/"c)(0) = lista_impianti(i).plant_name Then 'escludo master
                                find = True
                                If dialer_selected_group_members(k).Split("/"c)(1).StartsWith("ZAC_") Then
                                    If dialer_selected_group_members(k).Split("/"c)(1).Split("_"c).Length - 1 = 2 Then
                                        list_slave.Add(dialer_selected_group_members(k).Split("/"c)(1).Split("_"c)(1) & "_" & dialer_selected_group_members(k).Split("/"c)(1).Split("_"c)(2))
                                    ElseIf dialer_selected_group_members(k).Split("/"c)(1).Split("_"c).Length - 1 = 1 Then
                                        list_slave.Add(1 & "_" & dialer_selected_group_members(k).Split("/"c)(1).Split("_"c)(1))
                                    End If
                                End If
                            End If
                        Next

                        ' Every GL: entry with members takes a new external id, even when none of
                        ' its members is on the master.
                        progressivo_extid += 1
                        new_ext_id = BitConverter.GetBytes(progressivo_extid)

                        ' Master members give an ADDR row built from their slots, with plant_slave
                        ' as the name field, placed through compilerLIB.set_pos_indirizzo. With no
                        ' master member the address is FF FF, the no-address marker used across
                        ' these tables.
                        If find Then
                            addr_dialer = compilerLIB.set_pos_indirizzo(convADDR(list_slave, plant_slave), addr_files)
                        Else
                            addr_dialer = New Byte() {255, 255}
                        End If

                        ' DAB row j becomes the two id bytes followed by the address bytes. On a
                        ' little-endian machine, id 4 with address FF FF gives 04 00 FF FF.
                        dab_files(j) = ArrayConcat(new_ext_id, addr_dialer)

                        ' Written back after each entry, before the slave plants are processed.
                        lista_impianti(i).set_file_dab(dab_files)
                        lista_impianti(i).set_file_addr(addr_files)

                        ' The same external id is passed on, so the master's DAB row and the
                        ' slaves' events share it.
                        LoopBinarySlave(dialer_selected_group_plants, dialer_selected_group_members, keyboard, posizione_tasto_in_keyboard, Key, plant_slave, lista_impianti(i).plant_name, progressivo_extid)

                    End If

                End If


            Next


        Next

    End Sub

    ''' <summary>
    ''' In each plant, removes the first event for this keyboard key on bus 6, its PE row, and its
    ''' ADDR row when no other event or DAB row still uses it. The indices of the remaining rows
    ''' are then renumbered.
    ''' </summary>
    Public Sub LoopBinaryNone(ByVal keyboard As KeyboardModule.Keyboard, ByVal posizione_tasto_in_keyboard As Integer)


        Dim lista_impianti = ProjMan.get_plant_list()

        Dim src_files As List(Of Byte())
        Dim pe_files As List(Of Byte())
        Dim addr_files As List(Of Byte())

        ' Bus 6 together with the keyboard's bus id identifies key events. LoopBinaryWrite and
        ' LoopBinarySlave use the same pair.
        Dim bus As Byte = 6
        Dim busSORG As Byte = convKBD_BUSID(keyboard.get_bus(), keyboard.get_id())
        Dim seq_org_pe, seq_org_addr As Short
        Dim seq_buff As Byte() = New Byte(1) {}
        Dim seq_buff_addr As Byte() = New Byte(1) {}

        Dim seq_pe_tmp As Short
        Dim seq_addr_tmp As Short

        Dim seq_buff_pe As Byte() = New Byte(1) {}
        Dim seq_buff_reidx As Byte() = New Byte(1) {}

        Dim row_src As Byte()
        Dim find As Boolean = False

        ' SCORRO IL MASTER E TOLGO IL MASTER
        For i = 0 To lista_impianti.Count - 1

            src_files = lista_impianti(i).file_src
            pe_files = lista_impianti(i).file_pe
            addr_files = lista_impianti(i).file_addr

            find = False

            'ricerca evento 
            For j = 0 To src_files.Count - 1
                row_src = src_files(j)


                ' e' lo stesso bus origine
                ' posizione_tasto_in_keyboard+1
                If row_src(3) = busSORG And row_src(4) = posizione_tasto_in_keyboard + 1 And row_src(1) = bus Then

                    seq_buff(0) = row_src(6) 'PE_IDX
                    seq_buff(1) = row_src(7)
                    seq_org_pe = BitConverter.ToInt16(seq_buff, 0)

                    seq_buff_addr(0) = row_src(8) 'ADDR_IDX
                    seq_buff_addr(1) = row_src(9)
                    ' FF FF is kept as -1, so the ADDR steps below leave the ADDR table alone.
                    If seq_buff_addr(0) = 255 And seq_buff_addr(1) = 255 Then
                        seq_org_addr = -1
                    Else
                        seq_org_addr = BitConverter.ToInt16(seq_buff_addr, 0)
                    End If

                    src_files.RemoveAt(j)
                    lista_impianti(i).set_file_src(src_files)
                    find = True
                    Exit For
                End If

            Next

            If find Then

                Dim cancella_addr As Boolean = False
                Dim seq_addr As Short = 0
                ' DAB rows that use the ADDR row keep it as well.
                Dim addr_users As Integer = lista_impianti(i).file_dab.Where(Function(r) BitConverter.ToInt16(r, 2) = seq_org_addr).Count

                ' Removed by position, so rows after seq_org_pe move down by one. The loop further
                ' below lowers every stored PE index above it to match.
                pe_files.RemoveAt(seq_org_pe)
                lista_impianti(i).set_file_pe(pe_files)

                'controllo la riga di ricarico
                'KEYBOARD
                If src_files.Count > 0 Then
                    ' Each remaining event that still points at the ADDR row adds one user. The
                    ' row is removed only when no event and no DAB row is left using it.
                    For j = 0 To src_files.Count - 1
                        row_src = src_files(j)
                        seq_buff_addr(0) = row_src(8) 'ADDR_IDX
                        seq_buff_addr(1) = row_src(9)

                        seq_addr = BitConverter.ToInt16(seq_buff_addr, 0)

                        If seq_addr = seq_org_addr Then
                            'stesso ADDR di prima -> CONTO e non CANCELLO
                            addr_users += 1
                        End If
                    Next

                    If addr_users = 0 Then

                        'cancello un addr
                        If Not seq_org_addr < 0 Then
                            addr_files.RemoveAt(seq_org_addr)
                            cancella_addr = True
                            lista_impianti(i).set_file_addr(addr_files)
                        Else
                            cancella_addr = False
                        End If
                    Else
                        cancella_addr = False
                    End If
                Else 'sono alla fine dei miei eventi di ricarico, cancello lo stesso gli addr
                    'cancello un addr
                    If Not seq_org_addr < 0 And addr_users = 0 Then
                        ' With no events left in the plant, only DAB rows can keep the ADDR row.
                        addr_files.RemoveAt(seq_org_addr)
                        cancella_addr = True
                        lista_impianti(i).set_file_addr(addr_files)
                    Else
                        cancella_addr = False
                    End If
                End If

                ' Worked example: removing PE 2 turns stored PE indices 3 and 5 into 2 and 4,
                ' while 0 and 1 stay. ADDR indices shift the same way, but only when an ADDR row
                ' was removed.
                For j = 0 To src_files.Count - 1
                    row_src = src_files(j)
                    seq_buff_pe(0) = row_src(6) 'PE_IDX
                    seq_buff_pe(1) = row_src(7)
                    seq_pe_tmp = BitConverter.ToInt16(seq_buff_pe, 0)
                    If seq_pe_tmp > seq_org_pe Then
                        seq_pe_tmp -= 1
                    End If
                    seq_buff_pe = BitConverter.GetBytes(seq_pe_tmp)
                    row_src(6) = seq_buff_pe(0)
                    row_src(7) = seq_buff_pe(1)


                    If cancella_addr Then


                        seq_buff_reidx(0) = row_src(8) 'ADDR_IDX
                        seq_buff_reidx(1) = row_src(9)
                        seq_addr_tmp = BitConverter.ToInt16(seq_buff_reidx, 0)
                        If seq_addr_tmp > seq_org_addr Then
                            seq_addr_tmp -= 1
                        End If

                        seq_buff_reidx = BitConverter.GetBytes(seq_addr_tmp)
                        row_src(8) = seq_buff_reidx(0)
                        row_src(9) = seq_buff_reidx(1)

                    End If

                    src_files(j) = row_src
                Next
                ' DAB rows also store ADDR indices, so they are renumbered for the removed row
                ' too. SRC rows were handled above, and DAB rows hold no PE index.
                If cancella_addr Then ProjMan.renumber_rows(New List(Of Byte()), lista_impianti(i).file_dab, New List(Of Short), New List(Of Short) From {seq_org_addr})

                lista_impianti(i).set_file_src(src_files)
            End If

        Next

    End Sub


    ''' <summary>
    ''' Writes each plant's tables to dir\bin\tabPE/ADDR/SRC/DAB/SLU.bin, joining the rows in list
    ''' order. An empty table is not written, except that an emptied PE, ADDR or SRC table empties
    ''' the file already on disk.
    ''' </summary>
    Public Sub ScriviStruttureInBinari()
        'provvede a mantenere sincronizzati i dati binari e xml

        Dim lista_impianti = ProjMan.get_plant_list()

        Dim src_files As List(Of Byte())
        Dim pe_files As List(Of Byte())
        Dim addr_files As List(Of Byte())
        Dim dab_files As List(Of Byte())
        Dim slu_files As List(Of Byte())
        Dim row As Byte()
        Dim path_root_plant As String
        Dim path_in_bin_PE As String
        Dim path_in_bin_ADDR As String
        Dim path_in_bin_SRC As String
        Dim path_in_bin_DAB As String
        Dim path_in_bin_SLU As String

        For i = 0 To lista_impianti.Count - 1
            ' Buffers are created fresh for each plant, so one plant's bytes never reach another
            ' plant's file.
            Dim tabPE_temp() As Byte = New Byte() {}
            Dim tabADDR_temp() As Byte = New Byte() {}
            Dim tabSRC_temp() As Byte = New Byte() {}
            Dim tabDAB_temp() As Byte = New Byte() {}
            Dim tabSLU_temp() As Byte = New Byte() {}
            src_files = lista_impianti(i).file_src
            pe_files = lista_impianti(i).file_pe
            addr_files = lista_impianti(i).file_addr
            dab_files = lista_impianti(i).file_dab
            slu_files = lista_impianti(i).file_slu
            path_root_plant = (lista_impianti(i)).dir_name
            path_in_bin_PE = path_root_plant & "\bin\tabPE.bin"
            path_in_bin_ADDR = path_root_plant & "\bin\tabADDR.bin"
            path_in_bin_SRC = path_root_plant & "\bin\tabSRC.bin"
            path_in_bin_DAB = path_root_plant & "\bin\tabDAB.bin"
            path_in_bin_SLU = path_root_plant & "\bin\tabSLU.bin"

            If pe_files.Count > 0 Or File.Exists(path_in_bin_PE) Then
                For x = 0 To pe_files.Count - 1
                    row = pe_files(x)
                    tabPE_temp = ArrayConcat(tabPE_temp, row)
                Next
                File.WriteAllBytes(path_in_bin_PE, tabPE_temp)
            End If

            'ADDR 

            If addr_files.Count > 0 Or File.Exists(path_in_bin_ADDR) Then
                For x = 0 To addr_files.Count - 1
                    row = addr_files(x)
                    tabADDR_temp = ArrayConcat(tabADDR_temp, row)
                Next
                File.WriteAllBytes(path_in_bin_ADDR, tabADDR_temp)
            End If

            'SRC
            If src_files.Count > 0 Or File.Exists(path_in_bin_SRC) Then
                For x = 0 To src_files.Count - 1
                    row = src_files(x)
                    tabSRC_temp = ArrayConcat(tabSRC_temp, row)
                Next
                File.WriteAllBytes(path_in_bin_SRC, tabSRC_temp)
            End If
            'DAB
            If dab_files.Count > 0 Then
                For x = 0 To dab_files.Count - 1
                    row = dab_files(x)
                    tabDAB_temp = ArrayConcat(tabDAB_temp, row)
                Next
                File.WriteAllBytes(path_in_bin_DAB, tabDAB_temp)
            End If

            'SLU
            If slu_files.Count > 0 Then
                For j = 0 To slu_files.Count - 1
                    row = slu_files(j)
                    tabSLU_temp = ArrayConcat(tabSLU_temp, row)
                Next
                File.WriteAllBytes(path_in_bin_SLU, tabSLU_temp)
            End If


        Next

    End Sub



    ''' <summary>
    ''' ReDim Preserve allocates a new array and copies x into it, so the caller's array is
    ''' unchanged and a new one is returned: {1, 2} and {3} give {1, 2, 3}. Each call copies
    ''' everything gathered so far, so a table built row by row copies earlier rows again on every
    ''' call.
    ''' </summary>
    Public Function ArrayConcat(ByVal x As Byte(), ByVal y As Byte()) As Byte()
        Dim xlen As Integer = x.Length
        ReDim Preserve x(xlen + y.Length - 1)
        y.CopyTo(x, xlen)
        Return x
    End Function


    ''' <summary>
    ''' Replaces one ZAC's slot node in an encrypted project file. The file is opened with
    ''' ProjMan.open_raw_project, and the ZAC is saved to a temporary XML file and read back. Its
    ''' node takes the old node's place, and the whole document goes back through Enc.Cripta. When
    ''' the project file is missing, the method returns with no change.
    ''' </summary>
    Public Sub aggiorna_gpi_zac(ByVal path_impianto As String, ByVal zac As tZAC)

        If Not System.IO.File.Exists(path_impianto) Then
            Exit Sub
        End If
        Dim btemp As XmlDocument = ProjMan.open_raw_project(path_impianto)
        Dim empty As New XmlDocument
        ' With XmlResolver set to Nothing, loading the temporary file does not fetch external
        ' resources.
        empty.XmlResolver = Nothing

        ' The node name comes from the bus with ":" replaced, so bus "1:3" gives "BUS1_3".
        Dim BUS_ZAC As String = "BUS" & zac.bus.Replace(":", "_")

        Dim XML_ROOT As XmlNode = btemp("BPAUDIOPROJ")
        Dim ns_ARCH As XmlNode = XML_ROOT("Architecture")
        Dim ns_SLU As XmlNode = ns_ARCH("SLU")
        Dim ns_Slots As XmlNode = ns_SLU("Slots")
        Dim ns_Zac As XmlNode = ns_Slots.Item(BUS_ZAC)

        ' The temporary folder must exist for this save and the Load that follows.
        zac.save_xml_file("c:/evtemp/" & BUS_ZAC & ".xml")

        empty.Load("c:/evtemp/" & BUS_ZAC & ".xml")


        'prelevo il nodo con cui devo sostituire
        Dim pers_node As XmlNode = empty.Item("BPAUDIOPROJ").Item(BUS_ZAC)

        ' The new node is appended after the old one is removed, so this ZAC moves to the end of
        ' Slots.
        ns_Slots.RemoveChild(ns_Zac)


        ' ImportNode copies the node into btemp, because a node from another XmlDocument cannot be
        ' appended directly.
        Dim imported_node As XmlNode = btemp.ImportNode(pers_node, True)

        ns_Slots.AppendChild(imported_node)

        ' An unencrypted copy of the updated project is also written to the temporary folder.
        btemp.Save("C:/evtemp/newprj.xml")

        Dim mem_stream_out As New System.IO.MemoryStream
        Dim writer_forstream As New XmlTextWriter(mem_stream_out, System.Text.Encoding.ASCII)
        btemp.Save(writer_forstream)
        ' Encoding.ASCII turns any non-ASCII character in the project into "?" before encryption.
        Dim xmlstr As String = System.Text.Encoding.ASCII.GetString(mem_stream_out.ToArray())

        ' The encrypted bytes replace the whole project file.
        File.WriteAllBytes(path_impianto, Enc.Cripta("00-00-00-00-00-00-00-00", xmlstr))

    End Sub

    ''' <summary>
    ''' Rebuilds the SLU's GPI_Parameter node from the unit's two GPI settings and stores it in the
    ''' encrypted project, in the same steps as aggiorna_gpi_zac.
    ''' </summary>
    Public Sub aggiorna_gpi_slu(ByVal path_impianto As String, ByVal master As SluTypes.SluUnit)

        If Not System.IO.File.Exists(path_impianto) Then
            Exit Sub
        End If
        Dim btemp As XmlDocument = ProjMan.open_raw_project(path_impianto)


        Dim current_file As New XmlDocument
        current_file.XmlResolver = Nothing
        Dim writer_master As New XmlTextWriter("C:/evtemp/gpi.xml", System.Text.Encoding.ASCII)

        Dim XML_ROOT As XmlNode = btemp("BPAUDIOPROJ")
        Dim ns_ARCH As XmlNode = XML_ROOT("Architecture")
        Dim ns_SLU As XmlNode = ns_ARCH("SLU")
        Dim ns_GPI As XmlNode = ns_SLU("GPI_Parameter")


        ' Produces GPI_Parameter with GPI0 and GPI1 children, each filled by reportXML.
        writer_master.WriteStartDocument(True)

        writer_master.WriteStartElement("GPI_Parameter")

        writer_master.WriteStartElement("GPI0")
        master.gpi0.reportXML(writer_master)
        writer_master.WriteEndElement()

        writer_master.WriteStartElement("GPI1")
        master.gpi1.reportXML(writer_master)
        writer_master.WriteEndElement()


        writer_master.WriteEndElement()
        writer_master.Flush()
        ' The writer is closed before current_file loads the same path, so its content is flushed
        ' and the file is released for reading.
        writer_master.Close()

        current_file.Load("C:/evtemp/gpi.xml")


        'prelevo il nodo con cui devo sostituire
        Dim pers_node As XmlNode = current_file("GPI_Parameter")


        ' The old GPI_Parameter is removed and the new one appended, so it ends up as the last
        ' child of SLU.
        ns_SLU.RemoveChild(ns_GPI)

        Dim imported_node As XmlNode = btemp.ImportNode(pers_node, True)

        ns_SLU.AppendChild(imported_node)

        btemp.Save("C:/evtemp/newprj.xml")

        Dim mem_stream_out As New System.IO.MemoryStream
        Dim writer_forstream As New XmlTextWriter(mem_stream_out, System.Text.Encoding.ASCII)
        btemp.Save(writer_forstream)
        Dim xmlstr As String = System.Text.Encoding.ASCII.GetString(mem_stream_out.ToArray())

        File.WriteAllBytes(path_impianto, Enc.Cripta("00-00-00-00-00-00-00-00", xmlstr))

    End Sub

    ''' <summary>
    ''' Stores idloop as the text of SLU_LOOP_ID under Architecture/SLU/Info in the encrypted
    ''' project, adding the element when it is absent.
    ''' </summary>
    Public Sub aggiorna_loop_id_slu(ByVal path_impianto As String, ByVal idloop As Integer)

        If Not System.IO.File.Exists(path_impianto) Then
            Exit Sub
        End If


        Dim btemp As XmlDocument = ProjMan.open_raw_project(path_impianto)

        Dim XML_ROOT As XmlNode = btemp("BPAUDIOPROJ")
        Dim ns_ARCH As XmlNode = XML_ROOT("Architecture")
        Dim ns_SLU As XmlNode = ns_ARCH("SLU")
        'Controllo se esiste il nodo ID


        If ns_SLU("Info").SelectSingleNode("SLU_LOOP_ID") IsNot Nothing Then
            ' An existing SLU_LOOP_ID is updated through the seventh child node of Info, so the
            ' element must sit at that position.
            Dim node_loop_ID As XmlNode = ns_SLU("Info").ChildNodes.Item(6)
            node_loop_ID.InnerText = idloop
        Else
            Dim node_master_data As XmlNode = ns_SLU("Info")
            Dim idloop_element = btemp.CreateElement("SLU_LOOP_ID")
            ' The Integer is converted to text, so 0 is stored as "0".
            idloop_element.InnerText = idloop
            node_master_data.AppendChild(idloop_element)
        End If

        Dim mem_stream_out As New System.IO.MemoryStream
        Dim writer_forstream As New XmlTextWriter(mem_stream_out, System.Text.Encoding.ASCII)
        btemp.Save(writer_forstream)
        Dim xmlstr As String = System.Text.Encoding.ASCII.GetString(mem_stream_out.ToArray())

        File.WriteAllBytes(path_impianto, Enc.Cripta("00-00-00-00-00-00-00-00", xmlstr))

    End Sub

    ''' <summary>
    ''' Returns the four bytes of indice in reversed BitConverter order. On a little-endian machine
    ''' that puts the most significant byte first: 258 gives 00 00 01 02.
    ''' </summary>
    Public Function create_id_slu(ByVal indice As Integer) As Byte()
        Dim arr_id_bytes = BitConverter.GetBytes(indice)
        Array.Reverse(arr_id_bytes)
        Return arr_id_bytes
    End Function


    ''' <summary>
    ''' For each named plant, zeroes bytes 6-9 of its first SLU row and moves that row to the end of
    ''' the SLU list. It also sets the plant's SLU id, and the loop id in its project file, to 0.
    ''' </summary>
    Public Sub CancellaIdSlu(ByVal lista_impianti_non_usati As List(Of String))

        Dim impianto_selezionato As New tPLANT

        Dim lista_impianti = ProjMan.get_plant_list()
        'ho ottenuto l impianto


        For j = 0 To lista_impianti_non_usati.Count - 1

            ' When no plant has the name, impianto_selezionato keeps the plant found for the
            ' previous name, or the New tPLANT on the first pass.
            For Each impianto In lista_impianti
                If impianto.plant_name = lista_impianti_non_usati(j) Then
                    impianto_selezionato = impianto
                    Exit For
                End If

            Next

            Dim slu_files As List(Of Byte()) = impianto_selezionato.file_slu

            Dim row, empty_row As Byte()

            ' The plant needs at least one SLU row. The row array is edited in place and added
            ' back after RemoveAt(0).
            row = slu_files(0)

            empty_row = create_id_slu(0)

            row(6) = empty_row(0)
            row(7) = empty_row(1)
            row(8) = empty_row(2)
            row(9) = empty_row(3)

            Dim new_id_slu As Byte() = row

            slu_files.RemoveAt(0)

            slu_files.Add(new_id_slu)

            impianto_selezionato.file_slu = slu_files
            impianto_selezionato.set_slu_id(0)
            aggiorna_loop_id_slu(impianto_selezionato.plant_path, 0)

        Next


    End Sub

    ''' <summary>
    ''' The low nibble describes GPI 0 and the high nibble GPI 1. In each nibble, enable, falling
    ''' edge and ON_OFF mode are bits 0, 1 and 2, and bit 3 stays 0. GPI 0 enabled on a falling edge
    ''' plus GPI 1 enabled gives 1 + 2 + 16 = 19.
    ''' </summary>
    Public Function conv2GPIC(ByVal g0 As gpiconf, ByVal g1 As gpiconf) As Byte
        Dim gc As Byte = 0
        If g0.ENABLE = GPIEN.ENABLED Then
            gc += 1  '2^0
        End If
        If g0.TRIGGER = GPITRIG.FALLING_EDGE Then
            gc += 2
        End If
        If g0.MODE = GPIMODE.ON_OFF Then
            gc += 4
        End If

        If g1.ENABLE = GPIEN.ENABLED Then
            gc += 16
        End If
        If g1.TRIGGER = GPITRIG.FALLING_EDGE Then
            gc += 32
        End If
        If g1.MODE = GPIMODE.ON_OFF Then
            gc += 64
        End If

        Return gc

    End Function

    ''' <summary>
    ''' Appends a key event to every plant of the group except nome_master, using the external id
    ''' prog from the caller. Unlike LoopBinaryWrite it never looks for an earlier event. Each call
    ''' adds a PE row and an SRC row to every such plant, plus an ADDR row unless an identical one
    ''' exists.
    ''' </summary>
    Public Sub LoopBinarySlave(ByVal lista_impianti_gruppo As List(Of String), ByVal membri_gruppo As List(Of String), ByVal keyboard As KeyboardModule.Keyboard, ByVal posizione_tasto_in_keyboard As Integer, ByVal Key As KeyboardModule.tKey, ByVal nome_gruppo As String, ByVal nome_master As String, ByVal prog As Short)
        'ATTENZIONE ALLA GESTIONE DEI MIX!!!!
        'Codice di attribuzione per i mix
        'Verrà messo solo sullo slave il tasto e la destinazione che sarà comune, l'indirizzamento dipende dal nome del mix.
        Dim lista_register As New List(Of String)

        Dim impianto_selezionato As New tPLANT

        'ho ottenuto l impianto
        For index_plant_mas_dial = 0 To lista_impianti_gruppo.Count - 1

            If lista_impianti_gruppo(index_plant_mas_dial) = nome_master Then
                Continue For
            End If

            lista_register.Clear()

            For z = 0 To membri_gruppo.Count - 1
                'prendo gruppi relativi all impianto corrente ed inserisco i register nella lista
                Dim impianto As String = membri_gruppo(z).Split("/"c)(0)
                If impianto = lista_impianti_gruppo(index_plant_mas_dial) Then
                    Dim tmp_reg As String = membri_gruppo(z).Split("/"c)(1)
                    Select Case If(tmp_reg.StartsWith("ZAC_"), tmp_reg.Split("_"c).Length - 1, 0)
                        Case 2
                            lista_register.Add(tmp_reg.Split("_"c)(1) & "_" & tmp_reg.Split("_"c)(2))
                        Case 1
                            'dialer
                            lista_register.Add(1 & "_" & tmp_reg.Split("_"c)(1))
                    End Select
                End If

            Next
            ' ho i membri del mio gruppo mi concentro sul plant che ho estratto da essi
            'adesso mi occupo di riferire il messaggio solo a lui
            Dim plant_list = ProjMan.get_plant_list()


            For j = 0 To plant_list.Count - 1

                ' When no plant has this name, impianto_selezionato keeps the previous plant, or
                ' the New tPLANT at first, and the rows are added there.
                If plant_list(j).plant_name = lista_impianti_gruppo(index_plant_mas_dial) Then
                    impianto_selezionato = plant_list(j)
                    Exit For
                End If

            Next

            Dim src_files As List(Of Byte()) = impianto_selezionato.file_src
            Dim pe_files As List(Of Byte()) = impianto_selezionato.file_pe
            Dim addr_files As List(Of Byte()) = impianto_selezionato.file_addr

            'ripristino l'indirizzamento

            Dim seq As Short = 0
            Dim seq_pe As Byte() = New Byte(1) {}

            Dim bus As Byte = 6
            Dim busSORG As Byte = convKBD_BUSID(keyboard.get_bus(), keyboard.get_id())
            Dim seq_addr As Byte() = New Byte(1) {}
            Dim seq_ext As Byte() = New Byte(1) {}
            Dim opzioni As Byte


            'pe su slave
            Dim pe_slave As Byte()
            pe_slave = compilePE(Key.exPACK, impianto_selezionato.ismaster)

            'addr su slave
            Dim unPacked As Byte()
            'scrivo lindice del punto i pe corrente dentro il binario del pe su slave
            seq = pe_files.Count
            Dim bFind As Boolean = False
            Dim foundind As Integer = 0
            Dim addr_count As Integer = 0
            seq_pe = BitConverter.GetBytes(seq)
            unPacked = compileADDR(lista_register, nome_gruppo)
            Dim row_addr As Byte()
            ' An existing ADDR row is reused only when all lenPE bytes match, meaning the same
            ' bitmap and the same name. Otherwise the row's index is the current count, since it
            ' is appended below.
            For j = 0 To addr_files.Count - 1
                row_addr = addr_files(j)
                addr_count = 0

                For k = 0 To unPacked.Count - 1
                    If unPacked(k) = row_addr(k) Then
                        addr_count += 1
                    End If
                Next

                If addr_count = lenPE Then
                    foundind = j
                    bFind = True
                    Exit For
                End If

            Next

            Dim seq_addr_short As Short = 0
            If Not bFind Then
                seq_addr_short = addr_files.Count()
            Else
                seq_addr_short = foundind
            End If
            seq_addr = BitConverter.GetBytes(seq_addr_short)
            'qui devo salvare l'indice del punto in cui ho caricato il primo addr!


            'convSource'

            opzioni = setOPT_EV(Key.exPACK)

            'bisogna codificare anche impID e prog
            seq_ext = BitConverter.GetBytes(prog)

            'compilo un evento
            Dim eventONslave As Byte() = Nothing
            ' The key position is written one-based, matching LoopBinaryWrite and LoopBinaryNone.
            eventONslave = compileEVENT(EP_TYPE_SOUNDPACK, bus, busSORG, posizione_tasto_in_keyboard + 1, opzioni, seq_pe, seq_addr, seq_ext)


            pe_files.Add(pe_slave)
            If Not bFind Then
                addr_files.Add(unPacked)
            End If
            src_files.Add(eventONslave)

            impianto_selezionato.file_pe = pe_files
            impianto_selezionato.file_addr = addr_files
            impianto_selezionato.file_src = src_files

        Next
    End Sub

    ''' <summary>
    ''' When another event or DAB row also uses the ADDR row at addr_id, that row stays theirs:
    ''' row is appended as a new ADDR row, and addr_id and addr_buff point at it.
    ''' </summary>
    Private Sub own_addr_row(src As List(Of Byte()), dab As List(Of Byte()), addr As List(Of Byte()), row As Byte(), ByRef addr_id As Integer, ByRef addr_buff As Byte())
        Dim id = addr_id
        ' The event being rebuilt points at addr_id itself, so a total above 1 means some other
        ' row uses it. Example: one SRC row and one DAB row on ADDR 3, with 7 ADDR rows already
        ' present, give addr_id 7 and bytes 07 00. The caller's later write to addr_files(addr_id)
        ' then lands on this new row.
        If src.Where(Function(r) BitConverter.ToInt16(r, 8) = id).Count + dab.Where(Function(r) BitConverter.ToInt16(r, 2) = id).Count > 1 Then
            addr_id = addr.Count
            addr.Add(row)
            addr_buff = BitConverter.GetBytes(CShort(addr_id))
        End If
    End Sub

    ''' <summary>
    ''' Writes the GPI route on every plant of the group, master included. An existing event with
    ''' the same source, GPI number and bus 6 is rebuilt in place, keeping its PE, ADDR (unless
    ''' shared, see own_addr_row) and external ids. Otherwise new rows are appended using the
    ''' current progressivo_extid.
    ''' </summary>
    Public Sub LoopBinaryWriteGPI(ByVal lista_impianti_gruppo As List(Of String), ByVal membri_gruppo As List(Of String), ByVal zac As tZAC, ByVal gpi_ID As Integer, ByVal gpi As gpiconf, ByVal nome_gruppo As String)


        Dim lista_register As New List(Of String) 'lista dei register tipi cui riferire il mui

        Dim impianto_selezionato As New tPLANT

        For Index_plant = 0 To lista_impianti_gruppo.Count - 1

            'ho ottenuto l impianto

            'prendo tutti i register relativi a questo impianto per inserirli nel pacchetto
            lista_register.Clear()

            ' Registers are taken from the members as in LoopBinarySlave: "plant/ZAC_a_b" gives
            ' "a_b" and "plant/ZAC_b" gives "1_b".
            For z = 0 To membri_gruppo.Count - 1
                'prendo gruppi relativi all impianto corrente ed inserisco i register nella lista
                Dim impianto As String = membri_gruppo(z).Split("/"c)(0)
                If impianto = lista_impianti_gruppo(Index_plant) Then
                    Dim tmp_reg As String = membri_gruppo(z).Split("/"c)(1)
                    Select Case If(tmp_reg.StartsWith("ZAC_"), tmp_reg.Split("_"c).Length - 1, 0)
                        Case 2
                            lista_register.Add(tmp_reg.Split("_"c)(1) & "_" & tmp_reg.Split("_"c)(2))
                        Case 1
                            'dialer
                            lista_register.Add(1 & "_" & tmp_reg.Split("_"c)(1))
                    End Select
                End If

            Next

            ' ho i membri del mio gruppo mi concentro sul plant che ho estratto da essi
            'adesso mi occupo di riferire il messaggio solo a lui
            Dim plant_list = ProjMan.get_plant_list()
            For j = 0 To plant_list.Count - 1

                If plant_list(j).plant_name = lista_impianti_gruppo(Index_plant) Then
                    impianto_selezionato = plant_list(j)
                    Exit For
                End If

            Next

            Dim src_files As List(Of Byte()) = impianto_selezionato.file_src
            Dim pe_files As List(Of Byte()) = impianto_selezionato.file_pe
            Dim addr_files As List(Of Byte()) = impianto_selezionato.file_addr

            'ripristino l'indirizzamento
            Dim packed As Byte()
            Dim unPacked As Byte()
            Dim bFound As Boolean = False
            Dim foundID As Integer = 0
            Dim seq As Short = 0
            Dim seq_ext As Byte() = New Byte(1) {}

            Dim bus As Byte = 6
            ' 17 is the source address for the master's own SLU GPIs. ZAC GPIs use their slot's
            ' converted bus id.
            Dim busSORG As Byte = 17
            If Not IsNothing(zac) And Not IsNothing(zac.bus) Then
                busSORG = compilerLIB.convZAC_SLU_BUSID(zac.bus)
            End If


            '***convert KEY to BusID***********************************************************************************
            Dim seq_pe_buff As Byte() = New Byte(1) {}
            Dim seq_addr_buff As Byte() = New Byte(1) {}
            Dim seq_evt_buff As Byte() = New Byte(1) {}
            Dim found_pe_id, found_addr_id As Integer

            For i = 0 To src_files.Count - 1
                packed = src_files.Item(i)
                bFound = False
                ' GPI events store the GPI number, 0 or 1, in byte 4 rather than a one-based key
                ' position.
                bFound = packed(3) = busSORG And packed(4) = gpi_ID And packed(1) = bus

                'provvedo ad aggiornare con la nuova destinazione

                If bFound Then
                    foundID = i


                    seq_pe_buff(0) = packed(6) 'PE_IDX
                    seq_pe_buff(1) = packed(7)
                    found_pe_id = BitConverter.ToInt16(seq_pe_buff, 0)
                    ' Bytes FF FF, or any value from 8000 hex up, read as negative. A message box
                    ' is shown and the whole call ends, leaving later plants of the group as they
                    ' were.
                    If found_pe_id < 0 Then
                        MessageBox.Show(GetMess(410), GetMess(411), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    seq_addr_buff(0) = packed(8) 'ADDR_IDX
                    seq_addr_buff(1) = packed(9)
                    found_addr_id = BitConverter.ToInt16(seq_addr_buff, 0)
                    If found_addr_id < 0 Then
                        MessageBox.Show(GetMess(412), GetMess(411), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    seq_ext(0) = packed(10)
                    seq_ext(1) = packed(11)
                    ' A found event keeps its own external id rather than taking
                    ' progressivo_extid.
                    seq_evt_buff = seq_ext

                    Exit For
                End If

            Next

            ' When no row matched, bFound holds the False from the last test, or its starting
            ' False for an empty SRC table.
            If bFound Then
                packed = compilePE(gpi.exPack, impianto_selezionato.ismaster)
                unPacked = compileADDR(lista_register, nome_gruppo)
                ' Must run before the overwrites below. It may move found_addr_id and
                ' seq_addr_buff to a fresh ADDR row, so that a shared row stays unchanged.
                own_addr_row(src_files, impianto_selezionato.file_dab, addr_files, unPacked, found_addr_id, seq_addr_buff)
                Dim opz = setOPT_EV(gpi.exPack)
                Dim newEv = compileEVENT(EP_TYPE_SOUNDPACK, bus, busSORG, gpi_ID, opz, seq_pe_buff, seq_addr_buff, seq_evt_buff)
                pe_files(found_pe_id) = packed
                addr_files(found_addr_id) = unPacked
                src_files(foundID) = newEv
                impianto_selezionato.file_pe = pe_files
                impianto_selezionato.file_addr = addr_files
                impianto_selezionato.file_src = src_files

            Else


                'pe su zac
                Dim pe_packed As Byte()
                pe_packed = compilePE(gpi.exPack, impianto_selezionato.ismaster)

                'addr su zac
                Dim unPackedADDR As Byte()
                'scrivo lindice del punto i pe corrente dentro il binario del pe su zac
                seq = pe_files.Count
                Dim bFind As Boolean = False
                Dim foundind As Integer = 0
                Dim addr_count As Integer = 0
                Dim row_addr As Byte()
                seq_pe_buff = BitConverter.GetBytes(seq)
                unPackedADDR = compileADDR(lista_register, nome_gruppo)
                ' ADDR reuse works as in LoopBinarySlave: a full lenPE-byte match reuses that
                ' index, otherwise the row is appended at the current count.
                For j = 0 To addr_files.Count - 1
                    row_addr = addr_files(j)
                    addr_count = 0

                    For k = 0 To unPackedADDR.Count - 1
                        If unPackedADDR(k) = row_addr(k) Then
                            addr_count += 1
                        End If
                    Next

                    If addr_count = lenPE Then
                        foundind = j
                        bFind = True
                        Exit For
                    End If

                Next

                Dim seq_addr_short As Short = 0
                If Not bFind Then
                    seq_addr_short = addr_files.Count()
                Else
                    seq_addr_short = foundind
                End If
                seq_addr_buff = BitConverter.GetBytes(seq_addr_short)
                'qui devo salvare l'indice del punto in cui ho caricato il primo addr!


                'convSource'

                Dim _opzioni As Byte = setOPT_EV(gpi.exPack)
                ' New events take the counter's current value, which LoopCompile raised just
                ' before this call. Every plant of the group gets the same id.
                seq_evt_buff = BitConverter.GetBytes(progressivo_extid)

                'compilo un evento
                Dim eventONzac As Byte() = Nothing
                eventONzac = compileEVENT(EP_TYPE_SOUNDPACK, bus, busSORG, gpi_ID, _opzioni, seq_pe_buff, seq_addr_buff, seq_evt_buff)

                pe_files.Add(pe_packed)
                If Not bFind Then
                    addr_files.Add(unPackedADDR)
                End If
                src_files.Add(eventONzac)

                impianto_selezionato.file_pe = pe_files
                impianto_selezionato.file_addr = addr_files
                impianto_selezionato.file_src = src_files
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes a key route on every plant of the group, master included. If an event on bus 6 with
    ''' the same keyboard source and one-based key position exists, it is rebuilt in place. It keeps
    ''' its PE, ADDR (unless shared, see own_addr_row) and external ids. Otherwise new rows are
    ''' appended with the current progressivo_extid.
    ''' </summary>
    Public Sub LoopBinaryWrite(ByVal lista_impianti_gruppo As List(Of String), ByVal membri_gruppo As List(Of String), ByVal keyboard As KeyboardModule.Keyboard, ByVal posizione_tasto_in_keyboard As Integer, ByVal Key As KeyboardModule.tKey, ByVal nome_gruppo As String)
        'ATTENZIONE ALLA GESTIONE DEI MIX!!!!
        'Codice di attribuzione per i mix
        'Verrà messo solo sullo slave il tasto e la destinazione che sarà comune, l'indirizzamento dipende dal nome del mix.
        Dim lista_register As New List(Of String)

        Dim impianto_selezionato As New tPLANT

        'ho ottenuto l impianto
        For Index_plant = 0 To lista_impianti_gruppo.Count - 1

            'prendo tutti i register relativi a questo impianto per inserirli nel pacchetto
            lista_register.Clear()

            For z = 0 To membri_gruppo.Count - 1
                'prendo gruppi relativi all impianto corrente ed inserisco i register nella lista
                Dim impianto As String = membri_gruppo(z).Split("/"c)(0)
                If impianto = lista_impianti_gruppo(Index_plant) Then
                    Dim tmp_reg As String = membri_gruppo(z).Split("/"c)(1)

                    Select Case If(tmp_reg.StartsWith("ZAC_"), tmp_reg.Split("_"c).Length - 1, 0)
                        Case 2
                            lista_register.Add(tmp_reg.Split("_"c)(1) & "_" & tmp_reg.Split("_"c)(2))
                        Case 1
                            'dialer
                            lista_register.Add(1 & "_" & tmp_reg.Split("_"c)(1))
                    End Select
                End If

            Next

            ' ho i membri del mio gruppo mi concentro sul plant che ho estratto da essi
            'adesso mi occupo di riferire il messaggio solo a lui
            Dim plant_list = ProjMan.get_plant_list()
            For j = 0 To plant_list.Count - 1

                If plant_list(j).plant_name = lista_impianti_gruppo(Index_plant) Then
                    impianto_selezionato = plant_list(j)
                    Exit For
                End If

            Next

            Dim src_files As List(Of Byte()) = impianto_selezionato.file_src
            Dim pe_files As List(Of Byte()) = impianto_selezionato.file_pe
            Dim addr_files As List(Of Byte()) = impianto_selezionato.file_addr

            'ripristino l'indirizzamento
            Dim packed As Byte()
            Dim unPacked As Byte()
            Dim bFound As Boolean = False
            Dim foundID As Integer = 0
            Dim seq As Short = 0
            Dim seq_ext As Byte() = New Byte(1) {}


            Dim bus As Byte = 6
            Dim busSORG As Byte = convKBD_BUSID(keyboard.get_bus(), keyboard.get_id())


            '***do convert KEY to BusID***********************************************************************************
            Dim seq_pe_buff As Byte() = New Byte(1) {}
            Dim seq_addr_buff As Byte() = New Byte(1) {}
            Dim seq_evt_buff As Byte() = New Byte(1) {}
            Dim found_pe_id, found_addr_id As Integer

            For i = 0 To src_files.Count - 1
                packed = src_files.Item(i)
                bFound = False
                ' Key index 2 matches an event whose byte 4 is 3.
                bFound = packed(3) = busSORG And packed(4) = posizione_tasto_in_keyboard + 1 And packed(1) = bus

                If bFound Then
                    foundID = i

                    seq_pe_buff(0) = packed(6) 'PE_IDX
                    seq_pe_buff(1) = packed(7)
                    found_pe_id = BitConverter.ToInt16(seq_pe_buff, 0)
                    ' As in LoopBinaryWriteGPI, a negative stored index shows a message and ends
                    ' the whole call.
                    If found_pe_id < 0 Then
                        MessageBox.Show(GetMess(410), GetMess(411), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    seq_addr_buff(0) = packed(8) 'ADDR_IDX
                    seq_addr_buff(1) = packed(9)
                    found_addr_id = BitConverter.ToInt16(seq_addr_buff, 0)
                    If found_addr_id < 0 Then
                        MessageBox.Show(GetMess(412), GetMess(411), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    seq_ext(0) = packed(10)
                    seq_ext(1) = packed(11)
                    seq_evt_buff = seq_ext

                    Exit For
                End If

            Next

            If bFound Then
                packed = compilePE(Key.exPACK, impianto_selezionato.ismaster)
                unPacked = compileADDR(lista_register, nome_gruppo)
                ' Runs before the writes below, so a shared ADDR row gets a copy instead of being
                ' overwritten.
                own_addr_row(src_files, impianto_selezionato.file_dab, addr_files, unPacked, found_addr_id, seq_addr_buff)
                Dim opz = setOPT_EV(Key.exPACK)
                Dim newEv = compileEVENT(EP_TYPE_SOUNDPACK, bus, busSORG, posizione_tasto_in_keyboard + 1, opz, seq_pe_buff, seq_addr_buff, seq_evt_buff)
                pe_files(found_pe_id) = packed
                addr_files(found_addr_id) = unPacked
                src_files(foundID) = newEv
                impianto_selezionato.file_pe = pe_files
                impianto_selezionato.file_addr = addr_files
                impianto_selezionato.file_src = src_files

            Else


                'pe su slave
                Dim pe_slave As Byte()
                pe_slave = compilePE(Key.exPACK, impianto_selezionato.ismaster)

                'addr su slave
                'scrivo lindice del punto i pe corrente dentro il binario del pe su slave
                seq = pe_files.Count
                Dim bFind As Boolean = False
                Dim foundind As Integer = 0
                Dim addr_count As Integer = 0
                seq_pe_buff = BitConverter.GetBytes(seq)
                unPacked = compileADDR(lista_register, nome_gruppo)
                Dim row_addr As Byte()
                For j = 0 To addr_files.Count - 1
                    row_addr = addr_files(j)
                    addr_count = 0

                    For k = 0 To unPacked.Count - 1
                        If unPacked(k) = row_addr(k) Then
                            addr_count += 1
                        End If
                    Next

                    If addr_count = lenPE Then
                        foundind = j
                        bFind = True
                        Exit For
                    End If

                Next

                Dim seq_addr_short As Short = 0
                If Not bFind Then
                    seq_addr_short = addr_files.Count()
                Else
                    seq_addr_short = foundind
                End If
                seq_addr_buff = BitConverter.GetBytes(seq_addr_short)
                'qui devo salvare l'indice del punto in cui ho caricato il primo addr!


                'convSource'

                Dim _opzioni As Byte = setOPT_EV(Key.exPACK)
                seq_evt_buff = BitConverter.GetBytes(progressivo_extid)

                'compilo un evento
                Dim eventONslave As Byte() = Nothing
                eventONslave = compileEVENT(EP_TYPE_SOUNDPACK, bus, busSORG, posizione_tasto_in_keyboard + 1, _opzioni, seq_pe_buff, seq_addr_buff, seq_evt_buff)

                pe_files.Add(pe_slave)
                If Not bFind Then
                    addr_files.Add(unPacked)
                End If
                src_files.Add(eventONslave)

                impianto_selezionato.file_pe = pe_files
                impianto_selezionato.file_addr = addr_files
                impianto_selezionato.file_src = src_files
            End If
        Next

    End Sub

    ''' <summary>
    ''' Passes the registers and the group name straight to convADDR.
    ''' </summary>
    Public Function compileADDR(ByVal stringADDR As List(Of String), ByVal nome_gruppo As String) As Byte()

        'Lista degli indirizzi per ogni impianto

        Return convADDR(stringADDR, nome_gruppo)

    End Function

    ''' <summary>
    ''' Option byte of an event: 1 for an alarm pack, otherwise 0.
    ''' </summary>
    Public Function setOPT_EV(ByVal myPACK As execPack) As Byte
        Dim opzioni As Byte = 0
        If myPACK.isALARM Then
            opzioni = 1
        End If
        Return opzioni
    End Function

    ''' <summary>
    ''' Event layout, byte by byte: 0 packet type, 1 bus, 2 reserved 0, 3 source address, 4 key or
    ''' GPI number, 5 options. Then come the PE index (6-7), the ADDR index (8-9) and the external
    ''' id (10-11). The three index arrays must be two bytes each for these positions to hold, and
    ''' any bytes after 11 stay 0.
    ''' </summary>
    Public Function compileEVENT(ByVal bIMP As Byte, ByVal bTYPE As Byte, ByVal bSRCADDR As Byte, ByVal bKEY_GPI As Byte, ByVal bOPT As Byte, ByVal bEP_ID As Byte(), ByVal bDT_ID As Byte(), ByVal bEXT_ID As Byte()) As Byte()

        Dim bEV(lenSRC - 1) As Byte

        Dim idx As Integer = 0

        PackBytes(bEV, bIMP, idx)
        PackBytes(bEV, bTYPE, idx)
        PackBytes(bEV, xRFUx(), idx)
        PackBytes(bEV, bSRCADDR, idx)
        PackBytes(bEV, bKEY_GPI, idx)
        PackBytes(bEV, bOPT, idx)
        PackBytes(bEV, bEP_ID, idx)
        PackBytes(bEV, bDT_ID, idx)
        PackBytes(bEV, bEXT_ID, idx)


        Return bEV
    End Function

    ''' <summary>
    ''' Builds an ADDR row of lenPE bytes: a 128-bit zone bitmap in the first 16 bytes, then the
    ''' name from convNAME. Each register "bus_slot" sets bit 9*(bus-1)+slot, with slot raised by 3
    ''' on bus 1. Bits count from the most significant: "1_2" sets bit 5, which is 4 in byte 0, and
    ''' "2_1" sets bit 10, which is 32 in byte 1.
    ''' </summary>
    Public Function convADDR(ByVal dest As List(Of String), ByVal nome_gruppo As String) As Byte()

        'Codice di attribuzione per i mix
        'Verrà messo solo sullo slave il tasto e la destinazione che sarà comune, l'indirizzamento dipende dal nome del mix.

        'FILLS
        Dim myADDR(lenADDR - 1) As Byte
        Dim pNAME(lenNAME - 1) As Byte
        Dim pADDR(lenPE - 1) As Byte
        Dim vettore_bit(127) As Char
        Dim n_bus As Byte = 0
        Dim n_slot As Byte = 0
        Dim liberoindice As Byte
        Dim isDialer As Boolean = False

        vettore_bit = arrayINIT(vettore_bit, "0")

        'viene chiamata per ogni mix necessario a soddisfare gli addr spediti al plant .. ad ogni chiamata il vettore viene azzerato, per cui ad ogni iterazione viene racimolato solo un nuovo record

        For Each d In dest
            'il separatore dovrebbe essere :
            'e' un routing ad un dialer
            If d = "F:F:F" Then
                ' "F:F:F" stops the scan, so later registers are ignored and the name field
                ' becomes "DIALER". Bits set before it stay set.
                isDialer = True
                Exit For
            End If
            n_bus = CInt(d.Split("_"c)(0))
            n_slot = CInt(d.Split("_"c)(1))

            If n_bus = 1 Then
                n_slot += 3
            End If

            ' liberoindice is a Byte and indexes a 128-entry bitmap, so bus and slot must be
            ' numbers that give an index from 0 to 127.
            liberoindice = (9 * (n_bus - 1)) + n_slot

            'calcoliamo il codice binario
            'diamo il segno a partire dagli slave.
            'Si rimane su 9 bit SOLO PER I SEGNALI SORGENTE ad addr
            vettore_bit(liberoindice) = "1"
        Next

        'qui ho vettore riempito

        For i = 0 To 15
            'ciclo per riempire byte
            Dim blocco As Char() = New Char(7) {}
            Dim idx As Integer = i * 8
            ' Each output byte takes eight bits, the first as its most significant, and bin2dec
            ' converts them.
            Array.Copy(vettore_bit.ToArray(), idx, blocco, 0, 8)
            myADDR(i) = bin2dec(blocco)
        Next

        If isDialer Then
            pNAME = convNAME("DIALER")
        Else
            pNAME = convNAME(nome_gruppo)
        End If

        Dim idx0 As Integer = 0
        PackBytes(pADDR, myADDR, idx0)
        PackBytes(pADDR, pNAME, idx0)

        Return pADDR

    End Function

    ''' <summary>
    ''' Reads eight "0"/"1" characters, most significant first: "00000101" gives 5. The result is a
    ''' Byte returned as Object.
    ''' </summary>
    Public Function bin2dec(ByVal b As Char()) As Object
        Dim n As Byte = 0
        For i = 0 To 7
            n += CInt(b(i).ToString) * 2 ^ (7 - i)
        Next
        Return n

    End Function

    ''' <summary>
    ''' Sets every element of arr to o in place and returns the same array.
    ''' </summary>
    Public Function arrayINIT(ByVal arr As Array, ByVal o As Object) As Array
        For i = 0 To arr.Length - 1
            arr(i) = o
        Next
        Return arr
    End Function

    ''' <summary>
    ''' Writes one byte at ind and moves ind past it, so successive calls lay fields end to end.
    ''' </summary>
    Public Sub PackBytes(ByRef pack As Byte(), ByVal field As Byte, ByRef ind As Integer)
        pack(ind) = field
        ind += 1
    End Sub

    ''' <summary>
    ''' Copies the whole field at ind and moves ind past it. The target must have room, or
    ''' Array.Copy throws.
    ''' </summary>
    Public Sub PackBytes(ByRef pack As Byte(), ByVal field As Byte(), ByRef ind As Integer)
        Array.Copy(field, 0, pack, ind, field.Length)
        ind += field.Length
    End Sub

    ''' <summary>
    ''' The name field holds the name's ASCII bytes, padded with spaces or cut to exactly lenNAME.
    ''' Non-ASCII characters become "?".
    ''' </summary>
    Public Function convNAME(ByVal myNAME As String) As Byte()

        ' A name that contains one particular word, ignoring case, spaces, underscores and dots,
        ' is reported in a message box and replaced by "best".
        If myNAME.ToLower.Replace(" ", "").Replace("_", "").Replace(".", "").Contains("promatrix") Then
            MsgBox("Come ti viene in mente di scrivere Promatrix?")
            myNAME = "best"
        End If

        Dim encoding As New Text.ASCIIEncoding

        Return encoding.GetBytes(myNAME.PadRight(lenNAME, " "c), 0, lenNAME)

    End Function

    ''' <summary>
    ''' Only sound packets are encoded. Any other type yields the single byte ERR (255).
    ''' </summary>
    Public Function convPAYLOAD(ByVal myPLD As Object, ByVal myTYPE As PackType, ByVal infomaster As Boolean) As Byte()
        Select Case myTYPE
            Case PackType.SOUND_PACKET
                Return convSOUNDPACK(CType(myPLD, soundPak), infomaster)
            Case Else
                Return New Byte() {ERR}
        End Select
    End Function

    ''' <summary>
    ''' Payload layout: three 4-byte audio infos (bytes 0-11), the equalizer (12-15), the play mode
    ''' (16) and two reserved zeros (17-18). Byte 19 of the 20 is never written and stays 0.
    ''' </summary>
    Public Function convSOUNDPACK(ByVal myEXPACK As soundPak, ByVal infomaster As Boolean) As Byte()
        Dim pack(lenPAYLOAD - 1) As Byte

        Dim pai0, pai1, pai2 As Byte()
        pai0 = convAUDIOINFO(myEXPACK.seq(0), infomaster)
        pai1 = convAUDIOINFO(myEXPACK.seq(1), infomaster)
        pai2 = convAUDIOINFO(myEXPACK.seq(2), infomaster)
        Dim peq As Byte() = convEQUALIZER(myEXPACK)
        Dim pmd As Byte = convPLAYMODE(myEXPACK.playmode)

        Dim idx As Integer = 0
        PackBytes(pack, pai0, idx)
        PackBytes(pack, pai1, idx)
        PackBytes(pack, pai2, idx)
        PackBytes(pack, peq, idx)
        PackBytes(pack, pmd, idx)
        PackBytes(pack, xRFUx(2), idx)

        Return pack

    End Function

    ''' <summary>
    ''' Returns l reserved bytes, all 0.
    ''' </summary>
    Public Function xRFUx(ByVal l As Integer) As Byte()
        Dim pack(l - 1) As Byte
        Return pack
    End Function

    ''' <summary>
    ''' Maps an audio type to its device code. MSG_ZAC_0 depends on the plant that holds the PE: 2
    ''' on the master, 5 on a slave. none gives 255, and types with no case give 0.
    ''' </summary>
    Public Function convTYPE(ByVal myTYPE As AudioType, ByVal infomaster As Boolean) As Byte

        Select Case myTYPE
            Case AudioType.CMD_MUSIC
                Return 18 'Versione 1 di Tipizzazione Audio

            Case AudioType.WAVE_FILE
                'Wav file
                Return 2

            Case AudioType.MSG_ZAC_0
                If infomaster Then
                    Return 2
                Else
                    Return 5
                End If

            Case AudioType.eth
                'alla lato dell'auricolare
                Return 3

                '*** OpenDial UDP Call
            Case AudioType.pc
                'eth_dialer
                Return 4

                '*** OpenDial UDP Call
            Case AudioType.pc_fb
                'eth_dialer FB
                Return 5

            Case AudioType.sys
                'SISTEMA
                Return 1

            Case AudioType.sys_ctrl
                'SISTEMA
                Return 1

            Case AudioType.CMD_MSG_ZAC_0
                Return 17

            Case AudioType.CMD_WAV_FILE
                Return 17

            Case AudioType.none
                Return 255

            Case Else
                Return 0

        End Select
    End Function

    ''' <summary>
    ''' Treble, mid, bass and volume as signed bytes, copied bit for bit, so -3 becomes 253.
    ''' </summary>
    Public Function convEQUALIZER(ByVal myEXPACK As soundPak) As Byte()
        Dim eq_pack(3) As Byte

        Dim seq As SByte() = {myEXPACK.treb, myEXPACK.mid, myEXPACK.bass, myEXPACK.vol}

        System.Buffer.BlockCopy(seq, 0, eq_pack, 0, 4)

        Return eq_pack
    End Function

    ''' <summary>
    ''' Random play mode is sent as 128. Any other mode is sent as its own number.
    ''' </summary>
    Public Function convPLAYMODE(ByVal myPMOD As Integer) As Byte
        If myPMOD = PlayMode.random Then
            Return 128 'meta del primo byte in special
        Else
            Return CType(myPMOD, Byte)
        End If
    End Function

    ''' <summary>
    ''' Four-byte audio info: the device type code, one reserved 0, then convNUM of the id from
    ''' convID. convNUM's bytes must fit in the remaining positions of lenAUDIOINFO.
    ''' </summary>
    Public Function convAUDIOINFO(ByVal myAI As audioInfo, ByVal infomaster As Boolean) As Byte()
        Dim cai_pack(lenAUDIOINFO - 1) As Byte

        Dim [ctype] As Byte = convTYPE(myAI.type, infomaster)
        Dim infoM As Byte() = convNUM(convID(myAI.info, myAI.type, infomaster))
        Dim idx As Integer = 0

        PackBytes(cai_pack, [ctype], idx)
        PackBytes(cai_pack, xRFUx(), idx)
        PackBytes(cai_pack, infoM, idx)

        Return cai_pack

    End Function

    ''' <summary>
    ''' Id sent with an audio type. System, command and eth types get fixed values. Music, and
    ''' MSG_ZAC_0 on the master, get a SLU repository lookup of n. MSG_ZAC_0 on a slave and pc_fb
    ''' give 2. n is used only by the lookups.
    ''' </summary>
    Public Function convID(ByVal n As String, ByVal aTYP As AudioType, ByVal infomaster As Boolean) As Integer

        Select Case aTYP
            Case AudioType.sys
                Return 0
            Case AudioType.sys_ctrl
                Return 1
            Case AudioType.CMD_MSG_ZAC_0
                Return 0
            Case AudioType.CMD_WAV_FILE
                Return 1
            Case AudioType.eth
                Return 0

            Case AudioType.MSG_ZAC_0
                If infomaster Then
                    Return CType(ProjMan.get_repo_entry(RepoType.SLU_REPO, n), Integer)
                Else
                    Return 2
                End If

            Case AudioType.CMD_MUSIC
                If infomaster Then
                    Return CType(ProjMan.get_repo_entry(RepoType.SLU_REPO, n), Integer)
                Else
                    Return CType(ProjMan.get_repo_entry(RepoType.SLU_REPO, n), Integer)
                End If

            Case AudioType.pc_fb

                Return 2

            Case Else
                Return 0
        End Select
    End Function


    Public Function xRFUx() As Byte
        Return 0
    End Function


    ''' <summary>
    ''' Packet type code: EP_TYPE_SOUNDPACK (1) for a sound packet, ERR (255) for anything else.
    ''' </summary>
    Public Function convPE_TYPE(ByVal myTYPE As PackType) As Byte
        Select Case myTYPE
            Case PackType.SOUND_PACKET
                Return EP_TYPE_SOUNDPACK
            Case Else
                Return ERR
        End Select
    End Function

    ''' <summary>
    ''' Source address of a keyboard: bus times 128 plus id, so "1:9" gives 137. Both strings must
    ''' be numbers, and the result must fit in a Byte.
    ''' </summary>
    Public Function convKBD_BUSID(ByVal b As String, ByVal i As String) As Byte

        '1:9 in bus[1] and id[9]
        Return CType(CType(b, Byte) * 128 + CType(i, Byte), Byte)

    End Function

    ''' <summary>
    ''' Returns the first user group whose fakebus equals the destination. With no match a New tGRP
    ''' comes back, so callers get its default name and members.
    ''' </summary>
    Public Function select_group(ByVal destinazione As String) As tGRP


        Dim gruppi = ProjMan.get_user_groups()
        Dim gruppo_selezionato As New tGRP

        'recupera gruppo master selezionato


        For k = 0 To gruppi.Count - 1

            If gruppi(k).fakebus = destinazione Then

                gruppo_selezionato = gruppi(k)
                Exit For

            End If

        Next

        Return gruppo_selezionato
    End Function

    Public Function membri_gruppo_selezionato(ByVal gruppo As tGRP) As List(Of String)
        Return gruppo.members

    End Function

    ''' <summary>
    ''' Plant names are the part before "/" in each member, kept once each in first-seen order:
    ''' "A/ZAC_1_2", "B/ZAC_3", "A/ZAC_2_1" give A, B. Members of Nothing give an empty list.
    ''' </summary>
    Public Function get_impianti_from_gruppi(ByVal membri As List(Of String)) As List(Of String)
        Dim lista_impianti As New List(Of String)

        If IsNothing(membri) Then
            Return lista_impianti
        End If


        For k = 0 To membri.Count - 1
            Dim nome_impianto = membri(k).Split("/"c)(0)
            If Not lista_impianti.Contains(nome_impianto) Then
                lista_impianti.Add(nome_impianto)
            End If
        Next

        Return lista_impianti
    End Function


End Class
