Public Class EnumValues

    Public Shared Function GetValues(Of t)() As IEnumerable(Of t)

        Return DirectCast(DirectCast([Enum].GetValues(GetType(t)), Object), IEnumerable(Of t))

    End Function
End Class
