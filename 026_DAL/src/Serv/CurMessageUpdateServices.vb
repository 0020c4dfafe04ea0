' Lazily created single service that reads current-message updates of one update type with their
' related parents. Both queries filter on CMUpdateType first. They differ in how the user is
' joined: one outer-joins it together with the event, machine and sequence parents, and the other
' inner-joins it.
Imports DAL.OBJ
Imports SQLLib.SqlObject.SqlFunctions

Namespace Serv
''' <summary>
''' Singleton class to access data for the CurMessageUpdate class (OBJ.CurMessageUpdate)
''' </summary>
Public Class CurMessageUpdateServices
    Inherits NMService(Of OBJ.CurMessageUpdate)

    Private Shared _inst As CurMessageUpdateServices
    Private prop As OBJ.CurMessageUpdate.lProp

    Public Shared ReadOnly Property Inst As CurMessageUpdateServices
        Get
            If _inst Is Nothing Then _inst = New CurMessageUpdateServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CurMessageUpdate.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

    Public Function SampleFunction() As List(Of OBJ.CurMessageUpdate)
        Dim ug As New OBJ.CurMessageUpdate
        ug.SqlData()
        Return GetListFromQuery(ug.SqlData)

    End Function


    ''' <summary>
    ''' Outer joins keep updates that have no user, event, machine or sequence. The zone is joined
    ''' on both the machine chain and the sequence chain.
    ''' </summary>
    Public Function GetWithUserParents(ByVal utype As NMApp.Messaging.CurrentMessageUpdateType) As List(Of DAL.OBJ.CurMessageUpdate)
        Dim mu As New CurMessageUpdate
        Dim qu = mu.SqlData
        qu.Where(prop.CMUpdateType, utype)
        qu.OuterJoin(prop.UserAvailable_Parent).OuterJoin(UserAvailUpdate.Prop.NMUser_Parent)
        qu.OuterJoin(prop.NotifyEvent_Parent)
        qu.OuterJoin(prop.NMMachine_Parent).OuterJoin(prop.Zone_Parent)
        qu.OuterJoin(prop.ZoneSequence_Parent).OuterJoin(prop.Zone_Parent)
        Return GetListFromQuery(mu.SqlData)
    End Function
    ''' <summary>
    ''' The user join here is inner, unlike in GetWithUserParents, so which rows come back depends
    ''' on a matching user record.
    ''' </summary>
    Public Function GetUserParent(ByVal utype As NMApp.Messaging.CurrentMessageUpdateType) As List(Of DAL.OBJ.CurMessageUpdate)
        Dim mu As New CurMessageUpdate
        Dim qu = mu.SqlData
        qu.Where(prop.CMUpdateType, utype)
        qu.OuterJoin(prop.UserAvailable_Parent).InnerJoin(UserAvailUpdate.Prop.NMUser_Parent)
        Return GetListFromQuery(mu.SqlData)
    End Function

End Class
End Namespace
