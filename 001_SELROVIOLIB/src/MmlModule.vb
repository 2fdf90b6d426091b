' Holds the settings of one MML bus, writes them to and reads them from an XML element whose name
' carries the bus id, and builds an HTML description for display. save_xml and load_xml use the
' same child element names, so a bus written by one is read back by the other.
Imports System.Xml

Public Module MmlModule
    Public Structure MmlBus
        Public name As String
        Public slotZac As String
        Public fakeBus As String
        Public eq_bass As Integer
        Public eq_treb As Integer
        Public eq_mid As Integer
        Public eq_vol As Integer
        Public out_vol As Integer
        Public integrita_ctrl As Boolean
        Public en_mvl As Boolean

        Public Sub save_xml(ByRef writer As XmlTextWriter)

            ' Colons in fakeBus become underscores in the element name, e.g. "1:2" gives BUS1_2.
            writer.WriteStartElement("BUS" & (fakeBus.Replace(":", "_")))

            writer.WriteStartElement("Type")
            writer.WriteString("MML")
            writer.WriteEndElement()

            writer.WriteStartElement("Name")
            writer.WriteString(name)
            writer.WriteEndElement()

            writer.WriteStartElement("ZACMaster")
            writer.WriteString(slotZac)
            writer.WriteEndElement()

            writer.WriteStartElement("VolumeUscita")
            writer.WriteString(out_vol.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("EqVolume")
            writer.WriteString(eq_vol.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("EqBass")
            writer.WriteString(eq_bass.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("EqTreble")
            writer.WriteString(eq_treb.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("EqMid")
            writer.WriteString(eq_mid.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("ControlloIntegrita")
            writer.WriteString(integrita_ctrl.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Mvl")
            writer.WriteString(en_mvl.ToString)
            writer.WriteEndElement()

            writer.WriteEndElement()
        End Sub

        Public Sub load_xml(ByVal N As XmlNode)
            name = N("Name").InnerText
            slotZac = N("ZACMaster").InnerText
            ' Reverses the element naming: underscores turn back into colons and Substring(3)
            ' drops the BUS prefix, so BUS1_2 yields "1:2". An underscore that was in fakeBus
            ' itself also comes back as a colon.
            fakeBus = N.Name.Replace("_", ":").Substring(3)
            ' The text is converted to Integer implicitly, and non-numeric text throws an
            ' InvalidCastException.
            out_vol = N("VolumeUscita").InnerText
            eq_vol = N("EqVolume").InnerText
            eq_bass = N("EqBass").InnerText
            eq_treb = N("EqTreble").InnerText
            eq_mid = N("EqMid").InnerText
            ' Compares with the "True" text that Boolean.ToString writes in save_xml.
            integrita_ctrl = N("ControlloIntegrita").InnerText = "True"
            en_mvl = N("Mvl").InnerText = "True"
        End Sub

        Public Function get_description() As String
            Dim DESC As New System.Text.StringBuilder
            DESC.AppendLine(String.format("{0}: {1}", Funzioni.GetMess(154), name))

            ' The line for message 408 appears only when en_mvl is set; otherwise the 407 line
            ' takes message 193 and integrita_ctrl is not shown.
            If en_mvl Then
                DESC.AppendLine(String.format("{0}: {1}", Funzioni.GetMess(407), Funzioni.GetMess(192)))
                If integrita_ctrl Then
                    DESC.AppendLine(String.format("{0}: {1}", Funzioni.GetMess(408), Funzioni.GetMess(192)))
                Else
                    DESC.AppendLine(String.format("{0}: {1}", Funzioni.GetMess(408), Funzioni.GetMess(193)))
                End If
            Else
                DESC.AppendLine(String.format("{0}: {1}", Funzioni.GetMess(407), Funzioni.GetMess(193)))
            End If

            ' Turns the line breaks added by AppendLine into <BR> for HTML display.
            DESC.Replace(vbNewLine, "<BR>")
            Return DESC.ToString
        End Function

    End Structure
End Module
