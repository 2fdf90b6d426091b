Imports System.Xml

Public Module Types

    ''' <summary>
    ''' A destination offered in a list: key is the address, description the text shown.
    ''' </summary>
    Public Structure BusItem
        Public key As String
        Public description As String
    End Structure

    Public Structure audioBUS
        Public en As Boolean
        Public vol As Integer
        Public bass As Integer
        Public mid As Integer
        Public treb As Integer
    End Structure

    ''' <summary>
    ''' A wave file to copy into a repository: its id there and its path on disk.
    ''' </summary>
    Public Structure WaveRepoInfo
        Public id As String
        Public path As String
    End Structure

    ''' <summary>
    ''' One GPI input of a loop unit or zone card and the pack it sends.
    ''' </summary>
    Public Structure gpiconf
        Public ENABLE As header.GPIEN
        Public MODE As header.GPIMODE
        Public TRIGGER As header.GPITRIG
        Public DURATION As Integer
        Public AUDIOLEN As Integer
        Public exPack As exec_pack.execPack

        Public Sub init_gpi(ByVal packType As header.PackType, ByVal alarm As Boolean)
            ENABLE = header.GPIEN.DISABLED
            MODE = header.GPIMODE.PTT
            TRIGGER = header.GPITRIG.FALLING_EDGE
            DURATION = 0
            AUDIOLEN = 0
            exPack.init_pack(packType, alarm)
        End Sub

        Public Function description(ByVal n As Integer) As String
            Return String.Format("{0} {1}: {2}{3}{4}", Funzioni.GetMess(153), n, Funzioni.GetMess(192), vbCrLf, exPack.get_description)
        End Function

        Public Sub reportXML(ByRef writer As XmlTextWriter)
            writer.WriteElementString("Enable", CInt(ENABLE).ToString)
            writer.WriteElementString("Mode", CInt(MODE).ToString)
            writer.WriteElementString("Trigger", CInt(TRIGGER).ToString)
            writer.WriteElementString("Duration", DURATION.ToString)
            writer.WriteElementString("AudioLen", AUDIOLEN.ToString)
            writer.WriteStartElement("EXEC_PACK")
            exPack.reportXML(writer)
            writer.WriteEndElement()
        End Sub

        Public Sub loadXML(ByVal node As XmlNode)
            ENABLE = CInt(node("Enable").InnerText)
            MODE = CInt(node("Mode").InnerText)
            TRIGGER = CInt(node("Trigger").InnerText)
            DURATION = CInt(node("Duration").InnerText)
            AUDIOLEN = CInt(node("AudioLen").InnerText)
            exPack.loadXML(node("EXEC_PACK"))
        End Sub
    End Structure

End Module
