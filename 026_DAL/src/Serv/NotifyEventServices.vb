' Singleton data service for NotifyEvent records. Each query method builds a filter on a fresh
' NotifyEvent's SqlData with Where/WhereIn conditions, joins and orderings, then passes it to the
' inherited GetListFromQuery, GetOne or GetDictPK. The single instance is reached through Inst and
' caches the entity's property descriptor in prop, which every query uses to name columns and
' joins. Most queries split events by Dispath_Complete: GetDispatchEvents returns the _ON set and
' GetCancelEvents the _OFF set, and the two are linked by Identifier and ReverseIdentifier. Delete
' calls the message-data service before the base delete, and SaveObject saves an attached image
' before the event itself.
Imports DORMERIX.Utilities
Imports System.Drawing
Imports SQLLib
Imports DAL.OBJ
Imports NMApp.MessageParts
Imports NMApp.service

Namespace Serv
Public Class NotifyEventServices
    Inherits NMService(Of NotifyEvent)
    ''' <summary>
    ''' Backing field for the lazily created single instance.
    ''' </summary>
    Shared _inst As NotifyEventServices
    ''' <summary>
    ''' Property descriptor assigned once in the constructor; every query reads column and join
    ''' references from it.
    ''' </summary>
    Dim prop As NotifyEvent.lProp

    ''' <summary>
    ''' Creates the instance on the first read and returns that same object afterwards; with the
    ''' constructor private, this is the only way to get one.
    ''' </summary>
    Public Shared ReadOnly Property Inst As NotifyEventServices
        Get
            If _inst Is Nothing Then
                _inst = New NotifyEventServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        ' Must be set here because every query method dereferences prop.
        prop = OBJ.NotifyEvent.Prop
    End Sub

    ''' <summary>
    ''' Filters on CardMovementType = MovedCard, loads the matching rows and reports true when at
    ''' least one comes back.
    ''' </summary>
    Public Function HasEventsasCardMomvement() As Boolean
        Dim sq = New DAL.OBJ.NotifyEvent().SqlData
        sq.Where(prop.CardMovementType, NMApp.service.CardEventTypes.MovedCard)
        Return GetListFromQuery(sq.GetMe).Count > 0
    End Function

    ''' <summary>
    ''' Returns the events whose MobileEventType is nfcread.
    ''' </summary>
    Public Function Znfcevents() As List(Of NotifyEvent)
        Dim ne = New DAL.OBJ.NotifyEvent
        ne.SqlData.Where(prop.MobileEventType, MobileEventTypes.nfcread)
        Return GetListFromQuery(ne.SqlData)
    End Function


    ''' <summary>
    ''' Builds event objects in memory without querying or saving: one per value of the
    ''' SeverityNotificationNumber enum, then twenty fixed entries. Every object gets
    ''' ApplicationType 2 and EventType Call, so callers receive unsaved objects with no primary key
    ''' set here.
    ''' </summary>
    Public Function ZGetNewCashTraxEvents() As List(Of NotifyEvent)

        Dim evarr = System.Enum.GetValues(GetType(NMApp.Pollme.CasTraxAlerts.SeverityNotificationNumber))
        Dim ne As NotifyEvent
        Dim rtn = New List(Of NotifyEvent)

        For Each ev In evarr
            ne = New NotifyEvent
            ' The enum value becomes the Identifier; the display name and colour come from the
            ' alert helper, keyed by the same value converted to Integer.
            ne.Identifier = ev
            ne.ApplicationType = 2
            ne.DisplayName = NMApp.Pollme.CasTraxAlerts.GetAlertName(CInt(ev))
            ne.Colour = NMApp.Pollme.CasTraxAlerts.GetAlertcolour(CInt(ev))
            ne.EventType = NMApp.service.EventTypes.Call
            rtn.Add(ne)
        Next
        ' From here each entry is literal: identifier string, display name and ARGB colour. Amber
        ' warnings use (255,128,0) and red levels use (255,0,0).
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MULTI MACHINE CARDED - AMBER WARNING"
        ne.Identifier = "8685"
        ne.Colour = Color.FromArgb(255, 128, 0)
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "ONE OFF LOSS SINGLE MACHINE % CARDED"
        ne.Colour = Color.FromArgb(65, 105, 225)
        ne.Identifier = "8674"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "FUNDS IN ALERT CARDED BLUE"
        ne.Identifier = "8670"
        ne.Colour = Color.FromArgb(0, 0, 255)
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE CARDED - RED"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8677"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "FUNDS IN ALERT UNCARDED BLUE"
        ne.Colour = Color.FromArgb(0, 0, 255)
        ne.Identifier = "8672"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "ONE OFF LOSS SINGLE MACHINE % UNCARDED"
        ne.Colour = Color.FromArgb(0, 192, 192)
        ne.Identifier = "8675"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE UNCARDED - RED"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8682"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE CARDED - RED+"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8678"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE UNCARDED - AMBER WARNING"
        ne.Colour = Color.FromArgb(255, 128, 0)
        ne.Identifier = "8681"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "FUNDS IN ALERT CARDED YELLOW"
        ne.Identifier = "8671"
        ne.Colour = Color.FromArgb(192, 192, 0)
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "FUNDS IN ALERT UNCARDED YELLOW"
        ne.Colour = Color.FromArgb(192, 192, 0)
        ne.Identifier = "8673"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MULTI MACHINE CARDED - RED"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8686"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MULTI MACHINE CARDED - RED+"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8687"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MULTI MACHINE CARDED - RED++"
        ne.Identifier = "8688"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MULTI MACHINE CARDED - RED+++"
        ne.Identifier = "8689"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE CARDED - AMBER WARNING"
        ne.Colour = Color.FromArgb(255, 128, 0)
        ne.Identifier = "8676"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE CARDED - RED++"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8679"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE CARDED - RED+++"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8680"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE UNCARDED - RED+"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8684"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)
        ne = New NotifyEvent
        ne.DisplayName = "TIME @ MACHINE UNCARDED - RED ++"
        ne.Colour = Color.FromArgb(255, 0, 0)
        ne.Identifier = "8683"
        ne.ApplicationType = 2
        ne.EventType = NMApp.service.EventTypes.Call
        rtn.Add(ne)

        Return rtn
    End Function

    ''' <summary>
    ''' Returns events with CallDefOnClose set to True.
    ''' </summary>
    Public Function ZEventswithDefinitions() As List(Of NotifyEvent)
        Dim ne = New DAL.OBJ.NotifyEvent
        ne.SqlData.Where(prop.CallDefOnClose, True)
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Groups the dispatch (_ON) events by ReverseIdentifier. The first event with a given key
    ''' creates and registers a list, and later events with that key are appended to the same list.
    ''' An event with an empty ReverseIdentifier gets a new list that is never added, so it is left
    ''' out of the result.
    ''' </summary>
    Public Function ZGetDispathEventsdictIdent() As Dictionary(Of String, List(Of NotifyEvent))
        Dim rtn = New Dictionary(Of String, List(Of NotifyEvent))
        Dim lst As List(Of NotifyEvent)
        For Each nef As NotifyEvent In GetDispatchEvents()
            If rtn.ContainsKey(nef.ReverseIdentifier) = False Then
                lst = New List(Of NotifyEvent)
                If nef.ReverseIdentifier <> "" Then
                    rtn.Add(nef.ReverseIdentifier, lst)
                End If

            Else
                lst = rtn.Item(nef.ReverseIdentifier)
            End If
            lst.Add(nef)
        Next
        Return rtn
    End Function
    ''' <summary>
    ''' Maps cancel events by primary key; if the query returns a key twice, the first object is
    ''' kept.
    ''' </summary>
    Public Function ZGetcancelEventsdictPK() As Dictionary(Of Integer, NotifyEvent)
        Dim rtn = New Dictionary(Of Integer, NotifyEvent)
        For Each nef As NotifyEvent In GetCancelEvents()
            If rtn.ContainsKey(nef.PrimaryKey) = False Then
                rtn.Add(nef.PrimaryKey, nef)
            End If
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Cancel events are those whose Dispath_Complete is _OFF.
    ''' </summary>
    Public Function GetCancelEvents() As List(Of NotifyEvent)
        Dim ne = New DAL.OBJ.NotifyEvent
        ne.SqlData.Where(prop.Dispath_Complete, ServiceONOFF._OFF)
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Hook the base class applies to its get-all query: sorts by Dispath_Complete, then by
    ''' NotName.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
        End With

    End Sub

    ''' <summary>
    ''' Loads one event by key together with its escalation group and escalations, ordered by
    ''' EscalationLevel. Because these joins are inner, an event with no group or no escalations
    ''' yields no row. The user group is outer-joined, so escalations without one are kept.
    ''' </summary>
    Public Function GetEventEscalations(nepk As Integer) As NotifyEvent
        Dim ne = New OBJ.NotifyEvent
        With ne.SqlData.Where(prop.PrimaryKey, nepk)
            With .InnerJoin(prop.EscalationGroup_Parent).InnerJoin(EscalationGroup.Prop.Escalation_List)
                .OrderAscending(Escalation.Prop.EscalationLevel)
                .OuterJoin(Escalation.Prop.UserGroup_Parent)
            End With
        End With
        Return GetOne(ne.SqlData)
    End Function

    ''' <summary>
    ''' Returns _ON events; the inner join drops any event without a notify group.
    ''' </summary>
    Public Function GetDispatchEvents() As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .Where(prop.Dispath_Complete, ServiceONOFF._ON)
            .InnerJoin(prop.NotifyGroup_Parent)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Returns Call-type _ON events that have an escalation group.
    ''' </summary>
    Public Function GetCallEvents() As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .Where(prop.EventType, EventTypes.Call)
            .Where(prop.Dispath_Complete, ServiceONOFF._ON)
            .InnerJoin(prop.EscalationGroup_Parent)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Loads every event with its image, if it has one, and keys the events by DisplayName; on
    ''' duplicate names the first row returned wins. The loop reuses ne as its loop variable after
    ''' the query is built.
    ''' </summary>
    Public Function GetNotifyEventsandImageDict() As Dictionary(Of String, NotifyEvent)
        Dim rtn = New Dictionary(Of String, NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .OuterJoin(prop.NEImage_Child)
        End With
        For Each ne In GetListFromQuery(ne.SqlData)
            If rtn.ContainsKey(ne.DisplayName) = False Then
                rtn.Add(ne.DisplayName, ne)
            End If
        Next
        Return rtn
    End Function
    ''' <summary>
    ''' Splits the argument on commas and passes the pieces untrimmed to WhereIn on the primary key.
    ''' For example, "3,7" queries keys 3 and 7.
    ''' </summary>
    Public Function GetNotifyEvents(NotifyEvents As String) As List(Of NotifyEvent)
        Dim nearr() As String = NotifyEvents.Split(",")
        If nearr.Count = 0 Then
            Return New List(Of NotifyEvent)
        End If
        Dim ne = New NotifyEvent
        With ne.SqlData
            .WhereIn(prop.PrimaryKey, nearr)
        End With
        Return GetListFromQuery(ne.SQlData)

    End Function

    ''' <summary>
    ''' Fetches the partner event, i.e. the one whose Identifier equals the given event's
    ''' ReverseIdentifier.
    ''' </summary>
    Public Function GetReversNotifyEvent(ne As NotifyEvent) As NotifyEvent
        Dim nex = New NotifyEvent
        nex.SqlData.Where(prop.Identifier, ne.ReverseIdentifier)
        Return GetOne(nex.SqlData)
    End Function

    ''' <summary>
    ''' Loads Call-type events for the edit form with all four related objects; apptype 0 means no
    ''' application filter. The first pass indexes _OFF events by Identifier (first wins) and clears
    ''' their ReverseIdentifier. The second pass links each _ON event to the _OFF event named by its
    ''' ReverseIdentifier. For example, an _ON event with ReverseIdentifier "X" and an _OFF event
    ''' with Identifier "X" gives the _ON event ReverseNotType = that _OFF event, and only that
    ''' property is saved, so this read also writes to the database.
    ''' </summary>
    Public Function GetAllNotifyEventsFillReverseIdForEditForm(Optional apptype As NMApp.Notifications.ApplicationTypes = 0) As List(Of NotifyEvent)
        Dim ne = New DAL.OBJ.NotifyEvent
        With ne.SqlData()
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
            .OuterJoin(prop.EscalationGroup_Parent)
            .OuterJoin(prop.NotifyGroup_Parent)
            .OuterJoin(prop.NEImage_Child)
            .OuterJoin(prop.ReverseNotType)
            If apptype <> 0 Then
                .Where(prop.ApplicationType, apptype)
            End If
            .Where(prop.EventType, EventTypes.Call)
        End With
        Dim lst = GetListFromQuery(ne.SqlData)
        Dim dict = New Dictionary(Of String, NotifyEvent)
        For Each obj As NotifyEvent In lst
            If obj.Dispath_Complete = ServiceONOFF._OFF Then
                If dict.ContainsKey(obj.Identifier) = False Then
                    dict.Add(obj.Identifier, obj)
                    ' Cleared only on the in-memory object that is returned; nothing here saves
                    ' the change.
                    obj.ReverseIdentifier = ""

                End If
            End If
        Next
        For Each obj As NotifyEvent In lst
            ' The ReverseNotType Is Nothing test limits the link and its save to events not
            ' already linked.
            If obj.Dispath_Complete = ServiceONOFF._ON AndAlso obj.ReverseIdentifier IsNot Nothing AndAlso obj.ReverseIdentifier <> "" AndAlso dict.ContainsKey(obj.ReverseIdentifier) AndAlso obj.ReverseNotType Is Nothing Then
                obj.ReverseNotType = dict(obj.ReverseIdentifier)
                SaveObjectOneProperty(obj, prop.ReverseNotType)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Returns events in the given state that have both an escalation group and a notify group.
    ''' </summary>
    Public Function GetNotifyEventsforclient(onoff As NMApp.MessageParts.ServiceONOFF) As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .InnerJoin(prop.EscalationGroup_Parent)
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, onoff)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function
    ''' <summary>
    ''' Returns all events in the given state, with no joins.
    ''' </summary>
    Public Function GetNotifyEvents(onoff As NMApp.MessageParts.ServiceONOFF) As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .Where(prop.Dispath_Complete, onoff)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Returns events in the given state with CheckFirstCall set.
    ''' </summary>
    Public Function GetfirstCardNotifyEvents(onoff As NMApp.MessageParts.ServiceONOFF) As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .Where(prop.Dispath_Complete, onoff)
            .Where(prop.CheckFirstCall, True)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Returns events in both states, ordered like the get-all query; the groups are outer-joined,
    ''' so events lacking them are kept.
    ''' </summary>
    Public Function GetNotificationListForService() As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
            .OuterJoin(prop.EscalationGroup_Parent)
            .OuterJoin(prop.NotifyGroup_Parent)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Same query, keyed by Identifier. Rows are ordered by Dispath_Complete, then NotName, so on a
    ''' duplicate Identifier the first in that order is kept.
    ''' </summary>
    Public Function GetNotificationDictionaryForService() As Dictionary(Of String, NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
            .OuterJoin(prop.EscalationGroup_Parent)
            .OuterJoin(prop.NotifyGroup_Parent)
        End With
        Dim lst = GetListFromQuery(ne.SqlData)
        Dim dict = New Dictionary(Of String, NotifyEvent)
        For Each obj As NotifyEvent In lst
            If dict.ContainsKey(obj.Identifier) = False Then
                dict.Add(obj.Identifier, obj)
            End If
        Next
        Return dict
    End Function

    ''' <summary>
    ''' Differs from GetEventEscalations in two ways. It requires the _ON state, and it uses outer
    ''' joins, so an event without an escalation group is still returned. It returns Nothing when
    ''' the key is absent or the event is _OFF.
    ''' </summary>
    Public Function GetNotifyandEscalationGroupandList(pk As Integer) As NotifyEvent
        Dim nex = New NotifyEvent
        With nex.SqlData
            .Where(prop.PrimaryKey, pk)
            .Where(prop.Dispath_Complete, ServiceONOFF._ON)
            With .OuterJoin(prop.EscalationGroup_Parent).OuterJoin(EscalationGroup.Prop.Escalation_List)
                .OrderAscending(Escalation.Prop.EscalationLevel)
                .OuterJoin(Escalation.Prop.UserGroup_Parent)
            End With
        End With
        Dim lst = GetListFromQuery(nex.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' Returns all _ON events with any escalation group, its escalations ordered by level, and
    ''' their user groups.
    ''' </summary>
    Public Function GetNotifysandEscalationGroups() As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .Where(prop.Dispath_Complete, ServiceONOFF._ON)
            With .OuterJoin(prop.EscalationGroup_Parent).OuterJoin(EscalationGroup.Prop.Escalation_List)
                .OrderAscending(Escalation.Prop.EscalationLevel)
                .OuterJoin(Escalation.Prop.UserGroup_Parent)
            End With
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Blocks deletion of an _OFF event that another event names as its ReverseIdentifier; _ON
    ''' events skip this check and go straight to the base rules.
    ''' </summary>
    Public Overrides Function AllowDelete(obj As NotifyEvent) As DORMERIX.Utilities.AllowDBDelete
        If obj.Dispath_Complete = NMApp.MessageParts.ServiceONOFF._OFF AndAlso HaseventsreversedBy(obj) Then
            Return New AllowDBDelete("Cannot Delete " & NMApp.ObjectNames.GetName(Of NotifyEvent) & " it reverses other " & NMApp.ObjectNames.GetNamePlural(Of NotifyEvent))
        End If
        Return MyBase.AllowDelete(obj)
    End Function
    ''' <summary>
    ''' Reports the event as not deletable when any message data references its primary key;
    ''' otherwise returns a default AllowDBDelete.
    ''' </summary>
    Public Function HasHistory(obj As NotifyEvent) As DORMERIX.Utilities.AllowDBDelete
        Dim nex = New NotifyEvent
        Dim md = MessageDataServices.Inst
        If md.HasMessageData(md.prop.NotifyEvent_ID, obj.PrimaryKey) Then
            Return New AllowDBDelete("Cannot Delete " & NMApp.ObjectNames.GetName(Of NotifyEvent) & " it has saved history data")
        End If
        Return New AllowDBDelete
    End Function
    ''' <summary>
    ''' List form of the check; an empty list returns the default result without querying.
    ''' </summary>
    Public Function HasHistory(lst As List(Of NotifyEvent)) As DORMERIX.Utilities.AllowDBDelete
        If lst.Count > 0 Then
            Dim md = MessageDataServices.Inst
            If md.ListHasMessageData(md.prop.NotifyEvent_ID, lst) Then
                Return New AllowDBDelete(NMApp.ObjectNames.GetName(Of NotifyEvent) & " has saved history data")
            End If
        End If
        Return New AllowDBDelete
    End Function


    ''' <summary>
    ''' True when any event's ReverseIdentifier equals this event's Identifier.
    ''' </summary>
    Private Function HaseventsreversedBy(ne As NotifyEvent) As Boolean
        Dim nex = New NotifyEvent
        nex.SqlData.Where(prop.ReverseIdentifier, ne.Identifier)
        Return GetListFromQuery(nex.SqlData).Count > 0
    End Function

    ''' <summary>
    ''' Returns events that have a notify group.
    ''' </summary>
    Public Function GetNotifyEventsandNotifyGroup() As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        ne.SqlData.InnerJoin(prop.NotifyGroup_Parent)
        Return GetListFromQuery(ne.sqlData)
    End Function

    ''' <summary>
    ''' Removes the event's message data first, then returns the base delete result for the event.
    ''' </summary>
    Public Overrides Function Delete(obj As NotifyEvent) As Boolean
        MessageDataServices.Inst.DeletebyNotEvent(obj)
        Return MyBase.Delete(obj)
    End Function

    ''' <summary>
    ''' Deletes each event in turn, removing its message data through DeleteFromNe and then calling
    ''' MyBase.Delete directly. This bypasses the overridden Delete and its DeletebyNotEvent call.
    ''' The return values are not collected.
    ''' </summary>
    Public Sub DeleteFromList(lst As List(Of NotifyEvent))
        For Each ne In lst
            MessageDataServices.Inst.DeleteFromNe(ne)
            MyBase.Delete(ne)
        Next
    End Sub

    ''' <summary>
    ''' Saves the attached image, if any, before the event; the result returned is that of the event
    ''' save.
    ''' </summary>
    Public Overrides Function SaveObject(obj As NotifyEvent) As Boolean
        If obj.NEImage_Child IsNot Nothing Then
            NEImageServices.Inst.SaveObject(obj.NEImage_Child)
        End If
        Return MyBase.SaveObject(obj)
    End Function


    ''' <summary>
    ''' Finds events whose escalations are filtered by the given user groups, then walks each
    ''' returned event's escalation list. SMS targets set HasSMS and any other target sets
    ''' HasDevices, so both flags can end up true.
    ''' </summary>
    Public Function GetLoginDeviceChoices(nmu As NMUser, uglist As List(Of UserGroup)) As NMApp.Users.LoginGroupData
        Dim rtn = New NMApp.Users.LoginGroupData
        Dim ne = New NotifyEvent
        With ne.SqlData
            With .InnerJoin(prop.EscalationGroup_Parent).InnerJoin(EscalationGroup.Prop.Escalation_List)
                .WhereIn(Escalation.Prop.UserGroup_Parent, uglist)
            End With
        End With
        For Each ne In GetListFromQuery(ne.sqldata)
            For Each escal In ne.EscalationGroup_Parent.Escalation_List
                If escal.NotifyTargetType = NMApp.NotificationTarget.SMS Then
                    rtn.HasSMS = True
                Else
                    rtn.HasDevices = True
                End If
            Next
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Same join with an extra SMS-target filter; returns true when any row matches.
    ''' </summary>
    Public Function UserGroupHasSMSCalls(nmu As NMUser, uglist As List(Of UserGroup)) As Boolean
        Dim ne = New NotifyEvent
        With ne.SqlData
            With .InnerJoin(prop.EscalationGroup_Parent).InnerJoin(EscalationGroup.Prop.Escalation_List)
                .WhereIn(Escalation.Prop.UserGroup_Parent, uglist)
                .Where(Escalation.Prop.NotifyTargetType, NMApp.NotificationTarget.SMS)
            End With
        End With
        If GetListFromQuery(ne.SqlData).Count > 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns _ON events that have a notify group, for the report form.
    ''' </summary>
    Public Function GetNotifyeventsForReportForm() As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF._ON)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function

    ''' <summary>
    ''' Same filter, returned as a dictionary keyed by primary key.
    ''' </summary>
    Public Function GetNotifyeventsForReportBuilding() As Dictionary(Of Integer, NotifyEvent)
        Dim sqlo = New NotifyEvent().SqlData
        With sqlo
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF._ON)
        End With
        Return GetDictPK(sqlo.GetMe)
    End Function
    ''' <summary>
    ''' Generic form for types derived from NotifyEvent; the query starts from GetNewJoin(Of t) so
    ''' rows load as t.
    ''' </summary>
    Public Function GetNotifyeventsForReportBuilding(Of t As {NotifyEvent, New})() As Dictionary(Of Integer, t)
        Dim sx = GetNewJoin(Of t)()
        With sx
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF._ON)
        End With
        Return GetDictPK(Of t)(sx.GetMe)
    End Function
    ''' <summary>
    ''' Same as the report-form query, but limited to the given primary keys through a WhereIn
    ''' placed inside the notify-group join.
    ''' </summary>
    Public Function GetNotifyeventsForReportForm(lst As List(Of Integer)) As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            With .InnerJoin(prop.NotifyGroup_Parent)
                .WhereIn(prop.PrimaryKey, lst)
            End With
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF._ON)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function
    ''' <summary>
    ''' Returns _ON events with a notify group, ordered by primary key.
    ''' </summary>
    Public Function GetNotifyEventsanGroupParent() As List(Of NotifyEvent)
        Dim ne = New NotifyEvent
        With ne.SqlData
            .OrderAscending(prop.PrimaryKey)
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF._ON)
        End With
        Return GetListFromQuery(ne.SqlData)
    End Function
    ''' <summary>
    ''' Collects the primary keys of the given groups and applies them as a WhereIn inside the
    ''' NotifyGroup_Parent join, together with the _ON filter.
    ''' </summary>
    Public Function ZGetfromGroupParentList(lst As List(Of NotifyGroup)) As List(Of NotifyEvent)
        Dim iggy = New List(Of Integer)
        For Each ng In lst
            iggy.Add(ng.PrimaryKey)
        Next
        Dim sqlo = GetNewJoin()
        With sqlo
            With .InnerJoin(prop.NotifyGroup_Parent)
                .WhereIn(prop.PrimaryKey, iggy)
            End With
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF._ON)
        End With
        Return GetListFromQuery(sqlo.GetMe)
    End Function
End Class
End Namespace
