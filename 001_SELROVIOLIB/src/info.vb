Public Module info
    ''' <summary>
    ''' The loop project's name and its password, kept masked as Funzioni.encPWD gives it ("-"
    ''' when the project has none).
    ''' </summary>
    Public Structure tINFO
        Public projname As String
        Public pwd As String
    End Structure
End Module
