Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni

Module compilerLIB


    '### tabelle che contengono gli oggetti dinamici
    Public tablePE As New List(Of Byte())               'tabella pacchetti esecutivi
    ''' <summary>
    ''' The position of an address in this list is its ID, so entries may only be appended, never
    ''' removed or reordered, once IDs have been issued.
    ''' </summary>
    Public tableADDR As New List(Of Byte())               'tabella indirizzi
    Public tableDAB As New List(Of Byte())        'tabella rubrica
    Public tableSRC As New List(Of Byte())              'tabella eventi
    Public tableKBD As Byte() = {}                'tabella tastiere
    Public tableSLU As Byte() = {}                'tabella slubrick
    Public tableSLOTS As Byte() = {}              'tabella slot

    '### tabelle binarie da inviare al dispositivo
    Public tabSRC As New Compiler.tBINTABLE(lenSRC, USB_IO.USB_COMMAND_ID.USB_SRC_INFO, USB_IO.USB_COMMAND_ID.USB_SRC_ERASE, USB_IO.USB_COMMAND_ID.USB_SRC_WRITE, USB_IO.USB_COMMAND_ID.USB_SRC_READ, "eventi")
    Public tabSLU As New Compiler.tBINTABLE(lenSLUBRICK, USB_IO.USB_COMMAND_ID.USB_SLU_INFO, USB_IO.USB_COMMAND_ID.USB_SLU_ERASE, USB_IO.USB_COMMAND_ID.USB_SLU_WRITE, USB_IO.USB_COMMAND_ID.USB_NONE, "slubrick")
    Public tabSLOTS As New Compiler.tBINTABLE(lenSLOT, USB_IO.USB_COMMAND_ID.USB_SLOTS_INFO, USB_IO.USB_COMMAND_ID.USB_SLOTS_ERASE, USB_IO.USB_COMMAND_ID.USB_SLOTS_WRITE, USB_IO.USB_COMMAND_ID.USB_SLOTS_READ, "slot")
    Public tabPE As New Compiler.tBINTABLE(lenPE, USB_IO.USB_COMMAND_ID.USB_PE_INFO, USB_IO.USB_COMMAND_ID.USB_PE_ERASE, USB_IO.USB_COMMAND_ID.USB_PE_WRITE, USB_IO.USB_COMMAND_ID.USB_PE_READ, "pacchetti esecutivi")
    Public tabKBD As New Compiler.tBINTABLE(lenKBD, USB_IO.USB_COMMAND_ID.USB_KBD_INFO, USB_IO.USB_COMMAND_ID.USB_KBD_ERASE, USB_IO.USB_COMMAND_ID.USB_KBD_WRITE, USB_IO.USB_COMMAND_ID.USB_KBD_READ, "tastiere")
    Public tabADDR As New Compiler.tBINTABLE(lenADDR_ROW, USB_IO.USB_COMMAND_ID.USB_ADDR_INFO, USB_IO.USB_COMMAND_ID.USB_ADDR_ERASE, USB_IO.USB_COMMAND_ID.USB_ADDR_WRITE, USB_IO.USB_COMMAND_ID.USB_ADDR_READ, "indirizzi")
    Public tabDAB As New Compiler.tBINTABLE(lenDAB_ROW, USB_IO.USB_COMMAND_ID.USB_DAB_INFO, USB_IO.USB_COMMAND_ID.USB_DAB_ERASE, USB_IO.USB_COMMAND_ID.USB_DAB_WRITE, USB_IO.USB_COMMAND_ID.USB_DAB_READ, "rubrica")

    '### dimensione degli oggetti dinamici
    Public Const lenPE As Integer = 32 'dimensione singolo pe
    Public Const lenSRC As Integer = 16
    Public Const lenSLOT As Integer = 32
    Public Const lenSLU As Integer = 204
    Public Const lenKBD As Integer = 32
    Public Const lenECU As Integer = 2
    Public Const lenEXP As Integer = 28
    Public Const nECU As Integer = 13

    '### dimensione degli oggetti
    Public Const lenPAYLOAD As Integer = 20
    Public Const lenAUDIOINFO As Integer = 4
    Public Const lenZAC As Integer = 20
    Public Const lenK As Integer = 16
    Public Const lenADDR As Integer = 16 'lunghezza degli indirizzi a 8 bit 
    Public Const lenNAME As Integer = 10 'lunghezza nome
    Public Const lenADDR_ROW As Integer = 32
    Public Const lenDAB As Integer = 4
    Public Const lenDAB_ROW As Integer = 32
    Public Const lenSLUBRICK As Integer = 34
    Public Const ERR As Byte = &HFF              'esito errato
    Public Const PTT As Byte = &H1              'pressione rilasciata
    Public Const Short1 As Byte = &H2          'pressione prolungata
    Public Const KeyOFF As Byte = &HFF

    Public Const slotZAC As Byte = &H1          'slot riservato a zac
    Public Const slotZAC_AB As Byte = &H2      'slot riservato a zac
    Public Const slotMML As Byte = &H3          'slot riservato a mml
    Public Const slotMNL As Byte = &H4          'slot riservato a mnl
    Public Const slotMIO As Byte = &H5          'slot riservato a mio
    ''' <summary>
    ''' slotSAC has the same value as slotZAC_AB (&amp;H2), so the two cannot be told apart by
    ''' value.
    ''' </summary>
    Public Const slotSAC As Byte = &H2         'slot sac

    Public Const KBD1 As Byte = &H1            'tasto 1 per zac
    Public Const KBD6 As Byte = &H2             'tasto 6 per zac
    Public Const KBDD As Byte = &H3             'tasto 8 per zac
    Public Const KBVFF As Byte = &H1

    Public PID As Integer
    Public DID As Integer
    Public Const EP_TYPE_SOUNDPACK As Byte = &H1 'ID pacchetto 

    Public Enum SOURCE_TYPE
        busERR = &H0
        busSYS
        busSLU_GPI
        busZAC_GPI
        busMIC
        busPC

    End Enum

    Public Enum AUDIO_TYPE

        ERR = &H0 'tipo audio u
        MSG_ZAC = &H1 '0x01 = tipo audio 1 = zac
        WAVE = &H2 '0x02 = tipo audio 2 = wave dall'eeprom
        MIC = &H3 '0x03 = tipo audio 3 = microfono
        MUSIC = &H4   '0x04 = tipo audio 4 = musica
        ETH = &H5   ' rete
        NONE = &HFF

    End Enum

    ''' <summary>
    ''' Checks startIND through stopINd inclusive, so (0, 15) covers 16 bytes. The first byte is
    ''' read before the range test, so it is checked even when stopINd is below startIND.
    ''' </summary>
    Public Function isZero(ByVal obj As Byte(), ByVal startIND As Integer, ByVal stopINd As Integer) As Boolean

        Dim index As Integer = startIND

        Do

            If (obj(index) <> &H0) Then
                Return False

            End If

            index += 1

        Loop While (index <= stopINd)

        Return True

    End Function

    'ottiene indice dell'indirizzo dato nella tabella indirizzi
    '  dichiarazione degli indirizzi esterni
    Public Function getEXDID(ByVal [ADDR] As Byte()) As Integer

        ' Matches on the first lenADDR (16) bytes only. Returns the first matching index, or -1
        ' when nothing matches or the table is empty.
        For i As Integer = 0 To (tableADDR.Count - 1)

            Dim EQ As Boolean = True

            For j As Integer = 0 To (lenADDR - 1)

                EQ = (tableADDR.Item(i)(j) = [ADDR](j))

                If Not EQ Then

                    Exit For

                End If

            Next

            If EQ Then

                Return i

            End If

        Next

        Return -1

    End Function

    Public Function getEXDID_loop(ByVal ADDR As Byte(), ByRef l As List(Of Byte())) As Integer

        For i As Integer = 0 To l.Count - 1
            Dim EQ As Boolean = True

            For j As Integer = 0 To (lenADDR - 1)
                EQ = (l.Item(i)(j) = [ADDR](j))

                If Not EQ Then
                    Exit For

                End If
            Next

            If EQ Then
                Return i

            End If

        Next

        Return -1

    End Function
    ''' <summary>
    ''' Unlike getEXDID, this needs equal lengths as well as equal bytes. Returns a Boolean boxed as
    ''' Object, and an empty table gives False.
    ''' </summary>
    Public Function checkEXIST(ByVal table As List(Of Byte()), ByVal item As Byte()) As Object

        Dim EX As Boolean = False

        For Each addr In table

            If TSTeq(addr, item) Then

                EX = True

                Exit For

            End If

        Next

        Return EX

    End Function

    Public Function setDT_ID(ByVal bADDR As Byte()) As Byte()
        ' An all-zero 16-byte address is never stored and maps to {&HFF, &HFF}. bADDR must hold at
        ' least 16 bytes.
        If isZero(bADDR, 0, lenADDR - 1) Then Return {&HFF, &HFF}
        Dim EX As Boolean

        Dim DT_ID As Byte()

        ' A new address gets the current count as its ID before being appended. So the first gets
        ' 0, the second 1, and a repeated address gets its earlier index back.
        EX = checkEXIST(tableADDR, bADDR)

        'caso indirizzo addr inesistente
        'creo il nuovo id e salvo l'indirizzo con id nella relativa tabella
        If (EX = False) Then

            'codifica ID | indirizzo
            DT_ID = convNUM(tableADDR.Count)

            'salva l'indirizzo addr in memoria
            tableADDR.Add(bADDR)

            'caso indirizzo addr esistente
            'recupero l'indice dell'indirizzo trovato
        Else

            'codifica ID | indirizzo
            DT_ID = convNUM(getEXDID(bADDR))

        End If

        Return DT_ID

    End Function
    ''' <summary>
    ''' Same as setDT_ID but on the list passed in, so each list numbers its addresses on its own.
    ''' </summary>
    Public Function set_pos_indirizzo(bADDR() As Byte, ByRef lista_indirizzi As List(Of Byte())) As Byte()
        If isZero(bADDR, 0, lenADDR - 1) Then Return {&HFF, &HFF}
        Dim EX As Boolean

        Dim DT_ID As Byte()

        EX = checkEXIST(lista_indirizzi, bADDR)

        'caso indirizzo addr inesistente
        'creo il nuovo id e salvo l'indirizzo con id nella relativa tabella
        If (EX = False) Then

            'codifica ID | indirizzo
            DT_ID = convNUM(lista_indirizzi.Count)

            'salva l'indirizzo addr in memoria
            lista_indirizzi.Add(bADDR)

            'caso indirizzo addr esistente
            'recupero l'indice dell'indirizzo trovato
        Else

            'codifica ID | indirizzo
            DT_ID = convNUM(getEXDID_loop(bADDR, lista_indirizzi))

        End If

        Return DT_ID
    End Function
    ''' <summary>
    ''' Builds a byte from fields 1 and 2 of a colon-separated address, so at least three fields are
    ''' needed. Field 1 from 10 to 15 becomes one hex digit A to F: "x:12:3" gives &amp;HC3 = 195,
    ''' and "x:4:7" gives &amp;H47 = 71.
    ''' </summary>
    Public Function convZAC_SLU_BUSID(address As String) As Byte
        Dim slusel As String = address.Split(":")(1)
        Dim delvendel As String = address.Split(":")(2)

        If (StrComp(slusel, "10") = 0) Then
            slusel = "A"
        End If

        If (StrComp(slusel, "11") = 0) Then
            slusel = "B"
        End If

        If (StrComp(slusel, "12") = 0) Then
            slusel = "C"
        End If

        If (StrComp(slusel, "13") = 0) Then
            slusel = "D"
        End If

        If (StrComp(slusel, "14") = 0) Then
            slusel = "E"
        End If

        If (StrComp(slusel, "15") = 0) Then
            slusel = "F"
        End If
        ' The joined hex text must stay within 255 for the Byte conversion to succeed.
        Return Val("&H" + slusel + delvendel)
    End Function

End Module
