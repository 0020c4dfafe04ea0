Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton that looks up face-recognition cameras by Identifier.
''' </summary>
Friend Class FRCamerasBuilder
    Inherits ListBuilder(Of FrCamera)
    Private Shared _inst As FRCamerasBuilder
    Const Card_In_Only As Int16 = 6
    Public Property IsBymachine As Boolean

    Friend Shared ReadOnly Property Inst As FRCamerasBuilder
        Get
            If _inst Is Nothing Then
                _inst = New FRCamerasBuilder
            End If
            Return _inst
        End Get
    End Property


    ''' <summary>
    ''' A filter is always produced, so whereobj must not be Nothing.
    ''' </summary>
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        Return " Where Identifier = " & SqlValue(whereobj)
    End Function

    ''' <summary>
    ''' "-7" is emitted as -7, while "cam-1" becomes 'cam-1'. A value that is not an integer is
    ''' quoted and has its apostrophes doubled.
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
