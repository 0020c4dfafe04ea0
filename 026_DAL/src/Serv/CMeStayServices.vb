' Single shared service for CMeStay records; it adds no joins or ordering, and SampleFunction
' returns the unfiltered list.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMeStayServices
    Inherits NMService(Of CMeStay)
    Private Shared _inst As CMeStayServices
    Dim prop As CMeStay.lProp
    Public Shared ReadOnly Property Inst() As CMeStayServices
        Get
            If _inst Is Nothing Then
                _inst = New CMeStayServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CMeStay.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of CMeStay)
        Dim obj As New CMeStay
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function
End Class

End Namespace
