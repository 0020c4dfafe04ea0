''' <summary>
''' Returns an enum type's members as a typed sequence by casting the array from Enum.GetValues.
''' </summary>
Public Class EnumValues

    Public Shared Function GetValues(Of t)() As IEnumerable(Of t)

        Return DirectCast([Enum].GetValues(GetType(t)), IEnumerable(Of t))

    End Function
End Class
