''' <summary>
''' Maps a connection's type to the Type of its column enum, and wraps two application enums as
''' key/value list items through CR.KV. GetConnectionEnumType only handles the one listed connection
''' type; for any other type it falls out of the Select and returns Nothing. Each wrapper's Getlist
''' builds one item per enum value.
''' </summary>
Public Class DatabaseConnection
    Public Shared Function GetConnectionEnumType(dbs As DAL.OBJ.DBSourceConnection) As Type
        Select Case dbs.DBConnectionType
            Case NMApp.DBConnectionTypes.Konami
                Return GetType(Konami.DBColumns)
        End Select
    End Function
End Class
Public Class ConTypeEnum
    Inherits CR.KV.KeyValueEnum(Of NMApp.ConnectionType)
    Public Sub New()
    End Sub
    Public Sub New(ev As NMApp.ConnectionType)
        MyBase.New(ev)
    End Sub
    Public Shared Function Getlist() As List(Of ConTypeEnum)
        Return CR.KV.GetEnumListofKVPTC(Of NMApp.ConnectionType, ConTypeEnum)()
    End Function
End Class
Public Class TargetEnum
    Inherits CR.KV.KeyValueEnum(Of NMApp.ConnectionTargets)
    Public Sub New()
    End Sub
    Public Sub New(ev As NMApp.ConnectionTargets)
        MyBase.New(ev)
    End Sub
    Public Shared Function Getlist() As List(Of TargetEnum)
        Return CR.KV.GetEnumListofKVPTC(Of NMApp.ConnectionTargets, TargetEnum)()
    End Function
End Class
