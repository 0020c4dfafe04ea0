' Holds a code string and a message text, plus a reference list that starts with the two system
' assemblies.
Imports System
Imports System.Collections.Generic

Public Class CodeStringRefs
    Friend CodeString As String
    Friend MessageText As String
    Friend lstRef As New List(Of String)()

    Public Sub New(ByVal CodeString As String)
        lstRef.Add("system.dll")
        lstRef.Add("system.data.dll")
        Me.CodeString = CodeString

    End Sub

End Class
