' Single shared service for Break records; SampleFunction returns every row ordered by primary
' key.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class BreakServices
    Inherits NMService(Of Break)
    Private Shared _inst As BreakServices
    Dim prop As Break.lProp
    Public Shared ReadOnly Property Inst() As BreakServices
        Get
            If _inst Is Nothing Then
                _inst = New BreakServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = Break.Prop
    End Sub

    ''' <summary>
    ''' Adds no joins or ordering to the query it receives.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)

    End Sub
    Public Function SampleFunction() As List(Of Break)
        Dim obj As New Break
        obj.SqlData.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(obj.SqlData)
    End Function


End Class

End Namespace
