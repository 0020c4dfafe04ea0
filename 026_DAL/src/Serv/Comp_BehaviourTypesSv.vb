' Provides a single shared service instance that lists CompBehaviourType records.
Imports DAL.OBJ
Imports SQLLib.SqlObject

Namespace Serv
Public Class Comp_BehaviourTypesSv
        Inherits NMService(Of CompBehaviourType)
        Private Shared _inst As Comp_BehaviourTypesSv
    Private prop As CompBehaviourType.lProp = CompBehaviourType.Prop

    Public Shared ReadOnly Property Inst() As Comp_BehaviourTypesSv
            Get
                If _inst Is Nothing Then
                    _inst = New Comp_BehaviourTypesSv
                End If
                Return _inst
            End Get
        End Property

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Builds the query for the subtype t and sorts it by TypeName, ascending. The list comes back
    ''' typed as Object, so callers must cast it.
    ''' </summary>
    Function GetAllByNameOF(Of t As {New, CompBehaviourType})() As Object
        Dim qu As JoinInfo(Of t) = GetNewJoin(Of t)()
        qu.OrderAscending(prop.TypeName)
        Return GetListFromQuery(qu.GetMe)
    End Function


    ''' <summary>
    ''' Returns every CompBehaviourType row, with no filter or ordering.
    ''' </summary>
    Function SampleFunction() As List(Of CompBehaviourType)
        Dim qu As JoinInfo = GetNewJoin()
        Return GetListFromQuery(qu.GetMe)
    End Function
End Class

End Namespace
