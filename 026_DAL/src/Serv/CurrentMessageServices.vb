' Loads and saves current message records through one shared service instance, building each query
' on a fresh CurrentMessage's SqlData and running it with the inherited GetListFromQuery. The read
' methods differ in which parent records they join and whether they filter by key or by receive
' time. The save overrides send a partial update of a message not yet stored to the full
' SaveObject, so every path that writes a new message passes the IsOkForSaving check.
Imports SQLLib
Namespace Serv
Public Class CurrentMessageServices
    Inherits NMService(Of OBJ.CurrentMessage)
    'implement singleton
    Private Shared _inst As CurrentMessageServices
    Private prop As OBJ.CurrentMessage.lProp = OBJ.CurrentMessage.Prop

    Public Shared ReadOnly Property Inst() As CurrentMessageServices
        Get
            ' Created lazily on first access; the private constructor leaves Inst as the only way
            ' to obtain an instance.
            If _inst Is Nothing Then
                _inst = New CurrentMessageServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Reloads the message that has cm's primary key, outer-joining its zone sequence and machine
    ''' parents and each one's zone; returns the first match, or Nothing when no row has that key.
    ''' Joins are added through sqlcm but the query is read back from cmsender.SqlData, so the code
    ''' relies on both being the same query object.
    ''' </summary>
    Public Function GetMachineandzoneparents(ByVal cm As OBJ.CurrentMessage) As OBJ.CurrentMessage
        Dim cmsender As New OBJ.CurrentMessage

        Dim sqlcm = cmsender.SqlData

        sqlcm.OuterJoin(prop.ZoneSequence_Parent).OuterJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
        sqlcm.OuterJoin(prop.NMMachine_Parent).OuterJoin(OBJ.NMMachine.Prop.Zone_Parent)
        sqlcm.Where(prop.PrimaryKey, cm.PrimaryKey)
        Dim cms = GetListFromQuery(cmsender.SqlData)
        If cms.Count > 0 Then
            Return cms(0)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' NotifyEvent is the only inner join, so queries extended here drop messages with no notify
    ''' event; the other parents are outer-joined and may come back empty.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.MemberGroup_Parent)
            .OuterJoin(prop.UserAvailable_Parent)
            .InnerJoin(prop.NotifyEvent_Parent)
            .OuterJoin(prop.ZoneSequence_Parent)
            .OuterJoin(prop.NMMachine_Parent)
        End With

    End Sub

#Region " Screen lists "

    ''' <summary>
    ''' Sorted by primary key; zones are reached through the scheduled event, zone sequence and
    ''' machine parents, and the available user is joined with its user and service device.
    ''' </summary>
    Public Function GetcurrentMessagesforClientScreen() As List(Of OBJ.CurrentMessage)
        Dim cparent As New OBJ.CurrentMessage

        Dim sqlcp = cparent.SqlData

        sqlcp.OrderAscending(prop.PrimaryKey)
        sqlcp.OuterJoin(prop.ScheduledEvent_Parent).OuterJoin(OBJ.ScheduledEvent.Prop.Zone_Parent)

        sqlcp.OuterJoin(prop.ZoneSequence_Parent).OuterJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
        sqlcp.OuterJoin(prop.NMMachine_Parent).OuterJoin(OBJ.NMMachine.Prop.Zone_Parent)
        With sqlcp.OuterJoin(prop.UserAvailable_Parent)
            .OuterJoin(OBJ.UserAvailable.Prop.NMUser_Parent)
            .OuterJoin(OBJ.UserAvailable.Prop.ServiceDevice_Parent)
        End With

        sqlcp.OuterJoin(prop.NotifyEvent_Parent)
        sqlcp.OuterJoin(prop.MemberGroup_Parent)
        sqlcp.OuterJoin(prop.Escalation_Parent)

        Return GetListFromQuery(cparent.SqlData)
    End Function

    ''' <summary>
    ''' Unlike GetcurrentMessagesforClientScreen, this joins the message's own Zone parent directly
    ''' and chains no zones from the scheduled event, zone sequence or machine.
    ''' </summary>
    Public Function NewcurrentMessagesforClientScreen() As List(Of OBJ.CurrentMessage)
        Dim cparent As New OBJ.CurrentMessage
        Dim sqlcp = cparent.SqlData

        sqlcp.OrderAscending(prop.PrimaryKey)
        sqlcp.OuterJoin(prop.ScheduledEvent_Parent)

        sqlcp.OuterJoin(prop.ZoneSequence_Parent)
        sqlcp.OuterJoin(prop.NMMachine_Parent)
        sqlcp.OuterJoin(prop.Zone_Parent)
        With sqlcp.OuterJoin(prop.UserAvailable_Parent)
            .OuterJoin(OBJ.UserAvailable.Prop.NMUser_Parent)

            .OuterJoin(OBJ.UserAvailable.Prop.ServiceDevice_Parent)
        End With

        sqlcp.OuterJoin(prop.NotifyEvent_Parent)
        sqlcp.OuterJoin(prop.MemberGroup_Parent)
        sqlcp.OuterJoin(prop.Escalation_Parent)

        Return GetListFromQuery(cparent.SqlData)
    End Function

#End Region

#Region " Save Functions "

    ''' <summary>
    ''' Returns False without writing when IsOkForSaving fails; otherwise the base save gives the
    ''' result.
    ''' </summary>
    Public Overrides Function SaveObject(ByVal obj As OBJ.CurrentMessage) As Boolean
        'bug check for invalid current message
        Dim retbool As Boolean
        If obj.IsOkForSaving Then
            retbool = MyBase.SaveObject(obj)
        Else
            retbool = False
        End If
        Return retbool
    End Function

    ''' <summary>
    ''' An object that is not a CurrentMessage gives False. A message not yet stored takes the full
    ''' SaveObject, so IsOkForSaving applies and all properties are written; only stored messages
    ''' get the three-property update, which skips that check.
    ''' </summary>
    Public Overrides Function SaveObjectThreeProperties(obj As ALTEVIA.IPK, sprop1 As String, sprop2 As String, sprop3 As String) As Boolean
        Dim cm = TryCast(obj, OBJ.CurrentMessage)

        If cm Is Nothing Then Return False
        If Not cm.IsNew Then
            Return MyBase.SaveObjectThreeProperties(obj, sprop1, sprop2, sprop3)
        Else
            Return SaveObject(cm)
        End If


    End Function
    ''' <summary>
    ''' Same routing as SaveObjectThreeProperties: new messages take the full checked save, stored
    ''' ones update only the two named properties.
    ''' </summary>
    Public Overrides Function SaveObjectTwoProperties(ByVal obj As OBJ.CurrentMessage, ByVal sprop1 As String, ByVal sprop2 As String) As Boolean
        If obj Is Nothing Then Return False
        If Not obj.IsNew Then
            Return MyBase.SaveObjectTwoProperties(obj, sprop1, sprop2)
        Else
            Return SaveObject(obj)
        End If


    End Function
    Public Overrides Function SaveObjectOneProperty(ByVal obj As OBJ.CurrentMessage, ByVal sprop As String) As Boolean
        If obj Is Nothing Then
            Return False
        End If
        If Not obj.IsNew Then
            Return MyBase.SaveObjectOneProperty(obj, sprop)
        Else
            Return SaveObject(obj)
        End If

    End Function
    ''' <summary>
    ''' Unlike the other partial saves, this checks IsOkForSaving for new and stored messages alike
    ''' and always calls the base method.
    ''' </summary>
    Public Overrides Function SaveObjectExcludingOneProperty(ByVal obj As OBJ.CurrentMessage, ByVal sprop As String) As Boolean
        If obj Is Nothing Then Return False
        If obj.IsOkForSaving Then
            Return MyBase.SaveObjectExcludingOneProperty(obj, sprop)
        Else
            Return False
        End If


    End Function

#End Region

#Region " CurrentMessage until given "

    ''' <summary>
    ''' Messages received at or after lasttime, with no joins; the Debug line writes what GetMe
    ''' returns only in builds that define DEBUG.
    ''' </summary>
    Public Function GetCurrentMessages(ByVal lasttime As Date) As List(Of OBJ.CurrentMessage)
        Dim tmpcm As New OBJ.CurrentMessage
        Dim sqlcm = tmpcm.SqlData
        sqlcm.WhereGreaterorEqual(prop.Time_Received, lasttime)
        Debug.WriteLine("{0}.load: {1}", Me.GetType.Name, sqlcm.GetMe)

        Return GetListFromQuery(tmpcm.SqlData)
    End Function

#End Region

End Class

End Namespace
