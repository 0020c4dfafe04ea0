' Data access for notify events, reached through one lazily created shared instance. Each query
' method starts a JoinInfo from a new NotifyEvent's SqlData or from GetNewJoin, adds joins,
' filters and ordering named through the prop descriptors, and hands it to base helpers such as
' GetListFromQuery, GetOne, GetDict, GetDictPK or PerformActionQuery. Dispath_Complete splits
' events into dispatch and cancel kinds. A dispatch event names its cancel counterpart by setting
' ReverseIdentifier to that event's Identifier, which drives the linking in the edit-form query
' and the delete guard. The delete and save overrides handle dependent message-data and image rows
' around the base calls.
Imports DORMERIX
Imports DORMERIX.Utilities
Imports DAL.OBJ
Imports NMApp.service
Imports NMApp.Notifications
Imports NMApp

Namespace Serv
Public Class NotifyEventSv
    Inherits NMService(Of DAL.OBJ.NotifyEvent)
    ''' <summary>
    ''' Backing field for Inst; stays Nothing until the first read of Inst.
    ''' </summary>
    Shared _inst As NotifyEventSv
    ''' <summary>
    ''' Cached property descriptors for NotifyEvent, used to name the columns and relations in every
    ''' query built here.
    ''' </summary>
    Private prop As OBJ.NotifyEvent.XProp = OBJ.NotifyEvent.Prop
    ''' <summary>
    ''' Creates the service on first access and returns that same instance afterwards; the private
    ''' constructor means this is the only way to get one.
    ''' </summary>
    Public Shared ReadOnly Property Inst As NotifyEventSv
        Get
            If IsNothing(_inst) Then
                _inst = New NotifyEventSv
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Returns only events that have both a notify group and an escalation group, because both
    ''' joins are inner joins. The dictionary key is whatever GetDict chooses.
    ''' </summary>
    Public Function GetallwithNGParent() As Generic.Dictionary(Of Object, NotifyEvent)
        Dim sqlj As SqlLib.SqlObject.JoinInfo = GetNewJoin()
        sqlj.InnerJoin(prop.NotifyGroup_Parent)
        sqlj.InnerJoin(prop.EscalationGroup_Parent)
        Return MyBase.GetDict(sqlj.GetMe)
    End Function
    ''' <summary>
    ''' Issues a single UPDATE that sets PlayerAlertType to 1 on rows with MobileEventType 64 whose
    ''' PlayerAlertType is still null. Rows that already have a value are left alone, so running it
    ''' again changes nothing new.
    ''' </summary>
    Public Sub InitPlayerAlertTypes()
        Dim sqlj As SqlLib.SqlObject.JoinInfo = GetNewJoin()
        sqlj.AddUpdate(prop.PlayerAlertType, 1)
        sqlj.Where(prop.MobileEventType, 64)
        ' The null test is added as a raw text fragment because the column/value form of Where
        ' used on the line above compares against a value.
        sqlj.Where(prop.PlayerAlertType.ToString & " is null ")
        MyBase.PerformActionQuery(sqlj.GetMe, SqlLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub

    ''' <summary>
    ''' True when at least one stored event has CardMovementType set to Real. The whole matching
    ''' list is loaded just to count it.
    ''' </summary>
    Public Function HasEventsasCardMomvement() As Boolean
        Dim ne As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ne.SqlData
        sj.Where(prop.CardMovementType, NMApp.service.CardEventTypes.Real)
        Return MyBase.GetListFromQuery(sj.GetMe).Count > 0
    End Function
    ''' <summary>
    ''' Meant to list events whose MobileEventType is 64, the same value InitPlayerAlertTypes
    ''' filters on.
    ''' </summary>
    Public Function Znfcevents() As List(Of OBJ.NotifyEvent)
        Dim ne As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ne.SqlData
        sj.Where(prop.MobileEventType, 64)
        Return MyBase.GetListFromQuery(ne.SqlData())
    End Function
    ''' <summary>
    ''' Builds CashTrax alert events in memory only; nothing is read from or written to the
    ''' database. It adds one event per value of the SeverityNotificationNumber enum, named and
    ''' coloured by CasTraxAlerts, and then twenty fixed events with hard-coded names, identifiers
    ''' and colours. Every event is typed Alert under the CashTrax application.
    ''' </summary>
    Public Function ZGetNewCashTraxEvents() As List(Of OBJ.NotifyEvent)
        Dim sevs = System.Enum.GetValues(GetType(NMApp.Pollme.CasTraxAlerts.SeverityNotificationNumber))
        Dim linlt As New List(Of OBJ.NotifyEvent)
        Dim nve As OBJ.NotifyEvent

        For Each i In sevs
            nve = New OBJ.NotifyEvent
            ' The enum value itself becomes the identifier, so these identifiers follow the enum's
            ' numbering.
            nve.Identifier = i
            nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
            nve.DisplayName = NMApp.Pollme.CasTraxAlerts.GetAlertName(i)
            nve.Colour = NMApp.Pollme.CasTraxAlerts.GetAlertcolour(i)
            nve.EventType = NMApp.service.EventTypes.Alert
            linlt.Add(nve)
        Next
        ' The fixed entries below follow one pattern: a fresh NotifyEvent, then display name,
        ' identifier, colour, application type and event type. Colours repeat by tier, for example
        ' red is 255,0,0 and amber is 255,128,0.
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MULTI MACHINE CARDED-AMBER WARNING"
        nve.Identifier = "8685"
        nve.Colour = System.Drawing.Color.FromArgb(255, 128, 0)
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)

        nve = New OBJ.NotifyEvent
        nve.DisplayName = "ONE OFF LOSS SINGLE MACHINE % CARDED"
        nve.Colour = System.Drawing.Color.FromArgb(65, 105, 225)
        nve.Identifier = "8674"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "FUNDS IN ALERT CARDED BLUE"
        nve.Identifier = "8670"
        nve.Colour = System.Drawing.Color.FromArgb(0, 0, 255)
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE CARDED-RED"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8677"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "FUNDS IN ALERT UNCARDED BLUE"
        nve.Colour = System.Drawing.Color.FromArgb(0, 0, 255)
        nve.Identifier = "8672"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "ONE OFF LOSS SINGLE MACHINE % UNCARDED"
        nve.Colour = System.Drawing.Color.FromArgb(0, 192, 192)
        nve.Identifier = "8675"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE UNCARDED-RED"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8682"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE CARDED-RED+"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8678"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE UNCARDED-AMBER WARNING"
        nve.Colour = System.Drawing.Color.FromArgb(255, 128, 0)
        nve.Identifier = "8681"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "FUNDS IN ALERT CARDED YELLOW"
        nve.Identifier = "8671"
        nve.Colour = System.Drawing.Color.FromArgb(192, 192, 0)
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "FUNDS IN ALERT UNCARDED YELLOW"
        nve.Colour = System.Drawing.Color.FromArgb(192, 192, 0)
        nve.Identifier = "8673"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MULTI MACHINE CARDED-RED"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8686"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MULTI MACHINE CARDED-RED+"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8687"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MULTI MACHINE CARDED-RED++"
        nve.Identifier = "8688"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MULTI MACHINE CARDED-RED+++"
        nve.Identifier = "8689"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE CARDED-AMBER WARNING"
        nve.Colour = System.Drawing.Color.FromArgb(255, 128, 0)
        nve.Identifier = "8676"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE CARDED-RED++"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8679"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE CARDED-RED+++"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8680"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE UNCARDED-RED+"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8684"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)
        nve = New OBJ.NotifyEvent
        nve.DisplayName = "TIME @ MACHINE UNCARDED-RED ++"
        nve.Colour = System.Drawing.Color.FromArgb(255, 0, 0)
        nve.Identifier = "8683"
        nve.ApplicationType = Notifications.ApplicationTypes.CashTrax
        nve.EventType = NMApp.service.EventTypes.Alert
        linlt.Add(nve)


        Return linlt
    End Function
    ''' <summary>
    ''' Meant to list events flagged CallDefOnClose.
    ''' </summary>
    Public Function ZEventswithDefinitions() As List(Of OBJ.NotifyEvent)
        Dim ne As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ne.SqlData
        sj.Where(prop.CallDefOnClose, True)
        Return MyBase.GetListFromQuery(ne.SqlData())

    End Function
    ''' <summary>
    ''' Groups dispatch events by their ReverseIdentifier, so each key maps to every dispatch event
    ''' that names that cancel identifier.
    ''' </summary>
    Public Function ZGetDispathEventsdictIdent() As Dictionary(Of String, List(Of NotifyEvent))
        Dim dct As New Dictionary(Of String, List(Of NotifyEvent))
        Dim ns As List(Of NotifyEvent) = Me.GetDispatchEvents
        Dim lst As List(Of NotifyEvent)
        For Each nev In ns
            If dct.ContainsKey(nev.ReverseIdentifier) = False Then
                lst = New List(Of NotifyEvent)
                ' For an empty ReverseIdentifier the new list is never stored, so the event is
                ' added to a list that is then dropped and does not appear in the result. A second
                ' event with an empty value takes the first branch again for the same reason.
                If nev.ReverseIdentifier <> "" Then
                    dct.Add(nev.ReverseIdentifier, lst)
                End If
            Else
                lst = dct(nev.ReverseIdentifier)
            End If
            lst.Add(nev)
        Next
        Return dct
    End Function
    ''' <summary>
    ''' Indexes cancel events by primary key converted with CInt. If a key repeats, the first event
    ''' read is kept.
    ''' </summary>
    Public Function ZGetcancelEventsdictPK() As Dictionary(Of Integer, NotifyEvent)
        Dim dct As New Dictionary(Of Integer, NotifyEvent)
        Dim ns As List(Of NotifyEvent) = Me.GetCancelEvents

        For Each nev In ns
            If dct.ContainsKey(CInt(nev.PrimaryKey)) = False Then
                dct.Add(CInt(nev.PrimaryKey), nev)
            End If
        Next
        Return dct
    End Function
    ''' <summary>
    ''' Cancel events are those whose Dispath_Complete is DispatchCancel.
    ''' </summary>
    Public Function GetCancelEvents() As List(Of NotifyEvent)
        Dim ne As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ne.SqlData
        sj.Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.DispatchCancel)
        Return MyBase.GetListFromQuery(ne.SqlData())
    End Function
    ''' <summary>
    ''' Override of the base service's get-all hook. It sorts by Dispath_Complete and then by
    ''' NotName on the query it is given.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlLib.SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
        End With
    End Sub
    ''' <summary>
    ''' Loads one event by primary key together with its escalation chain. The escalations are
    ''' sorted by EscalationLevel, and user groups are outer-joined so escalations without one are
    ''' kept. Because the first two joins are inner joins, an event with no escalation group or no
    ''' escalations matches no row.
    ''' </summary>
    Public Function GetEventEscalations(ByVal nepk As Integer) As NotifyEvent
        Dim ne As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ne.SqlData
        sj.Where(prop.PrimaryKey, nepk)
        With sj
            With .InnerJoin(prop.EscalationGroup_Parent)
                With .InnerJoin(OBJ.EscalationGroup.Prop.Escalation_List)
                    .OrderAscending(OBJ.Escalation.Prop.EscalationLevel)
                    .OuterJoin(OBJ.Escalation.Prop.UserGroup_Parent)
                End With
            End With
        End With
        Return MyBase.GetOne(ne.SqlData)
    End Function
    ''' <summary>
    ''' Dispatch events that have a notify group. Compare GetCallEvents, which requires an
    ''' escalation group instead.
    ''' </summary>
    Public Function GetDispatchEvents() As List(Of NotifyEvent)
        Dim ne As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ne.SqlData
        sj.Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
        sj.InnerJoin(prop.NotifyGroup_Parent)
        Return MyBase.GetListFromQuery(ne.SqlData())
    End Function
    ''' <summary>
    ''' Dispatch events that have an escalation group, whether or not they have a notify group.
    ''' </summary>
    Public Function GetCallEvents() As List(Of NotifyEvent)
        Dim ne As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ne.SqlData
        sj.Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
        sj.InnerJoin(prop.EscalationGroup_Parent)
        Return MyBase.GetListFromQuery(ne.SqlData())
    End Function
    ''' <summary>
    ''' Indexes every event by DisplayName. The image child is outer-joined so events without an
    ''' image still load. When two events share a display name, only the first read is kept.
    ''' </summary>
    Public Function GetNotifyEventsandImageDict() As Dictionary(Of String, NotifyEvent)
        Dim dc As New Dictionary(Of String, NotifyEvent)
        Dim ne As New NotifyEvent
        With ne.SqlData()
            .OuterJoin(Me.prop.NEImage_Child)

        End With
        For Each nee As NotifyEvent In MyBase.GetListFromQuery(ne.SqlData)
            If dc.ContainsKey(nee.DisplayName) = False Then
                dc.Add(nee.DisplayName, nee)
            End If
        Next
        Return dc
    End Function

    ''' <summary>
    ''' Takes a comma-separated list of primary keys, for example "3,7,12", and passes the split
    ''' strings as they are to an IN filter on the primary key.
    ''' </summary>
    Public Function GetNotifyEvents(ByVal NotifyEvents As String) As List(Of NotifyEvent)
        Dim esc() As String = NotifyEvents.Split(","c)
        If esc.Count = 0 Then Return New List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        With ev.SqlData
            .WhereIn(prop.PrimaryKey, esc)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData())
    End Function
    ''' <summary>
    ''' Finds the counterpart of a dispatch event: the event whose Identifier equals the given
    ''' event's ReverseIdentifier.
    ''' </summary>
    Public Function GetReversNotifyEvent(ByVal ne As NotifyEvent) As NotifyEvent
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        sj.Where(prop.Identifier, ne.ReverseIdentifier)
        Return MyBase.GetOne(ev.SqlData())
    End Function
    ''' <summary>
    ''' Loads all events, optionally for one application type, with both groups, the image and the
    ''' reverse link outer-joined. It then links each dispatch event to its cancel event and saves
    ''' that link. Passing NA, the default, skips the application-type filter.
    ''' </summary>
    Public Function GetAllNotifyEventsFillReverseIdForEditForm(Optional ByVal apptype As Notifications.ApplicationTypes = Notifications.ApplicationTypes.NA) As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
            With .OuterJoin(prop.EscalationGroup_Parent)
            End With
            .OuterJoin(prop.NotifyGroup_Parent)
            .OuterJoin(prop.NEImage_Child)
            .OuterJoin(prop.ReverseNotType)
            If apptype <> ApplicationTypes.NA Then
                .Where(prop.ApplicationType, apptype)
            End If

        End With
        Dim lst As IList = MyBase.GetListFromQuery(ev.SqlData())
        Dim dct As New Dictionary(Of String, NotifyEvent)
        ' First pass: indexes cancel events by Identifier and clears their ReverseIdentifier in
        ' memory, since a cancel event does not point onward. Only the first cancel event with a
        ' given identifier is indexed and cleared.
        For Each ne As NotifyEvent In lst
            If ne.Dispath_Complete = NMApp.MessageParts.ServiceONOFF.DispatchCancel Then
                If dct.ContainsKey(ne.Identifier) = False Then
                    dct.Add(ne.Identifier, ne)
                    ne.ReverseIdentifier = ""
                End If
            End If
        Next
        ' Second pass: a dispatch event with ReverseIdentifier "100", when a cancel event with
        ' Identifier "100" exists and no ReverseNotType is set yet, gets that cancel event as
        ' ReverseNotType. Only that one property is then written back. Events that already have a
        ' link are left unchanged.
        For Each nr As NotifyEvent In lst
            If nr.Dispath_Complete = NMApp.MessageParts.ServiceONOFF.Dispatch Then
                If nr.ReverseIdentifier Is Nothing Then
                Else
                    If nr.ReverseIdentifier <> "" Then
                        If dct.ContainsKey(nr.ReverseIdentifier) Then
                            If nr.ReverseNotType Is Nothing Then
                                nr.ReverseNotType = dct(nr.ReverseIdentifier)
                                Me.SaveObjectOneProperty(nr, prop.ReverseNotType)
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        Next

        Return lst
    End Function
    ''' <summary>
    ''' Events with both a notify group and an escalation group, restricted to the given dispatch or
    ''' cancel kind.
    ''' </summary>
    Public Function GetNotifyEventsforclient(ByVal onoff As NMApp.MessageParts.ServiceONOFF) As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .InnerJoin(prop.EscalationGroup_Parent)
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, onoff)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData())
    End Function
    Public Function GetNotifyEvents(ByVal onoff As NMApp.MessageParts.ServiceONOFF) As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .Where(prop.Dispath_Complete, onoff)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData())
    End Function
    ''' <summary>
    ''' Events of the given kind that have CheckFirstCall set.
    ''' </summary>
    Public Function GetfirstCardNotifyEvents(ByVal onoff As NMApp.MessageParts.ServiceONOFF) As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .Where(prop.Dispath_Complete, onoff)
            .Where(prop.CheckFirstCall, True)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData())
    End Function
    ''' <summary>
    ''' Lists all events in the same order as the get-all hook. Both groups are outer-joined, so
    ''' events without groups are included.
    ''' </summary>
    Public Function GetNotificationListForService() As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
            With .OuterJoin(prop.EscalationGroup_Parent)
            End With
            With .OuterJoin(prop.NotifyGroup_Parent)
            End With
        End With
        Return MyBase.GetListFromQuery(ev.SqlData())
    End Function
    ''' <summary>
    ''' Same query as GetNotificationListForService, but keyed by Identifier. Because of the
    ''' ordering by Dispath_Complete and then NotName, the first event in that order wins a
    ''' duplicate identifier, and later ones are dropped from the result.
    ''' </summary>
    Public Function GetNotificationDictionaryForService() As Dictionary(Of String, NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .OrderAscending(prop.Dispath_Complete)
            .OrderAscending(prop.NotName)
            With .OuterJoin(prop.EscalationGroup_Parent)
            End With
            With .OuterJoin(prop.NotifyGroup_Parent)
            End With
        End With
        Dim r As IList = MyBase.GetListFromQuery(ev.SqlData())
        Dim dict As New Dictionary(Of String, NotifyEvent)
        For Each ne As NotifyEvent In r
            If dict.ContainsKey(ne.Identifier) = False Then
                dict.Add(ne.Identifier, ne)
            Else
                ' A duplicate with a blank identifier is dropped without a log entry; a non-blank
                ' one is logged as a configuration warning.
                If (ne.Identifier IsNot Nothing AndAlso ne.Identifier.Trim <> "") Then
                    Try
                        NMApp.AppLogging.AppLogger.Inst.Log(AppLogging.AppLogLevel.Warning, "NotifyEventSv", _
                          "Duplicate notification identifier '" & ne.Identifier & "': incoming calls route to '" & dict(ne.Identifier).DisplayName & "', and '" & ne.DisplayName & "' is IGNORED. Give each notification event a unique identifier.", New String() {"Config"}, Nothing)
                    Catch
                    End Try
                End If
            End If
        Next
        Return dict
    End Function
    ''' <summary>
    ''' Like GetEventEscalations, but limited to dispatch events and using outer joins, so an event
    ''' without escalations is still returned. It returns the first row, or Nothing when no dispatch
    ''' event has that key.
    ''' </summary>
    Public Function GetNotifyandEscalationGroupandList(ByVal pk As Integer) As NotifyEvent
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .Where(prop.PrimaryKey, pk)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
            With .OuterJoin(prop.EscalationGroup_Parent)
                With .OuterJoin(OBJ.EscalationGroup.Prop.Escalation_List)
                    .OrderAscending(OBJ.Escalation.Prop.EscalationLevel)
                    .OuterJoin(OBJ.Escalation.Prop.UserGroup_Parent)
                End With
            End With
        End With
        Dim r As List(Of NotifyEvent) = MyBase.GetListFromQuery(ev.SqlData())
        If r.Count > 0 Then Return r.Item(0) Else Return Nothing

    End Function
    ''' <summary>
    ''' Every dispatch event with its escalation group, its escalations sorted by level and their
    ''' user groups, all outer-joined.
    ''' </summary>
    Public Function GetNotifysandEscalationGroups() As List(Of NotifyEvent)

        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
            With .OuterJoin(prop.EscalationGroup_Parent)
                With .OuterJoin(OBJ.EscalationGroup.Prop.Escalation_List)
                    .OrderAscending(OBJ.Escalation.Prop.EscalationLevel)
                    .OuterJoin(OBJ.Escalation.Prop.UserGroup_Parent)
                End With
            End With
        End With
        Dim r As List(Of NotifyEvent) = MyBase.GetListFromQuery(ev.SqlData())
        Return r

    End Function
    ''' <summary>
    ''' Refuses to delete a cancel event while any other event names it in ReverseIdentifier. Every
    ''' other case, including dispatch events, falls through to the base rules.
    ''' </summary>
    Public Overrides Function AllowDelete(ByVal obj As NotifyEvent) As AllowDBDelete
        If obj.Dispath_Complete = NMApp.MessageParts.ServiceONOFF.DispatchCancel Then
            If Me.HaseventsreversedBy(obj) = True Then
                Return New AllowDBDelete("Cannot Delete " & NMApp.ObjectNames.GetName(Of OBJ.NotifyEvent)() & " it reverses other " & NMApp.ObjectNames.GetNamePlural(Of OBJ.NotifyEvent)())
            End If
        End If
        Return MyBase.AllowDelete(obj)
    End Function
    ''' <summary>
    ''' Refuses deletion when any message data refers to this event's primary key. The parameterless
    ''' AllowDBDelete is returned when none does.
    ''' </summary>
    Public Function HasHistory(ByVal obj As NotifyEvent) As AllowDBDelete
        Dim ne As New NotifyEvent
        With DAL.OBJ.MessageData.DB
            If .HasMessageData(.prop.NotifyEvent_ID, CInt(obj.PrimaryKey)) = True Then
                Return New AllowDBDelete("Cannot Delete " & NMApp.ObjectNames.GetName(Of OBJ.NotifyEvent)() & " it has saved history data")
            End If
        End With
        Return New AllowDBDelete
    End Function
    ''' <summary>
    ''' The list form checks all events in one call. An empty list skips the query and returns the
    ''' parameterless result.
    ''' </summary>
    Public Function HasHistory(ByVal lst As List(Of NotifyEvent)) As AllowDBDelete
        If (lst.Count > 0) Then
            With OBJ.MessageData.DB
                If .ListHasMessageData(.prop.NotifyEvent_ID, lst) = True Then
                    Return New AllowDBDelete(NMApp.ObjectNames.GetName(Of OBJ.NotifyEvent)() & " has saved history data")
                End If
            End With
        End If
        Return New AllowDBDelete
    End Function
    ''' <summary>
    ''' True when some event's ReverseIdentifier equals this event's Identifier.
    ''' </summary>
    Private Function HaseventsreversedBy(ByVal ne As NotifyEvent) As Boolean
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        sj.Where(prop.ReverseIdentifier, ne.Identifier)
        Dim r As List(Of NotifyEvent) = MyBase.GetListFromQuery(ev.SqlData())
        Return r.Count > 0
    End Function
    ''' <summary>
    ''' Every event that has a notify group, of either kind.
    ''' </summary>
    Public Function GetNotifyEventsandNotifyGroup() As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .InnerJoin(prop.NotifyGroup_Parent)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData())
    End Function
    ''' <summary>
    ''' Deletes the event's message data before the event row, so the event is never removed while
    ''' its history rows remain.
    ''' </summary>
    Public Overrides Function Delete(ByVal obj As NotifyEvent) As Boolean
        DAL.OBJ.MessageData.DB.DeletebyNotEvent(obj)
        Return MyBase.Delete(obj)
    End Function
    ''' <summary>
    ''' Removes each event's message data through DeleteFromNe, then calls MyBase.Delete directly.
    ''' This skips the Delete override above and its DeletebyNotEvent call.
    ''' </summary>
    Public Sub DeleteFromList(ByVal lst As List(Of NotifyEvent))
        For Each nep In lst
            OBJ.MessageData.DB.DeleteFromNe(nep)
            MyBase.Delete(nep)
        Next
    End Sub

    ''' <summary>
    ''' Saves the image child, when there is one, before the event itself.
    ''' </summary>
    Public Overrides Function SaveObject(ByVal obj As NotifyEvent) As Boolean
        If obj.NEImage_Child IsNot Nothing Then
            DAL.OBJ.NEImage.DB.SaveObject(obj.NEImage_Child)
        End If
        Return MyBase.SaveObject(obj)
    End Function
    ''' <summary>
    ''' Finds events whose escalations involve any of the given user groups and checks their
    ''' targets. An SMS target sets HasSMS and any other target sets HasDevices, so both flags can
    ''' end up true. With no matching events, both keep LoginGroupData's initial values.
    ''' </summary>
    Public Function GetLoginDeviceChoices(ByVal nmu As DAL.OBJ.NMUser, ByVal uglist As List(Of DAL.OBJ.UserGroup)) As NMApp.Users.LoginGroupData
        Dim LoginGroupData As New NMApp.Users.LoginGroupData
        Dim ns As New NotifyEvent
        Dim se As SqlLib.SqlObject.JoinInfo = ns.SqlData
        With se
            With .InnerJoin(prop.EscalationGroup_Parent)
                With .InnerJoin(OBJ.EscalationGroup.Prop.Escalation_List)

                    .WhereIn(DAL.OBJ.Escalation.Prop.UserGroup_Parent, uglist)

                End With
            End With
        End With
        For Each ne As OBJ.NotifyEvent In MyBase.GetListFromQuery(ns.SqlData())
            For Each esc In ne.EscalationGroup_Parent.Escalation_List
                If esc.NotifyTargetType = NMApp.NotificationTarget.SMS Then
                    LoginGroupData.HasSMS = True
                Else
                    LoginGroupData.HasDevices = True
                End If
            Next
        Next
        Return LoginGroupData
    End Function
    ''' <summary>
    ''' True when any event has an SMS escalation for one of the given user groups; the filter on
    ''' the target is done in the query.
    ''' </summary>
    Public Function UserGroupHasSMSCalls(ByVal nmu As DAL.OBJ.NMUser, ByVal uglist As List(Of DAL.OBJ.UserGroup)) As Boolean
        Dim ns As New NotifyEvent
        Dim se As SqlLib.SqlObject.JoinInfo = ns.SqlData
        With se
            With .InnerJoin(prop.EscalationGroup_Parent)
                With .InnerJoin(OBJ.EscalationGroup.Prop.Escalation_List)
                    .WhereIn(DAL.OBJ.Escalation.Prop.UserGroup_Parent, uglist)
                    .Where(DAL.OBJ.Escalation.Prop.NotifyTargetType, NMApp.NotificationTarget.SMS)
                End With
            End With
        End With
        If MyBase.GetListFromQuery(ns.SqlData()).Count > 0 Then Return True


        Return False
    End Function
    ''' <summary>
    ''' Dispatch events that have a notify group, as a list.
    ''' </summary>
    Public Function GetNotifyeventsForReportForm() As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        With ev.SqlData
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData)
    End Function
    ''' <summary>
    ''' The same selection as GetNotifyeventsForReportForm, keyed by primary key.
    ''' </summary>
    Public Function GetNotifyeventsForReport() As Dictionary(Of Integer, NotifyEvent)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData
        With sj
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
        End With
        Return MyBase.GetDictPK(sj.GetMe)
    End Function
    ''' <summary>
    ''' Dispatch events with a notify group, narrowed by an IN filter on prop.PrimaryKey against
    ''' lst, which is applied inside the notify-group join.
    ''' </summary>
    Public Function GetNotifyeventsForReportForm(ByVal lst As List(Of Integer)) As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        With ev.SqlData
            With .InnerJoin(prop.NotifyGroup_Parent)
                .WhereIn(prop.PrimaryKey, lst)
            End With
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData)
    End Function
    ''' <summary>
    ''' Generic form of GetNotifyeventsForReport that lets the caller choose a subclass t of
    ''' NotifyEvent for the loaded objects, keyed by primary key.
    ''' </summary>
    Public Function GetNotifyeventsForReports(Of t As {New, NotifyEvent})() As Dictionary(Of Integer, t)
        Dim ev As New NotifyEvent
        Dim sj As SqlLib.SqlObject.JoinInfo = ev.SqlData(Of t)()
        With sj
            .InnerJoin(prop.NotifyGroup_Parent)
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
        End With
        Return MyBase.GetDictPK(Of t)(sj.GetMe)
    End Function

    ''' <summary>
    ''' Dispatch events with a notify group, sorted by primary key.
    ''' </summary>
    Public Function GetNotifyEventsanGroupParent() As List(Of NotifyEvent)
        Dim ev As New NotifyEvent
        With ev.SqlData
            .OrderAscending(prop.PrimaryKey)
            With .InnerJoin(prop.NotifyGroup_Parent)
            End With
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)
        End With
        Return MyBase.GetListFromQuery(ev.SqlData)
    End Function
    ''' <summary>
    ''' Collects each group's primary key as an Integer and applies them as an IN filter on
    ''' prop.PrimaryKey inside the notify-group join, limited to dispatch events.
    ''' </summary>
    Public Function ZGetfromGroupParentList(ByVal lst As List(Of OBJ.NotifyGroup)) As List(Of NotifyEvent)
        Dim nids As New List(Of Integer)
        For Each nef In lst
            nids.Add(CInt(nef.PrimaryKey))
        Next
        Dim sjo = GetNewJoin()
        With sjo
            With .InnerJoin(prop.NotifyGroup_Parent)
                .WhereIn(prop.PrimaryKey, nids)
            End With
            .Where(prop.Dispath_Complete, NMApp.MessageParts.ServiceONOFF.Dispatch)

        End With
        Return MyBase.GetListFromQuery(sjo.GetMe)
    End Function
End Class
End Namespace
