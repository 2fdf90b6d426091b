Imports System.Xml

Public Module zac
    ''' <summary>
    ''' A zone card (ZAC) in a slot of the loop unit or of an expansion unit. bus is "1:unit:slot",
    ''' written as the slot node "BUS1_unit_slot" beside the SAC and MML cards.
    ''' </summary>
    Public Structure tZAC
        Public name As String
        Public bus As String
        Public tipo_zac As String
        Public gpi_0 As Types.gpiconf
        Public gpi_1 As Types.gpiconf

        Public Sub New(ByVal _bus As String, ByVal _tipo As String)
            name = "ZAC " & _bus
            bus = _bus
            tipo_zac = _tipo
            gpi_0.init_gpi(header.PackType.SOUND_PACKET, False)
            gpi_1.init_gpi(header.PackType.SOUND_PACKET, False)
        End Sub

        Public Sub save_xml(ByRef writer As XmlTextWriter)
            writer.WriteStartElement("BUS" & bus.Replace(":", "_"))
            writer.WriteElementString("Type", "ZAC")
            writer.WriteElementString("Name", name)
            writer.WriteElementString("ZacType", tipo_zac)
            writer.WriteStartElement("GPI0")
            gpi_0.reportXML(writer)
            writer.WriteEndElement()
            writer.WriteStartElement("GPI1")
            gpi_1.reportXML(writer)
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Sub

        Public Sub load_xml(ByVal N As XmlNode)
            bus = N.Name.Replace("_", ":").Substring(3)
            name = N("Name").InnerText
            tipo_zac = N("ZacType").InnerText
            gpi_0.loadXML(N("GPI0"))
            gpi_1.loadXML(N("GPI1"))
        End Sub

        ''' <summary>
        ''' Writes the card alone, as plain XML inside BPAUDIOPROJ.
        ''' </summary>
        Public Sub save_xml_file(ByVal filename As String)
            Dim writer As New XmlTextWriter(filename, System.Text.Encoding.ASCII)
            writer.WriteStartDocument(True)
            writer.WriteStartElement("BPAUDIOPROJ")
            save_xml(writer)
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Close()
        End Sub
    End Structure
End Module
