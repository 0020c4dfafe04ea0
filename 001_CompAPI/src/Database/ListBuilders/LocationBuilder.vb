Imports System.Data.SqlClient
Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton for location rows, looked up by NFC tag or listed by type.
''' </summary>
Friend Class LocationBuilder
    Inherits ListBuilder(Of LocationL)
    Private Shared _inst As LocationBuilder

    Friend Shared ReadOnly Property Inst As LocationBuilder
        Get
            If _inst Is Nothing Then
                _inst = New LocationBuilder
            End If
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' With a tag, one location is matched by NFCTagId. Without one, locations of type 2 or higher
    ''' are returned, plus those with no type. mx concatenates as "1".
    ''' </summary>
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        If whereobj IsNot Nothing Then
            Return " Where NFCTagId = " & SqlValue(whereobj)

        Else
            Dim str = ""
            Dim mx As Int16 = 1
            str = " Where LocationType > " & mx & " or LocationType  is null"
            Return str
        End If

    End Function

    ''' <summary>
    ''' Integer tags are emitted bare, so "+15" becomes 15. Other tags are quoted with their
    ''' apostrophes doubled.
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
