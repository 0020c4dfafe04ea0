' Lazily created single service for CustomerFirstCard records. It looks a customer up by member id
' and saves records through the inherited logic.
Namespace Serv
Public Class CustomerFirstCardServices
    Inherits NMService(Of OBJ.CustomerFirstCard)

    Private Shared _inst As CustomerFirstCardServices
    Private prop As OBJ.CustomerFirstCard.lProp

    Public Shared ReadOnly Property Inst As CustomerFirstCardServices
        Get
            If _inst Is Nothing Then _inst = New CustomerFirstCardServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CustomerFirstCard.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

    ''' <summary>
    ''' The query has no ordering, so if several rows share a member id, which one comes first is
    ''' not fixed. No match returns Nothing.
    ''' </summary>
    Public Function FindCustomer(ByVal memberid As Integer) As OBJ.CustomerFirstCard
        Dim cstg As New OBJ.CustomerFirstCard
        cstg.SqlData.Where(prop.MemberId, memberid)
        Dim lst = GetListFromQuery(cstg.SqlData)
        If lst.Count > 0 Then Return lst(0) Else Return Nothing
    End Function

    ''' <summary>
    ''' Only defers to the base save.
    ''' </summary>
    Public Overrides Function SaveObject(obj As OBJ.CustomerFirstCard) As Boolean
        Return MyBase.SaveObject(obj)
    End Function
End Class
End Namespace
