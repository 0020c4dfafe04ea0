Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Lazily created singleton for behaviour type rows.
''' </summary>
Friend Class BehaviourTypeBuilder
    Inherits ListBuilder(Of BehaviourTypeL)
    Private Shared _inst As BehaviourTypeBuilder


    Friend Shared ReadOnly Property Inst As BehaviourTypeBuilder
        Get
            If _inst Is Nothing Then
                _inst = New BehaviourTypeBuilder
            End If
            Return _inst
        End Get
    End Property
    ''' <summary>
    ''' A non-null argument filters by CompBehaviourType_ID using its raw ToString text. Nothing
    ''' returns every row.
    ''' </summary>
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        If whereobj IsNot Nothing Then
            Return " Where CompBehaviourType_ID = " & whereobj.ToString
        Else
            Return ""
        End If
    End Function
End Class
End Namespace
