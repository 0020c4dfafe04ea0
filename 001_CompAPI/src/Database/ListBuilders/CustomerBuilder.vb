Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton that looks up customer rows by MemberId.
''' </summary>
Friend Class CustomerBuilder
    Inherits ListBuilder(Of CustomerL)
    Private Shared _inst As CustomerBuilder


    Friend Shared ReadOnly Property Inst As CustomerBuilder
        Get
            If _inst Is Nothing Then
                _inst = New CustomerBuilder
            End If
            Return _inst
        End Get
    End Property


    ''' <summary>
    ''' The filter is always applied, so whereobj must not be Nothing, because ToString is called on
    ''' it.
    ''' </summary>
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        Return " Where MemberId = " & SqlValue(whereobj)
    End Function

    ''' <summary>
    ''' NumberStyles.Integer allows a sign and surrounding spaces, so " 42 " becomes 42. Text that
    ''' does not parse, such as "A42", is quoted with its apostrophes doubled.
    ''' </summary>
    Private Shared Function SqlValue(value As Object) As String
        Dim s As String = value.ToString
        Dim num As Long
        If Long.TryParse(s, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, num) Then
            Return num.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(s, "'", "''") & "'"
    End Function
End Class
End Namespace
