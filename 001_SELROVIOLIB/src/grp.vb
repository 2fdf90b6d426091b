Public Module grp
    ''' <summary>
    ''' A user group: a loop destination (fakebus "GL:n") that holds zones of the project's plants,
    ''' each member a zone tree key "plant/ZAC_n" or "plant/ZAC_unit_n".
    ''' </summary>
    Public Structure tGRP
        Public name As String
        Public fakebus As String
        Public members As List(Of String)

        ''' <summary>
        ''' Setting it adds one member.
        ''' </summary>
        Public WriteOnly Property member As String
            Set(ByVal value As String)
                If members Is Nothing Then members = New List(Of String)
                members.Add(value)
            End Set
        End Property

        Public Function get_members() As List(Of String)
            If members Is Nothing Then Return New List(Of String)
            Return members
        End Function

        Public Sub clear_members()
            members = New List(Of String)
        End Sub
    End Structure
End Module
