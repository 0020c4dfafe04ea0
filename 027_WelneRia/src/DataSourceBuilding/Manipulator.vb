' Turns a report request into the rows that a report displays. ManipulateData is the entry point.
' For message-based reports, it has the shared MessageDataDirectFiller load messages into the
' request. It then narrows them through a chain of filters, each reading and replacing
' ri.lstMessage, and passes the result to a builder chosen by report type. Most builders group
' messages by the text of a property named after the grouping plus "String", read through the ph
' wrapper, and several finish with SortList. Application-event reports skip the message load and
' filters and build rows from events instead.
Imports DAL.ArchOld.Objects.SqlDirect
Imports DAL.OBJ
Imports CodeEx.STypes.Conv
Imports CodeEx.STypes.Conv1
Imports DAL
Imports CR
Imports DORMERIX
Imports GPI.ReportDates
Imports NMApp.Reports
Imports WelneRia.DataSourceObjects
Imports SQLLib.Serv
Imports CodeEx.STypes

Namespace DataSourceBuilding

  Public Class Manipulator

#Region " Variables "

    ''' <summary>
    ''' Lazily created single instance; the private constructor means Inst is the only way to obtain
    ''' one.
    ''' </summary>
    Private Shared _inst As Manipulator
    ''' <summary>
    ''' Property accessor for MessageDataDirect, used to read a grouping property by name, e.g.
    ''' "ZoneString" when Grouping is Zone; it is also passed to the escalation builder.
    ''' </summary>
    Private ph As TDWrapper

#End Region

#Region " Initialization "

    Public Shared ReadOnly Property Inst As Manipulator
      Get
        If _inst Is Nothing Then _inst = New Manipulator
        Return _inst
      End Get
    End Property

    ''' <summary>
    ''' Resolves the message wrapper once, so every builder call on the instance reuses it.
    ''' </summary>
    Private Sub New()
      ph = Discover.GetWrapper(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)()
    End Sub

#End Region

#Region " Public Functions "

    Public Function ManipulateData(ri As ReportInfoRI) As IList

      ' Each filter below reads ri.lstMessage and returns a new list that is written back, so each
      ' step narrows the previous step's result.
      If Not ri.ReportType = ReportTypes.ApplicationEvent Then
        MessageDataDirectFiller.Inst.FillList(ri.lstMessage)

        ' Event IDs take precedence: when NotifyInts is set, the notify-group filter is not
        ' applied at all.
        If ri.NotifyInts = "" Then
          ri.lstMessage = FilterByNotifyGroups(ri)
        Else
          ri.lstMessage = FilterbyEvents(ri)
        End If
        ri.lstMessage = FilterByZones(ri)
        ri.lstMessage = FilterByDaysOfweek(ri)
        ri.lstMessage = FilterByTier(ri)
      End If


      ' CallCancel returns the filtered messages themselves and puts the grouped counts in
      ' ExtraList; a report type with no case here yields Nothing.
      Select Case ri.ReportType
        Case ReportTypes.CallCancel
          ri.ExtraList = BuildCallCancels(ri, ri.lstMessage)
          Return ri.lstMessage
        ' AverageTimes and CallCount stamp report start dates before building, because Weekly
        ' grouping strings depend on them.
        Case ReportTypes.AverageTimes
          UpdateStartDates(ri)
          Return BuildReportAverageCallTimes(ri)
        Case ReportTypes.CallCount
          UpdateStartDates(ri)
          Return BuildReportCallCounts(ri.lstMessage, ri)
        Case ReportTypes.Escalations
          Return EscalationBuilder.Inst.GetEscalations(ri, ph)
        Case ReportTypes.CallPercent
          Return BuildReportCallPercentages(ri)
        Case ReportTypes.ApplicationEvent
          Return BuildApplicationEvents(ri)
        Case ReportTypes.CallProduct
          Return BuildCallProduct(ri)
      End Select
      Return Nothing
    End Function

    Private Function BuildApplicationEvents(ri As ReportInfoRI) As List(Of ApplicationEvent)

      ' Every lookup is loaded in full up front, so each event is resolved by dictionary key
      ' rather than by a query per event.
      Dim dictUsers As IDictionary(Of Integer, NMUser) = NMUser.DB.GetAllDictPK(Of Integer)("", "")
      Dim lstEvents = ApplicationEvent.DB.GetEventsForReport(ri, ri.MDFilter)
      Dim dictZones = MessageDataDirectFiller.Inst.ZoneDict
      ' Prefers the filler's cached zones and notify events and falls back to the database only
      ' when the cache is empty, as it is when no message report has run.
      If dictZones.Count = 0 Then dictZones = Zone.DB.GetAllDictPK(Of Integer)("", "")
      Dim dictNotifyEvents = MessageDataDirectFiller.Inst.dictNotifyEvent

      If dictNotifyEvents.Count = 0 Then dictNotifyEvents = NotifyEvent.DB.GetNotifyeventsForReports(Of MessageDataDirectFiller.NotifyEvLogic)()
      Dim dictUserGroups As IDictionary(Of Integer, UserGroup) = UserGroup.DB.GetAllDictPK(Of Integer)("", "")
      Dim dictServices As Dictionary(Of Integer, ServiceDevice) = ServiceDevice.DB.GetAllDictPK(Of Integer)("", "")
      Dim dictAnasensors As IDictionary(Of Integer, AnaSensor) = AnaSensor.DB.GetAllDictPK(Of Integer)("", "")
      For Each Eventx In lstEvents
        ' Events whose user ID is not among the loaded users keep their parent user unset.
        If dictUsers.ContainsKey(Eventx.AuthNMUser_ID) Then Eventx.AuthNMUser_Parent = dictUsers(Eventx.AuthNMUser_ID)

        Eventx.SetZoneNames(dictZones)
        Eventx.SetNotifyGroups(dictNotifyEvents)
        Eventx.SetUserGroups(dictUserGroups)
        Eventx.SetDevices(dictServices, dictAnasensors)

      Next
      ' Day-of-week filtering happens after decoration and uses the shared overload, which checks
      ' Date_Time instead of Time_Received.
      lstEvents = Manipulator.FilterByDaysOfweek(ri, lstEvents)

      Return lstEvents
    End Function


    ''' <summary>
    ''' Produces one row per grouping key and truncated call-time value, with a count of the
    ''' messages that fall into it.
    ''' </summary>
    Private Function BuildReportCallCounts(lstmsg As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect), ri As ReportInfoRI) As List(Of CallCountItems)

      Dim d As New Dictionary(Of String, List(Of CallCountItems))
      Dim newitem As CallCountItems, min, counter As Integer
      Dim strval As String
      ' Every message becomes its own item first, collected into a list under its grouping key.
      For Each item In lstmsg

        Dim x = ph.GetValue(ri.Grouping.ToString & "String", item)

        strval = CType(x, String)

        ' Truncates the call time to the report's time grouping, so messages in the same bucket
        ' share one CallTimeMinutes value.
        min = CallCountItems.GetCallTimeTrunc(item, ri.TimeGrouping)

        newitem = New CallCountItems(min, strval, ri.TimeGrouping, New TimeDiffVal(item, ri.SE.ReportStart, ri.Grouping))

        DORMERIX.Dicts.DOL.Add(d, strval, newitem)


      Next
      For Each lst In d.Values
        lst.Sort()
      Next

      counter = 0
      Dim currmin As Integer = -1
      Dim lstfinal As New List(Of CallCountItems)
      Dim seedcitem As CallCountItems = Nothing
      ' Only adjacent items are merged, so this relies on the preceding sort placing equal
      ' CallTimeMinutes next to each other. Minutes 5, 5, 7 give two rows, with the first row's
      ' count incremented once. Resetting currmin per key keeps different keys from merging.
      For Each ls In d.Values
        currmin = -1
        For Each citem In ls

          If currmin = citem.CallTimeMinutes Then
            seedcitem.IncCount()
          Else
            seedcitem = citem
            lstfinal.Add(seedcitem)
          End If
          currmin = citem.CallTimeMinutes
        Next
      Next

      'seed in blanks for all missing process minutes..
      SortList(lstfinal, ri)
      Dim nc As New nulldataInserter(Of Integer, CallCountItems)
      nc.Init(lstfinal)
      lstfinal = nc.GetList

      Return lstfinal

    End Function

    ''' <summary>
    ''' Only Weekly and Zone groupings are re-sorted by time difference; other groupings keep their
    ''' current order.
    ''' </summary>
    Friend Shared Sub SortList(Of t As {IComparable(Of t), ITimeDiffVal})(newlist As List(Of t), ri As ReportInfoRI)
      Select Case ri.Grouping
        Case MessageData.PropertyGrouping.Weekly, _
                                MessageData.PropertyGrouping.Zone
          newlist.Sort(New Diffvalsort(Of t))
      End Select
    End Sub

    ''' <summary>
    ''' Builds one average row per grouping key. The first message of a key creates the row and
    ''' later ones are added to it, so rows stay in first-seen order until SortList.
    ''' </summary>
    Private Function BuildReportAverageCallTimes(ri As ReportInfoRI) As List(Of CallAverageItems)

      Dim lst As New List(Of CallAverageItems)
      Dim dict As New Dictionary(Of String, CallAverageItems)
      Dim cai As CallAverageItems, x As String

      For Each item In ri.lstMessage
        x = CType(ph.GetValue(ri.Grouping.ToString & "String", item), String)
        If Not dict.ContainsKey(x) Then

          cai = New CallAverageItems(item, New TimeDiffVal(item, ri.SE.ReportStart, ri.Grouping), -1L)
          dict.Add(x, cai)
          ' Numeric keys also fill IntValue; non-numeric keys leave the value set by the
          ' constructor.
          If IsNumeric(x) Then cai.IntValue = CType(x, Long)
          cai.CallGrouping = x


          lst.Add(cai)
        Else
          cai = dict(x)
          cai.AddNew(item)
        End If
      Next
      SortList(lst, ri)

      Return lst

    End Function

    Private Sub UpdateStartDates(ri As ReportInfoRI)
      ' Only the Weekly grouping stamps each message with the filter's report start, which
      ' WeeklyString counts weeks from; this runs before the rows are built.
      If ri.Grouping = MessageData.PropertyGrouping.Weekly Then
        For Each mitem In ri.lstMessage
          mitem.ReportStartDate = ri.MDFilter.se.ReportStart
        Next
      End If
    End Sub

    ''' <summary>
    ''' Builds one row per grouping key and notification type, each carrying the total for its key.
    ''' </summary>
    Public Function BuildReportCallPercentages(ri As ReportInfoRI) As List(Of CallPercentages)

      Dim cntdictionary As New Dictionary(Of String, Integer)
      Dim dict As New DORMERIX.Dicts.TwokeyDictionary(Of String, String, CallPercentages)
      Dim lst As New List(Of CallPercentages)

      Dim x As String, cp As CallPercentages = Nothing

      ' The first pass counts messages per key so that every row can be given its full total in
      ' the second pass. For example, a key with three messages, two of type X and one of type Y,
      ' gives two rows; the X row is incremented once, and both rows get TotalCallCount 3.
      For Each item In ri.lstMessage
        x = CType(ph.GetValue(ri.Grouping.ToString & "String", item), String)

        If cntdictionary.ContainsKey(x) Then
          cntdictionary(x) += 1
        Else
          cntdictionary.Add(x, 1)
        End If
      Next
      For Each item In ri.lstMessage

        x = CType(ph.GetValue(ri.Grouping.ToString & "String", item), String)

        If Not dict.TryGetValue(x, item.Notification_TypeString, cp) Then

          cp = New CallPercentages(New TimeDiffVal(item, ri.SE.ReportStart, ri.Grouping), x)
          lst.Add(cp)
          dict.AddItem(x, item.Notification_TypeString, cp)
        Else
          cp.Increment()
        End If
        cp.TotalCallCount = cntdictionary(x)
      Next
      SortList(lst, ri)

      'seed in blanks for all missing process minutes..
      Dim nc As New nulldataInserter(Of Integer, CallPercentages)
      nc.Init(lst)
      lst = nc.GetList

      Return lst

    End Function

    ''' <summary>
    ''' Groups messages by cancel reason into one row per category.
    ''' </summary>
    Public Function BuildCallCancels(rir As ReportInfoRI, lstmd As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of CancelledCall)

      ' Names of all known definitions decide whether a message's Definition text counts as a
      ' listed reason.
      Dim d = Definition.DB.Getall
      Dim lstvals As New List(Of String)
      For Each def As Definition In d
        lstvals.Add(def.DefName)
      Next
      Dim cc As CancelledCall = Nothing, val As String, dict As New Dictionary(Of String, CancelledCall), lst As New List(Of CancelledCall)
      For Each mdd In lstmd
        ' An empty Definition is counted as "Blank". Text that matches no known definition is
        ' counted as "Manually Entered". Otherwise the definition name itself is the category.
        If Not mdd.Definition = "" Then
          If lstvals.Contains(mdd.Definition) Then
            val = mdd.Definition
          Else
            val = "Manually Entered"
          End If
        Else
          val = "Blank"

        End If
        If dict.TryGetValue(val, cc) Then
          cc.Increment()
        Else
          cc = New CancelledCall(New TimeDiffVal(mdd, rir.SE.ReportStart, rir.Grouping), val)
          dict.Add(val, cc)
          lst.Add(cc)
        End If
      Next

      SortList(lst, rir)

      Return lst

    End Function

    Public Function BuildCallProduct(rir As ReportInfoRI) As List(Of CallProducts)

      Dim lst As New List(Of CallProducts)
      ' Sets static fields on CallProducts that are shared by every instance and replaced on each
      ' call, and assigns them before any item is constructed.
      CallProducts.ag = New CallProducts.AllGroups(rir.GroupInts)
      CallProducts.ph = Discover.GetWrapper(Of CallProducts)()
      For Each md In rir.lstMessage

        Dim cp As New CallProducts(md)

        Dim Ix = lst.IndexOf(cp)


        ' Every message is appended as its own row; nothing is merged here.
        lst.Add(cp)

      Next

      Return lst
    End Function

#End Region

#Region " Common Filters "

    ''' <summary>
    ''' A null or empty zone list means no zone filter.
    ''' </summary>
    Friend Function FilterByZones(ByVal ri As ReportInfoRI) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
      If ri.ZoneInts Is Nothing Then Return ri.lstMessage
      If ri.ZoneInts.Length = 0 Then Return ri.lstMessage

      Dim dict = MessageDataDirectFiller.Inst.ZoneDict
      Dim ilist As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(ri.ZoneInts)
      ' Compares only the number of selected IDs with the number of cached zones. If all four of
      ' four zones are listed, the list is returned unchanged; otherwise messages are kept only
      ' when their ZoneId was selected.
      If Not ilist.Count = dict.Count Then
        Dim fin As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        For Each md In ri.lstMessage
          If ilist.Contains(md.ZoneId) Then fin.Add(md)
        Next
        Return fin
      Else
        Return ri.lstMessage
      End If
    End Function

    ''' <summary>
    ''' Works like the zone filter, using notify group IDs and the filler's notify group cache.
    ''' </summary>
    Friend Function FilterByNotifyGroups(ByVal ri As ReportInfoRI) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
      If ri.NotGroupInts Is Nothing Then Return ri.lstMessage
      If ri.NotGroupInts.Length = 0 Then Return ri.lstMessage

      Dim dict = MessageDataDirectFiller.Inst.NotifyGroupDict
      Dim ilist As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(ri.NotGroupInts)
      ' A selection as large as the cached group count is treated as "all groups" and skips
      ' filtering.
      If Not ilist.Count = dict.Count Then
        Dim fin As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        For Each md In ri.lstMessage
          If ilist.Contains(md.NotifyGroupId) Then fin.Add(md)
        Next
        Return fin
      Else
        Return ri.lstMessage
      End If

    End Function

    Private Function FilterbyEvents(ByVal ri As ReportInfoRI) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)

      ' ManipulateData only calls this when NotifyInts is set, but an empty value still returns
      ' the list unchanged.
      If ri.NotifyInts = "" Then Return ri.lstMessage

      Dim newli As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
      Dim intevents As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(ri.NotifyInts)
      For Each item In ri.lstMessage
        If intevents.Contains(item.NotifyEvent_ID) Then
          newli.Add(item)
        End If
      Next
      Return newli
    End Function

    ''' <summary>
    ''' Values are System.DayOfWeek integers, from Sunday = 0 to Saturday = 6, matched against the
    ''' day each message was received.
    ''' </summary>
    Private Function FilterByDaysOfweek(ByVal ri As ReportInfoRI) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
      If ri.DayOfWeekEnumVals = "" Then Return ri.lstMessage
      Dim newli As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
      Dim intdays As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(ri.DayOfWeekEnumVals)
      ' Seven or more selected days means every day, so the list is returned unchanged.
      If intdays.Count < 7 Then
        For Each item In ri.lstMessage
          If intdays.Contains(CType(item.Time_Received.DayOfWeek, Integer)) Then newli.Add(item)
        Next
        Return newli
      Else
        Return ri.lstMessage
      End If
    End Function

    ''' <summary>
    ''' Same day-of-week rule as the message filter, applied to application events by their
    ''' Date_Time; it is shared so that callers without an instance can use it.
    ''' </summary>
    Public Shared Function FilterByDaysOfweek(ByVal ri As ReportInfoRI, lst As List(Of ApplicationEvent))
      If ri.DayOfWeekEnumVals = "" Then Return lst
      Dim newli As New List(Of ApplicationEvent)
      Dim intdays As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(ri.DayOfWeekEnumVals)
      If intdays.Count < 7 Then
        For Each item In lst
          If intdays.Contains(CType(item.Date_Time.DayOfWeek, Integer)) Then newli.Add(item)
        Next
        Return newli
      Else
        Return lst
      End If
    End Function

    ''' <summary>
    ''' Keeps only messages whose MemberGroup_ID is listed in TierInts. Unlike the zone and group
    ''' filters, it has no shortcut for an "all selected" selection.
    ''' </summary>
    Private Function FilterByTier(ByVal ri As ReportInfoRI) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
      If Not ri.TierInts = "" Then
        Dim newli As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        Dim inttiers As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(ri.TierInts)
        For Each item In ri.lstMessage
          If inttiers.Contains(item.MemberGroup_ID) Then
            newli.Add(item)
          End If


        Next
        Return newli
      Else
        'do nothing
        Return ri.lstMessage
      End If
    End Function

#End Region

#Region " Diffvalsort "

    ''' <summary>
    ''' Orders rows by ascending TimeDiffval and falls back to the row type's own CompareTo when two
    ''' values are equal, so rows with the same time difference still have a defined order.
    ''' </summary>
    Friend Class Diffvalsort(Of t As {IComparable(Of t), ITimeDiffVal})
      Implements IComparer(Of t)
      Public Function Compare(x As t, y As t) As Integer Implements System.Collections.Generic.IComparer(Of t).Compare
        If x.TimeDiffval > y.TimeDiffval Then
          Return 1
        ElseIf x.TimeDiffval < y.TimeDiffval Then
          Return -1
        Else
          Return x.CompareTo(y)
        End If

      End Function
    End Class

#End Region

  End Class

End Namespace
