' Loads notify groups, either with their notify events joined or ordered by primary key, through a
' single instance created on first use; the get-all hook adds nothing to the query.
Namespace Serv
Public Class NotifyGroupServices : Inherits NMService(Of OBJ.NotifyGroup)

    Private Shared _inst As NotifyGroupServices
    Private prop As DAL.OBJ.NotifyGroup.lProp
    Public Shared ReadOnly Property Inst As NotifyGroupServices
        Get
            If _inst Is Nothing Then _inst = New NotifyGroupServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.NotifyGroup.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    Public Function GetALLandNotifyEvents() As List(Of OBJ.NotifyGroup)
        Dim ng As New OBJ.NotifyGroup
        ' The notify event list is inner-joined, so each group comes back with its events loaded.
        ng.SqlData.InnerJoin(prop.NotifyEvent_List)
        Return GetListFromQuery(ng.SqlData)
    End Function
    Public Overrides Function SaveObject(obj As OBJ.NotifyGroup) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

    Public Function GetAllByPk() As List(Of OBJ.NotifyGroup)
        Dim ng As New OBJ.NotifyGroup
        ' Ordered by key ascending, with no joins.
        ng.SqlData.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(ng.SqlData)
    End Function

End Class
End Namespace
