' Manages the DAB selector table, a list of tDABENTRY in which an entry's position equals its id.
' An entry counts as free while its destination is "empty". Each entry is written as an "ID<n>"
' element whose text is "DEST" followed by the destination, and tDABENTRY.load_xml parses that
' form back.
Imports System.Xml

Public Module SelectorModule

    Structure DabSelector
        Private DAB As List(Of tDABENTRY)
        Sub Initialize()
            DAB = New List(Of tDABENTRY)
            ' The bound is inclusive, so the list holds MAXIMUM_DAB_ENTRIES + 1 entries with ids 0
            ' to MAXIMUM_DAB_ENTRIES.
            For i As Integer = 0 To header.MAXIMUM_DAB_ENTRIES
                Dim dummy As New tDABENTRY
                dummy.Initialize(i)
                DAB.Add(dummy)
            Next
        End Sub

        Function get_valid_id() As List(Of Integer)
            Dim lista As New List(Of Integer)
            For Each x In DAB
                If Not x.isUsed Then
                    lista.Add(x.get_id)
                End If
            Next
            Return lista
        End Function

        Function get_all() As List(Of tDABENTRY)
            Return DAB
        End Function

        Sub set_all(ByVal a As List(Of tDABENTRY))
            DAB = a
        End Sub

        Function get_entry(ByVal id As Integer) As tDABENTRY
            Return DAB(id)
        End Function

        ''' <summary>
        ''' Replaces the entry at the position equal to its id, which keeps position and id in step.
        ''' An id outside the list throws.
        ''' </summary>
        Sub set_entry(ByVal entry As tDABENTRY)
            DAB.RemoveAt(entry.get_id)
            DAB.Insert(entry.get_id, entry)
        End Sub

        Sub save_xml(ByRef writer As XmlTextWriter)
            For Each x As tDABENTRY In DAB
                x.save_xml(writer)
            Next
        End Sub


    End Structure
    Structure tDABENTRY
        Private selId As Integer
        Private destination As String
        Private used As Boolean

        Sub Initialize(ByVal _selid As Integer)
            selId = _selid
            destination = "empty"
            used = False
        End Sub
        Sub clear_dest()
            destination = "empty"
            used = False
        End Sub
        ''' <summary>
        ''' Marks the entry used even while its destination is still "empty".
        ''' </summary>
        Sub set_id(ByVal id As Integer)
            selId = id
            used = True
        End Sub
        Sub set_dest(ByVal dest As String)
            destination = dest
            ' Only the exact text "empty" marks the entry free.
            used = Not destination.Equals("empty")
        End Sub
        Function get_dest() As String
            Return destination
        End Function
        Function get_addr() As String
            ' Takes the text before the first "-" and removes its spaces. For example, "12 - Hall"
            ' gives "12".
            Return destination.Split("-"c)(0).Replace(" ", "")
        End Function
        Function isUsed() As Boolean
            Return used
        End Function
        Function get_id() As Integer
            Return selId
        End Function
        Sub save_xml(ByRef writer As XmlTextWriter)
            writer.WriteStartElement("ID" & selId.ToString)
            writer.WriteString("DEST" & destination)
            writer.WriteEndElement()
        End Sub
        Sub load_xml(ByVal myEntry As XmlNode)
            ' "ID5" gives id 5, and the four-character "DEST" prefix is cut off. set_dest then
            ' recomputes the used flag from the destination.
            Initialize(CInt(myEntry.Name.Substring(2)))
            set_dest(myEntry.InnerText.Substring(4))
        End Sub

    End Structure

End Module
