Namespace Database.DeserialObjects
''' <summary>
''' Holds a member identifier and a display name, both as strings.
''' </summary>
Public Class MemberData
    Public Property memberId As String
    Public Property memberName As String
End Class
End Namespace
