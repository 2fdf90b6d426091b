' Models the executive pack a key or GPI sends and moves it to and from XML. init_pack sets
' defaults and, for a sound packet only, attaches a soundPak whose seq holds three empty audio
' items; other pack types carry no payload. write_key_xml builds the pack's child nodes in an
' XmlDocument, reportXML streams those children into an open writer, and loadXML reads the same
' layout back. get_description turns the pack into display lines through Funzioni's message texts.
Imports System.Xml

''' <summary>
''' The executive pack a key or GPI sends: where it goes, with which priority, and the sound it
''' plays (a soundPak of three audio items, equaliser and play mode).
''' </summary>
Public Module exec_pack

    Public Enum PlayMode As Integer
        ''' <summary>
        ''' -1 is the only named play mode; soundPak.playmode is a plain Integer, so any other
        ''' number is stored as given.
        ''' </summary>
        random = -1
    End Enum

    Public Structure audioInfo
        Public type As header.AudioType
        Public info As String

        Public Sub initINFOTYPE()
            type = header.AudioType.NONE
            info = ""
        End Sub
    End Structure

    Public Structure soundPak
        Public vol As Integer
        Public bass As Integer
        Public mid As Integer
        Public treb As Integer
        Public playmode As Integer
        ''' <summary>
        ''' Three items, indexes 0 to 2, as init_pack and loadXML create it.
        ''' </summary>
        Public seq() As audioInfo
    End Structure

    Public Structure execPack
        Public type As header.PackType
        Public name As String
        Public destination As String
        Public priority As Integer
        Public isALARM As Boolean
        ''' <summary>
        ''' A soundPak for sound packets, otherwise Nothing; readers test it with TypeOf before
        ''' casting.
        ''' </summary>
        Public payload As Object

        Public Sub init_pack(ByVal packType As header.PackType, ByVal alarm As Boolean)
            type = packType
            name = ""
            destination = ""
            ' Every new pack starts at priority 5.
            priority = 5
            isALARM = alarm
            payload = Nothing
            If packType = header.PackType.SOUND_PACKET Then
                Dim snd As New soundPak
                snd.seq = New audioInfo(2) {}
                For i As Integer = 0 To 2
                    snd.seq(i).initINFOTYPE()
                Next
                payload = snd
            End If
        End Sub

        Public Function get_description() As String
            Dim desc As New System.Text.StringBuilder
            desc.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(154), name))
            desc.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(120), Funzioni.get_destination_name(destination)))
            desc.AppendLine(String.Format("{0}: {1}", Funzioni.GetMess(209), priority))
            ' Audio items of type NONE are skipped, so an empty sound adds only the name,
            ' destination and priority lines.
            If TypeOf payload Is soundPak Then
                For Each a As audioInfo In CType(payload, soundPak).seq
                    If a.type <> header.AudioType.NONE Then desc.AppendLine(Funzioni.convert_audio_names_type(a.type) & " " & a.info)
                Next
            End If
            Return desc.ToString
        End Function

        ''' <summary>
        ''' Fills the EXEC_PACK element given with the pack's nodes, made in doc, and returns it.
        ''' </summary>
        Public Function write_key_xml(ByVal element As XmlElement, ByVal doc As XmlDocument) As XmlElement
            ' add creates each child in doc, appends it and sets its text in one step; AppendChild
            ' refuses nodes made by another document, hence doc is passed in.
            Dim add = Sub(parent As XmlElement, tag As String, value As String)
                          parent.AppendChild(doc.CreateElement(tag)).InnerText = value
                      End Sub
            add(element, "Type", CInt(type).ToString)
            add(element, "Name", name)
            add(element, "Destination", destination)
            add(element, "Priority", priority.ToString)
            ' Boolean.ToString writes "True" or "False", the text loadXML compares against.
            add(element, "Alarm", isALARM.ToString)
            If TypeOf payload Is soundPak Then
                Dim snd As soundPak = payload
                Dim pld As XmlElement = element.AppendChild(doc.CreateElement("SoundPack"))
                add(pld, "Volume", snd.vol.ToString)
                add(pld, "Bass", snd.bass.ToString)
                add(pld, "Mid", snd.mid.ToString)
                add(pld, "Treble", snd.treb.ToString)
                add(pld, "PlayMode", snd.playmode.ToString)
                For i As Integer = 0 To snd.seq.Length - 1
                    ' The items are written as Audio0, Audio1, Audio2, the names loadXML reads.
                    Dim au As XmlElement = pld.AppendChild(doc.CreateElement("Audio" & i))
                    add(au, "Type", CInt(snd.seq(i).type).ToString)
                    add(au, "Info", snd.seq(i).info)
                Next
            End If
            Return element
        End Function

        Public Sub reportXML(ByRef writer As XmlTextWriter)
            Dim doc As New XmlDocument
            ' WriteContentTo writes only the children of the temporary EXEC_PACK element, so the
            ' caller opens and closes its own EXEC_PACK element around them, as gpiconf.reportXML
            ' does.
            write_key_xml(doc.CreateElement("EXEC_PACK"), doc).WriteContentTo(writer)
        End Sub

        Public Sub loadXML(ByVal node As XmlNode)
            type = CInt(node("Type").InnerText)
            name = node("Name").InnerText
            destination = node("Destination").InnerText
            priority = CInt(node("Priority").InnerText)
            isALARM = node("Alarm").InnerText = "True"
            ' Reset before reading, so a pack without SoundPack ends with no payload whatever it
            ' held before.
            payload = Nothing
            Dim pld As XmlNode = node("SoundPack")
            If pld IsNot Nothing Then
                Dim snd As New soundPak
                snd.vol = CInt(pld("Volume").InnerText)
                snd.bass = CInt(pld("Bass").InnerText)
                snd.mid = CInt(pld("Mid").InnerText)
                snd.treb = CInt(pld("Treble").InnerText)
                snd.playmode = CInt(pld("PlayMode").InnerText)
                snd.seq = New audioInfo(2) {}
                ' Reads exactly Audio0 to Audio2.
                For i As Integer = 0 To 2
                    snd.seq(i).type = CInt(pld("Audio" & i)("Type").InnerText)
                    snd.seq(i).info = pld("Audio" & i)("Info").InnerText
                Next
                payload = snd
            End If
        End Sub
    End Structure

End Module
