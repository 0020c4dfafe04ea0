' Single shared service for MobileAppResponses records. Unlike the sibling services, it builds its
' query from GetNewJoin rather than from a new record's SqlData.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class MobileAppResponsesSv
    Inherits NMService(Of MobileAppResponses)
    Private Shared _inst As MobileAppResponsesSv
    Dim prop As MobileAppResponses.lProp
    Public Shared ReadOnly Property Inst() As MobileAppResponsesSv
        Get
            If _inst Is Nothing Then
                _inst = New MobileAppResponsesSv
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = MobileAppResponses.Prop
    End Sub

    Public Function SampleFunction() As List(Of MobileAppResponses)
        Dim obj As SqlObject.JoinInfo = GetNewJoin()


        ' No filters or ordering are added, so every row is requested.
        Return GetListFromQuery(obj.GetMe)
    End Function

End Class

End Namespace
