Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton that reads a member's incidents from the last three months.
''' </summary>
Friend Class CompIncidentBuilder
    Inherits ListBuilder(Of CompIncident)
    Private Shared _inst As CompIncidentBuilder

    Friend Shared ReadOnly Property Inst As CompIncidentBuilder
        Get
            If _inst Is Nothing Then
                _inst = New CompIncidentBuilder
            End If
            Return _inst
        End Get
    End Property

    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        ' Nothing gives no filter, so every incident is returned. Otherwise the member id is
        ' quoted with its apostrophes doubled.
        If whereobj IsNot Nothing Then
            Dim str As String = " Where MemberId = '" & Replace(whereobj.ToString, "'", "''") & "'"
            str = str & " and IncidentTime >= '" & SQLDate(Now.AddMonths(-3)) & "'"
            Return str
        Else
            Return ""
        End If
    End Function
End Class
End Namespace
