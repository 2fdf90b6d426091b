' Tests programming a compiled plant over USB through COMPROGRAM_MAN. Program selects the plant,
' then either connects Funzioni.UsbManager or replaces it with a new USB_IO that was never
' connected. It captures the console while the manager runs under CompilerTests.Answering, and
' returns the console lines together with the texts the run showed. The first test reads each
' table back from the device row by row and compares it with the compiled bin file. The second
' checks that each failure case erases and writes nothing.
Imports System.IO
Imports USB_LIB.USB_CTL

''' <summary>
''' Online > Program plants: OK on a plant runs COMPROGRAM_MAN(False), which compiles and programs
''' the stand-in device.
''' </summary>
Public Class ProgramTests

    ''' <summary>The stand-in's console lines while programming plant.</summary>
    Private Shared Function Program(plant As String, ByRef texts As List(Of String), Optional answers As Boolean = True) As String()
        Funzioni.ProjMan.set_impianto_da_programmare(plant)
        ' A device never connected answers no request.
        If answers Then Funzioni.UsbManager.connect() Else Funzioni.UsbManager = New USB_IO
        Dim out As New StringWriter, console0 = Console.Out
        ' The console is redirected to collect the device's command lines, then restored to its
        ' earlier writer.
        Console.SetOut(out)
        texts = CompilerTests.Answering(Function() New COMPROGRAM_MAN(False))
        Console.SetOut(console0)
        ' Splitting on both CR and LF while removing empty entries keeps CRLF line ends from
        ' adding blank lines.
        Return out.ToString.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub CompiledPlantSendsTheSevenTablesInOrderWithTheFilesBytes()
        Dim folder = CompilerTests.LoopProject(True)
        Dim texts As List(Of String) = Nothing
        Dim lines = Program("PlantB", texts)
        Assert.Equal(Funzioni.GetMess(296), texts.Last)
        Dim names = {"SRC", "PE", "SLOTS", "SLU", "KBD", "ADDR", "DAB"}
        ' The seven erase commands must appear in this exact order, each with argument 0.
        Assert.Equal(names.Select(Function(n) "USB USB_" & n & "_ERASE 0"), lines.Where(Function(l) l.Contains("ERASE")))
        For Each n In names
            Dim info = [Enum].Parse(GetType(USB_IO.USB_COMMAND_ID), "USB_" & n & "_INFO")
            Dim device As New List(Of Byte)
            Dim row As Short = 0
            ' Each table is read by sending its INFO command with the row number as two bytes,
            ' until an answer is not USB_RX_OK. The bytes from the rows are joined and must equal
            ' the compiled file.
            While Funzioni.UsbManager.send_to_usb(info, BitConverter.GetBytes(row)) = USB_RX_STATE.USB_RX_OK
                device.AddRange(Funzioni.UsbManager.usb_rx_data)
                row += 1
            End While
            Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "PlantB", "bin", "tab" & n & ".bin")), device.ToArray)
        Next
    End Sub

    <Fact>
    Public Sub MissingTableFailedCompileOrNoAnswerSendsNothingAndSaysSo()
        Dim folder = CompilerTests.LoopProject(True)
        File.Delete(Path.Combine(folder, "PlantB", "bin", "tabKBD.bin"))
        Dim texts As List(Of String) = Nothing
        Assert.DoesNotContain(Program("PlantB", texts), Function(l) l.Contains("ERASE") OrElse l.Contains("WRITE"))
        ' With the KBD table file gone, nothing is sent and the last text contains message 235.
        Assert.Contains(Funzioni.GetMess(235), texts.Last)

        ' This is the failed-compile case named in the test, and it ends with message 287.
        CompilerTests.LoopProject(False)
        Assert.DoesNotContain(Program("PlantB", texts), Function(l) l.Contains("ERASE") OrElse l.Contains("WRITE"))
        Assert.Equal(Funzioni.GetMess(287), texts.Last)

        CompilerTests.LoopProject(True)
        ' Here Program gets False, so the device was never connected, and the run ends with
        ' message 42.
        Assert.DoesNotContain(Program("PlantB", texts, False), Function(l) l.Contains("ERASE") OrElse l.Contains("WRITE"))
        Assert.Equal(Funzioni.GetMess(42), texts.Last)
    End Sub
End Class
