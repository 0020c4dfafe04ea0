Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton for site data rows.
''' </summary>
Friend Class SiteDataBuilder
    Inherits ListBuilder(Of SiteData)
    Private Shared _inst As SiteDataBuilder

    Friend Shared ReadOnly Property Inst As SiteDataBuilder
        Get
            If _inst Is Nothing Then
                _inst = New SiteDataBuilder
            End If
            Return _inst
        End Get
    End Property
    ''' <summary>
    ''' Returns no clause, so GetObjects always reads every row of the table.
    ''' </summary>
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String


        Return ""
    End Function
End Class
End Namespace
