' Serializes one bus record as an XML element and reads it back. The element's name comes from
' fakeBus, and its children hold the type, name, ZAC slot, auto-volume flag and hardware id.
' load_xml expects the exact layout that save_xml writes.
Imports System.Xml

Public Module SacModule
    ''' <summary>
    ''' ZAC collegati direttamente con SLU
    ''' </summary>
    ''' <remarks></remarks>
    Structure SacBusInfo
        Dim HwId As String
        Dim name As String
        Dim slotZac As String
        Dim autovol As Boolean
        Dim fakeBus As String
        Sub save_xml(ByRef writer As XmlTextWriter)
            ' ":" becomes "_" in the element name, and load_xml undoes this. For example, fakeBus
            ' "1:2" is written as "BUS1_2".
            writer.WriteStartElement("BUS" & fakeBus.Replace(":", "_"))

            writer.WriteStartElement("Type")
            writer.WriteString("SAC")
            writer.WriteEndElement()

            writer.WriteStartElement("Name")
            writer.WriteString(name)
            writer.WriteEndElement()

            writer.WriteStartElement("ZACMaster")
            writer.WriteString(slotZac)
            writer.WriteEndElement()

            writer.WriteStartElement("AutoVol")
            writer.WriteString(autovol)
            writer.WriteEndElement()

            writer.WriteStartElement("HwID")
            writer.WriteString(HwId)
            writer.WriteEndElement()

            writer.WriteEndElement()

        End Sub
        Sub load_xml(ByVal N As XmlNode)
            name = N("Name").InnerText
            slotZac = N("ZACMaster").InnerText
            ' "BUS1_2" becomes "BUS1:2", and Substring(3) drops "BUS" to leave "1:2". An
            ' underscore that was already in fakeBus also comes back as ":".
            fakeBus = N.Name.Replace("_", ":").Substring(3)
            'autovol
            autovol = N("AutoVol").InnerText = "True"
            HwId = N("HwID").InnerText
        End Sub
    End Structure

End Module
