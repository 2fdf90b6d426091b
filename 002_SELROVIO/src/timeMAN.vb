' Pushes the PC clock to a device over USB. Opening the form sends the current time at once, and
' AlertData asks the user before sending it again.
Imports SELROVIO_LIB.Funzioni

Public Class timeMAN
    Private locDATA As DateTime
    Public Sub New()

        ' Chiamata richiesta dalla Progettazione Windows Form.
        InitializeComponent()

        ' Inizializzare le variabili fornite nelle chiamate
        pollTIME()

        ' dimostrazione dell'ora
        Label1.Text = locDATA.ToString


        setTIME()

    End Sub

    Public Sub pollTIME()
    End Sub
    Public Sub tellOK()
        MsgBox(GetMess(127), MsgBoxStyle.Information)
    End Sub
    Public Sub AlertData()
        If MsgBox(GetMess(128), MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            setTIME()
        End If
    End Sub


    Public Sub setTIME()
        ' Eight bytes: second, minute, hour, weekday (Sunday = 0), day and month, then the year
        ' from convNUM at offsets 6 and 7.
        Dim buffSET(7) As Byte
        Dim adesso As DateTime = Now

        buffSET(0) = adesso.Second
        buffSET(1) = adesso.Minute
        buffSET(2) = adesso.Hour
        buffSET(3) = adesso.DayOfWeek
        buffSET(4) = adesso.Day
        buffSET(5) = adesso.Month
        Array.Copy(convNUM(adesso.Year), 0, buffSET, 6, 2)

        UsbManager.send_to_usb(USB_COMMAND_ID.USB_SET_TIME, buffSET)

    End Sub

End Class
