Namespace Serv
Public Class CustomerFirstCardSv
    Inherits NMService(Of OBJ.CustomerFirstCard)

    Private Shared _inst As CustomerFirstCardSv
    Private prop As OBJ.CustomerFirstCard.XProp = OBJ.CustomerFirstCard.Prop

    Public Shared ReadOnly Property Inst As CustomerFirstCardSv
        Get
            If _inst Is Nothing Then _inst = New CustomerFirstCardSv
            Return _inst
        End Get
    End Property

    Private Sub New()
    End Sub

    ''' <summary>
    ''' An empty override, so nothing extra is added to the query passed in here.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

    ''' <summary>
    ''' Filters on MemberId and returns the first row of the result, or Nothing when no row comes
    ''' back. With several matches, whichever is listed first is returned.
    ''' </summary>
    Public Function FindCustomer(memberid As Integer) As OBJ.CustomerFirstCard
        Dim obj As New OBJ.CustomerFirstCard()
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        sqldata.Where(prop.MemberId, memberid)
        Dim clist As List(Of OBJ.CustomerFirstCard) = GetListFromQuery(obj.SqlData)
        If clist.Count > 0 Then Return clist.Item(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' Passes the object straight through to the base save.
    ''' </summary>
    Public Overrides Function SaveObject(obj As OBJ.CustomerFirstCard) As Boolean
        Return MyBase.SaveObject(obj)
    End Function


End Class
End Namespace
