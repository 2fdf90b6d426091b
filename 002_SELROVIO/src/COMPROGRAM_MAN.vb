' Compiles the project through a Compiler while showing progress. Unless it was built for compile
' only, it then reads the device options over USB and writes the compiled table files of the plant
' being programmed to the device. The constructor shows the form, sizes the progress bar from the
' master plant's keyboards, then starts one path. The Compiler raises Increase to move the bar and
' log text, and Done to report the outcome. Disposing the form on failure is the shared stop
' signal, and programma_impianto tests IsDisposed before each later step.
Imports SELROVIO_LIB
Imports SELROVIO_LIB.Funzioni
Imports USB_LIB

Public Class COMPROGRAM_MAN
    ''' <summary>
    ''' WithEvents lets the Handles clauses on update_bar and compile_ended bind to this object's
    ''' events, so it must be assigned before compile is called, as the constructor does.
    ''' </summary>
    Private WithEvents COMP As Compiler
    Dim compileOnly As Boolean
    Sub New(compOnly As Boolean)

        InitializeComponent()

        ' The form is shown before any work starts, because the whole compile and programming run
        ' happens inside the constructor.
        Me.Show()
        ' Maximum is set before compiling because update_bar writes each raised index straight
        ' into Value, and a ProgressBar throws when Value goes past Maximum.
        SetProgressBar()

        COMP = New Compiler
        Me.compileOnly = compOnly

        If compileOnly Then
            compile()

        Else
            programma_impianto()

        End If

        Application.DoEvents()

    End Sub
    Public Sub SetProgressBar()
        Dim plants As List(Of plant.tPLANT) = ProjMan.get_plant_list()
        Dim check As Boolean = False
        Dim master As New plant.tPLANT

        ' The first plant flagged ismaster is taken; if none is flagged, check stays False.
        For i As Integer = 0 To plants.Count - 1
            If plants(i).ismaster Then
                master = plants(i)
                check = True
                Exit For
            End If

        Next
        ' Maximum becomes 4 plus the master's keyboard count only when the master has a keyboard
        ' holding an ETH_KEY or CMD_KEY. For example, 3 such keyboards give 7; every other case
        ' gives 1.
        If check Then
            If HasKeyboard(master) Then
                If CheckLoop(master) Then
                    Me.progrSTATBAR.Maximum = 4 + master.tastiere.Count

                Else
                    Me.progrSTATBAR.Maximum = 1
                End If
            Else
                Me.progrSTATBAR.Maximum = 1
            End If


        Else
            Me.progrSTATBAR.Maximum = 1

        End If
    End Sub

    Public Function CheckLoop(imp As plant.tPLANT) As Boolean
        Dim ok As Boolean = False

        For Each kbd In imp.tastiere
            For Each key In kbd.keys
                If (key.type = header.KeyType.ETH_KEY) Or (key.type = header.KeyType.CMD_KEY) Then
                    ok = True
                    Exit For
                End If
            Next
            ' The inner Exit For leaves only the key loop, so this second test is needed to stop
            ' scanning the remaining keyboards.
            If ok Then
                Exit For

            End If
        Next
        Return ok
    End Function
    Public Function HasKeyboard(imp As plant.tPLANT) As Boolean
        Dim ok As Boolean = False
        If imp.tastiere.Count > 0 Then
            ok = True
        End If
        Return ok

    End Function
    Private Sub compile()
        Application.DoEvents()
        progrSTATBAR.Value = 0
        COMP.compile()
    End Sub

    Private Sub update_bar(desc As String, i As Integer) Handles COMP.Increase
        Application.DoEvents()
        progrSTATBAR.Value = i
        progrStatLab.AppendText(desc + vbCrLf)
    End Sub

    ''' <summary>
    ''' Success in compile-only mode confirms, sets OK and closes. Plain success only resets the bar
    ''' so programma_impianto can go on. Failure sets Abort and disposes, which stops
    ''' programma_impianto at its IsDisposed checks.
    ''' </summary>
    Private Sub compile_ended(success As Boolean) Handles COMP.Done
        If success Then
            If compileOnly Then
                MsgBox(GetMess(40), MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Me.DialogResult = DialogResult.OK
                Dispose()
            End If
            progrSTATBAR.Value = 0
        Else
            MsgBox(GetMess(287), MsgBoxStyle.Critical)
            Me.DialogResult = DialogResult.Abort
            Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Finds the plant whose plant_name equals the one to be programmed and returns False if none
    ''' matches. Otherwise each name must exist as name.bin in the bin folder beside the plant file.
    ''' And (not AndAlso) means every file is still tested after a miss, and an empty list yields
    ''' True.
    ''' </summary>
    Private Function check_files(checklist As String()) As Boolean
        '###### VERIFICA CHE I FILES ESISTANO
        Dim all As Boolean = True
        Dim plants As List(Of plant.tPLANT) = ProjMan.get_plant_list()
        Dim name As String = ProjMan.get_impianto_da_programmare()
        Dim fileName As String = ""
        Dim filePath As String = ""

        For i As Integer = 0 To plants.Count - 1
            If name = plants(i).plant_name Then
                filePath = IO.Path.GetDirectoryName(plants(i).plant_path)
                Exit For
            End If

        Next

        If filePath = "" Then
            all = False
            Return all
        End If

        For Each el In checklist
            ' GetDirectoryName returns no trailing separator, so the leading backslash of "\bin\"
            ' supplies it; for tabPE the path ends in \bin\tabPE.bin.
            fileName = String.Format(filePath + "{0}{1}{2}", "\bin\", el, ".bin")
            all = all And IO.File.Exists(fileName)

        Next

        Return all

    End Function

    ''' <summary>
    ''' A failed compile or options request has disposed the form, so nothing is sent then. Success
    ''' is judged by the result text containing "OK".
    ''' </summary>
    Private Sub programma_impianto()

        compile()

        Application.DoEvents()
        ' ask_options disposes the form when the device does not answer, so the second check skips
        ' programming.
        If Not IsDisposed Then ask_options()
        If Not IsDisposed Then
            MsgBox("Project compiled - starting program", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            Dim res As String = program()
            Application.DoEvents()
            If res.Contains("OK") Then
                MsgBox(GetMess(296), MsgBoxStyle.Information)
            Else
                ' res is appended so the user sees what failed, such as a table's tabLAB,
                ' GetMess(235) or "FAIL".
                MsgBox(GetMess(240) & vbCrLf & res, MsgBoxStyle.Critical)
            End If
            Dispose()
        End If

    End Sub
    Private Sub ask_options()
        Dim ok As Boolean = True
        ' USB_GET_OPTIONS is sent with no payload; on USB_RX_OK the first received byte holds the
        ' option flags.
        Dim ris As USB_LIB.USB_CTL.USB_RX_STATE = UsbManager.send_to_usb(USB_IO.USB_COMMAND_ID.USB_GET_OPTIONS, Nothing)

        If (ris = USB_LIB.USB_CTL.USB_RX_STATE.USB_RX_OK) Then
            Dim opt As Byte = UsbManager.usb_rx_data(0)
            Dim bits As BitArray = New BitArray(8, False)

            For i As Integer = 0 To 7
                ' Bit i is (opt >> i) And 1; for example, opt &H05 sets bits 0 and 2.
                Dim bitread As Boolean = CBool(opt >> (i) And 1)

                If (bitread <> 0) Then
                    bits.[Set](i, True)

                End If
            Next

        Else
            MsgBox(GetMess(42), MsgBoxStyle.Critical)
            ok = False

        End If

        If Not ok Then
            Dispose()
        End If
    End Sub
    Private Function program() As String

        '###### VERIFICA CHE TUTTI I FILES ESISTANO
        ' This is also the send order. Every file is checked before anything is sent, so a missing
        ' file stops programming before the device is written.
        Dim fileslist As String() = {"tabSRC", "tabPE", "tabSLOTS", "tabSLU", "tabKBD", "tabADDR", "tabDAB"}

        If check_files(fileslist) = False Then
            Return GetMess(235)
        End If

        '###### INVIO FILES TAB COMPILATE
        Return send_files(fileslist)


    End Function

    ''' <summary>
    ''' Repeats the plant lookup from check_files and returns "FAIL" when no plant matches.
    ''' Otherwise each file is read whole and sent to the table matching its name, with verify on,
    ''' and "OK" is returned when no branch replaces esito.
    ''' </summary>
    Public Function send_files(checklist As String()) As String
        Dim allfiles As Boolean = True
        Dim esito As String = "OK"
        timeMAN.setTIME()
        '###### TROVA IL PERCORSO DEL PROGRAMMA
        Dim impotsel As Boolean
        Dim plants As List(Of plant.tPLANT) = ProjMan.get_plant_list()
        Dim name As String = ProjMan.get_impianto_da_programmare()
        Dim fileName As String = ""
        Dim filePath As String = ""

        For i As Integer = 0 To plants.Count - 1
            If name = plants(i).plant_name Then
                filePath = IO.Path.GetDirectoryName(plants(i).plant_path)
                Exit For
            End If

        Next
        If filePath = "" Then
            Return "FAIL"

        End If

        '###### INVIO FILES
        For Each el In checklist
            '###### COSTRUZIONE PATH DEL FILE
            fileName = String.Format(filePath + "{0}{1}{2}", "\bin\", el, ".bin")

            '###### LETTURA FILES
            Dim curFile As Byte() = IO.File.ReadAllBytes(fileName)
            '###### INVIO TABELLA
            Select Case (el)

                ' A failed store here ends the loop and returns this table's tabLAB as the result,
                ' so later tables in the list are not sent.
                Case "tabSRC" '######    EVENTI 
                    impotsel = store_tab(tabSRC, curFile, True)
                    If Not impotsel Then
                        esito = tabSRC.tabLAB
                        Exit For
                    End If

                Case "tabSLOTS" '######    SLOT 
                    impotsel = store_tab(tabSLOTS, curFile, True)
                    If Not impotsel Then
                        esito = tabSLOTS.tabLAB
                        Exit For
                    End If

                Case "tabKBD" '######    TASTIERE 
                    impotsel = store_tab(tabKBD, curFile, True)
                    If Not impotsel Then
                        esito = tabKBD.tabLAB
                        Exit For
                    End If

                Case "tabADDR" '######    INDIRIZZI 
                    impotsel = store_tab(tabADDR, curFile, True)
                    If Not impotsel Then
                        esito = tabADDR.tabLAB
                        Exit For
                    End If

                Case "tabDAB" '######    RUBRICA 
                    impotsel = store_tab(tabDAB, curFile, True)
                    If Not impotsel Then
                        esito = tabDAB.tabLAB
                        Exit For
                    End If

                Case "tabSLU" '######    SLUBRICK  
                    impotsel = store_tab(tabSLU, curFile, True)

                Case "tabPE" '######    PACCHETTI ESECUTIVI 
                    impotsel = store_tab(tabPE, curFile, True)
                    If Not impotsel Then
                        esito = tabPE.tabLAB
                        Exit For
                    End If
            End Select

            allfiles = allfiles And impotsel
        Next

        Return esito

    End Function

    ''' <summary>
    ''' Erases the table on the device, then writes data one row of tab.rowLEN bytes at a time; with
    ''' verify, each row is read back by its index (cmdREAD) and compared. True only when every
    ''' command answers USB_RX_OK and every row reads back equal.
    ''' </summary>
    Public Function store_tab(tab As Compiler.tBINTABLE, data As Byte(), verify As Boolean) As Boolean
        If UsbManager.send_to_usb(tab.cmdERASE, Nothing) <> USB_RX_STATE.USB_RX_OK Then Return False
        ' The row count is data.Length \ rowLEN, so bytes short of a whole row are not sent. For
        ' example, 70 bytes with rowLEN 32 send rows 0 and 1, and empty data leaves only the
        ' erase.
        For i As Integer = 0 To data.Length \ tab.rowLEN - 1
            Dim row(tab.rowLEN - 1) As Byte
            Array.Copy(data, i * tab.rowLEN, row, 0, tab.rowLEN)
            If UsbManager.send_to_usb(tab.cmdSAVE, row) <> USB_RX_STATE.USB_RX_OK Then Return False
            ' Short-circuiting means the read is sent only with verify, and the compare runs only
            ' after a good read; convNUM(i) supplies the row index as the payload.
            If verify AndAlso (UsbManager.send_to_usb(tab.cmdREAD, convNUM(i)) <> USB_RX_STATE.USB_RX_OK OrElse Not TSTeq(UsbManager.usb_rx_data, row)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Arrays of different lengths never match, so the received data must be exactly rowLEN bytes
    ''' long. Two empty arrays return True, and elements are compared by late-bound indexing.
    ''' </summary>
    Public Function TSTeq(ar1 As Array, ar2 As Array) As Boolean

        If (ar1.Length = ar2.Length) Then

            For index As Integer = 0 To (ar1.Length - 1)

                If (ar1(index) <> ar2(index)) Then

                    Return False

                End If

            Next

            Return True

        End If

        Return False

    End Function

End Class
