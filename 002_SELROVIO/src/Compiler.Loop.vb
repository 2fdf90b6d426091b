Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni
Imports SELROVIO_LIB.plant
Imports SELROVIO_LIB.exec_pack

Partial Public Class Compiler

    ''' <summary>
    ''' PE row (lenPE bytes): 0 pack type, 1 priority, 2-11 name, 12-31 payload. A pack other than
    ''' a sound pack has the single payload byte ERR, so bytes 13-31 stay zero.
    ''' </summary>
    Public Function compilePE(ByVal myPACK As execPack, ByVal isMaster As Boolean) As Byte()
        Dim pPE(lenPE - 1) As Byte
        Dim idx As Integer = 0

        PackBytes(pPE, convPE_TYPE(myPACK.type), idx)
        PackBytes(pPE, CByte(myPACK.priority), idx)
        PackBytes(pPE, convNAME(myPACK.name), idx)
        PackBytes(pPE, convPAYLOAD(myPACK.payload, myPACK.type, isMaster), idx)

        Return pPE
    End Function

    ''' <summary>
    ''' Gives each named plant its loop id: the master 1, the other plants 2, 3, ... in list order.
    ''' The id goes into the plant in ProjMan, into bytes 6-9 of its SLU row (written to disk by
    ''' the next ScriviStruttureInBinari) and into SLU_LOOP_ID of its plant file. Every plant needs
    ''' an SLU row.
    ''' </summary>
    Public Sub ModificaIdImpianti(ByVal nomi_impianti As List(Of String))
        Dim id_slave As Integer = 1

        For Each nome In nomi_impianti
            Dim impianto As tPLANT = ProjMan.get_plant_from_name(nome)
            Dim id As Integer = 1
            If nome <> master_plant.plant_name Then
                id_slave += 1
                id = id_slave
            End If

            Array.Copy(create_id_slu(id), 0, impianto.file_slu(0), 6, 4)
            impianto.set_slu_id(id)
            ProjMan.aggiorna_lista(nome, impianto)
            ProjMan.aggiorna_loop_id_slu(impianto.plant_path, id)
        Next
    End Sub

    ''' <summary>
    ''' With no master, undoes an earlier loop in every plant: its SRC, PE and ADDR rows, its DAB
    ''' rows and the loop ids (SLU row and plant file). A project that holds no loop row and no
    ''' loop id is left untouched, so no file is written.
    ''' </summary>
    Public Sub CancellaLoopSlave()
        Dim old_loop As Boolean = False
        For Each impianto In ProjMan.get_plant_list()
            If impianto.get_slu_id() <> 0 OrElse impianto.file_src.Exists(Function(r) BitConverter.ToInt16(r, 10) > 0) OrElse impianto.file_dab.Exists(Function(r) BitConverter.ToInt16(r, 0) > 0) Then
                old_loop = True
            End If
        Next
        If Not old_loop Then Exit Sub

        ProjMan.ResetLoopFiles()
        ' ResetLoopFiles resets the DAB rows in memory only; this writes tabDAB.bin as well.
        ScriviStruttureInBinari()
        ProjMan.reset_loop_id_master()
        Globals.ObjManager.update_plant_pans()
    End Sub

End Class
