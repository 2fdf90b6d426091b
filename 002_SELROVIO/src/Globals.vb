' Holds the shared objects instance that starts opened projects.
Imports System.Windows.Forms

Public Module Globals

    Public ObjManager As New objects()

End Module
