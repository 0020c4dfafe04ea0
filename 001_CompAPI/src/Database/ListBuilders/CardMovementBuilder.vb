Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton that returns card-in movements, newest first, for either one member or one machine.
''' </summary>
Friend Class CardMovementBuilder
    Inherits ListBuilder(Of CardMvtL)
    Private Shared _inst As CardMovementBuilder
    Const Card_In_Only As Int16 = 6
    ''' <summary>
    ''' Shared singleton state. It must be set before GetObjects, and it stays in force for every
    ''' later query until it is changed.
    ''' </summary>
    Public Property IsBymachine As Boolean

    Friend Shared ReadOnly Property Inst As CardMovementBuilder
        Get
            If _inst Is Nothing Then
                _inst = New CardMovementBuilder
            End If
            Return _inst
        End Get
    End Property


    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        Dim Str As String = ""
        If IsBymachine Then
            Str = " Where MachineId_In = " & SqlValue(whereobj)
        Else
            Str = " Where MemberId = " & SqlValue(whereobj)
        End If

        ' Only rows with MovementStatus 6 are returned.
        Str = Str & " and MovementStatus = " & Card_In_Only.ToString
        Str += " order by CardInTime desc "
        Return Str
    End Function

    ''' <summary>
    ''' Integer text is emitted as a bare number, so "00123" becomes 123. Any other text is quoted
    ''' with apostrophes doubled, so O'Neil becomes 'O''Neil'. value must not be Nothing.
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
