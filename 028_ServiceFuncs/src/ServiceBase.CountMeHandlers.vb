' Handles count-me zone alarms and scheduled count-me notifications for the service's message
' handler, plus first-card tier alerts and polling of queued message updates. CmewithStateChange
' records a zone's state change and previous alarm state once, but reads the current count, alarm
' and acknowledgement from whichever zone object it was last given. It is used as the alert
' attachment built by LastSend, which tracks the prompt timing and prompt count for each zone.
' CountmeNotificationHandler loads zones, count-me zones, notifications and day-time rows in Init
' and groups the day-time rows into shifts. On each main-thread tick it decides which
' notifications have reached their next period boundary, reloads zone data once, and spawns one
' CurrentMessage per zone. CurMessageUpdateHandler polls pending message updates at most every two
' seconds, converts them and deletes them.
Imports ALTEVIA.ErrorHandling

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions, SQLLib.Serv.Init.IWinServFunctions, UpgraderApp.Registration.IRegGrandparent, PelroLia.FileClient.IGrandParent


    Partial Public Class MessageHandler
        Inherits ADebug.FileWriterObject
        Implements DAL.Interfaces.IMessageHandler


        Partial Public Class CountMeFlowAlertHandler
            Inherits ServiceBase.MessageHandler.CurrentMessageHolderBase


            ''' <summary>
            ''' The state change and previous alarm state are captured once, in the constructor.
            ''' Zone_Parent, acknowledgement, current alarm state and count are read from whichever
            ''' CMeZone was last passed to SetCurrentCME, so alert text can show a live count
            ''' against the original change.
            ''' </summary>
            Public Class CmewithStateChange
                Implements NMApp.Sensors.CountMe.IFlowResultString

                ''' <summary>
                ''' Replaced by SetCurrentCME, so the live properties follow the most recently
                ''' supplied zone object.
                ''' </summary>
                Private _Cme As DAL.OBJ.CMeZone
                Private StateChange As NMApp.Sensors.CountMe.StateChanges
                Private _PreviousAlarmState As NMApp.Sensors.AlarmState

                ''' <summary>
                ''' ReturnToNormal yields "Return to Normal". Any other value yields the enum name
                ''' plus " Alarm", e.g. WarningAlarm gives "WarningAlarm Alarm".
                ''' </summary>
                Public ReadOnly Property StatechangeString
                    Get
                        If Me.StateChange = NMApp.Sensors.CountMe.StateChanges.ReturnToNormal Then
                            Return "Return to Normal"
                        End If

                        Return Me.StateChange.ToString & " Alarm"
                    End Get
                End Property
                ''' <summary>
                ''' Reads cme.aso, so the zone passed in must have that object set. The snapshot
                ''' taken here is never refreshed afterwards.
                ''' </summary>
                Public Sub New(ByVal cme As DAL.OBJ.CMeZone)
                    Me._Cme = cme
                    Me.StateChange = cme.aso.StateChange
                    Me._PreviousAlarmState = cme.aso.PreviousAlarmState
                End Sub

                ''' <summary>
                ''' Swaps only the zone object. StateChange and the previous alarm state stay as
                ''' captured, so the alert keeps describing the change that created this wrapper.
                ''' </summary>
                Public Sub SetCurrentCME(ByVal cme As DAL.OBJ.CMeZone)
                    Me._Cme = cme
                End Sub

                Friend ReadOnly Property Zone_Parent As DAL.OBJ.Zone
                    Get
                        Return Me._Cme.Zone_Parent
                    End Get
                End Property

                Friend ReadOnly Property acknowledgedState As NMApp.Sensors.AcknowlegedState
                    Get
                        Return Me._Cme.AcknowledgedState
                    End Get
                End Property


                ''' <summary>
                ''' Maps the two alarm changes to short names. Every other value falls back to its
                ''' enum name, e.g. ReturnToNormal gives "ReturnToNormal".
                ''' </summary>
                Private Function GetAlarmNamefromState(ByVal sc As NMApp.Sensors.CountMe.StateChanges) As String
                    Select Case sc
                        Case NMApp.Sensors.CountMe.StateChanges.WarningAlarm
                            Return "Warning"
                        Case NMApp.Sensors.CountMe.StateChanges.CriticalAlarm
                            Return "Critical"
                        Case Else
                            Return sc.ToString
                    End Select
                End Function

                ''' <summary>
                ''' Public entry point used by LastSend.CreateAlert to suffix the alert's machine
                ''' name, e.g. "Lobby Warning".
                ''' </summary>
                Public Function GetAlarmNamefromState() As String
                    Return GetAlarmNamefromState(Me.StateChange)
                End Function

                ''' <summary>
                ''' Same idea for AlarmState: Warning and Critical get short names, and any other
                ''' state, such as NoAlarm, returns its enum name.
                ''' </summary>
                Public Function GetAlarmStateName(ByVal state As NMApp.Sensors.AlarmState) As String
                    Select Case state
                        Case NMApp.Sensors.AlarmState.Warning
                            Return "Warning"
                        Case NMApp.Sensors.AlarmState.Critical
                            Return "Critical"
                    End Select

                    Return state.ToString
                End Function

                Public ReadOnly Property PreviousAlarmstate As NMApp.Sensors.AlarmState
                    Get
                        Return Me._PreviousAlarmState
                    End Get
                End Property

                Public ReadOnly Property OriginalStateChange As NMApp.Sensors.CountMe.StateChanges
                    Get
                        Return Me.StateChange
                    End Get
                End Property

                Public ReadOnly Property CurrentAlarmState As NMApp.Sensors.AlarmState
                    Get
                        Return Me._Cme.AlarmState
                    End Get
                End Property

                ''' <summary>
                ''' Worked example: ReturnToNormal with previous state Critical and a live count of
                ''' 5 gives "OK Critical NOW 5". WarningAlarm with a count of 12 gives "Warning
                ''' ALARM NOW 12".
                ''' </summary>
                Public ReadOnly Property FlowResultString As String Implements NMApp.Sensors.CountMe.IFlowResultString.FlowResultString

                    Get
                        Dim smstr As String = "'"
                        Dim curstate As String = Me.GetAlarmNamefromState(Me.StateChange)
                        If Me.StateChange = NMApp.Sensors.CountMe.StateChanges.ReturnToNormal Then
                            smstr = "OK " & Me.GetAlarmStateName(PreviousAlarmstate)
                        Else
                            smstr = Me.GetAlarmNamefromState(StateChange) & " ALARM"
                        End If
                        ' The count comes from the current zone object, not the snapshot, so it
                        ' reflects the latest SetCurrentCME.
                        smstr = smstr & " NOW " & Me._Cme.CurrentCount

                        Return smstr
                    End Get

                End Property
            End Class


        End Class

        ''' <summary>
        ''' Init must run before RunOnMainThread. Until then the notification list and shift list
        ''' are empty, and ticks produce no messages.
        ''' </summary>
        Public Class CountmeNotificationHandler
            Inherits ServiceBase.MessageHandler.CurrentMessageHolderBase

            ''' <summary>
            ''' One shift table is shared by every notification that uses count-me shift times.
            ''' </summary>
            Public _shiftBuilder As New ShiftBuilder
            ''' <summary>
            ''' Holds one entry per notification with its timing state. Because Init rebuilds this
            ''' list, Refresh also discards every LastDate.
            ''' </summary>
            Private _lstCMen As New List(Of CMeNotInfo)
            ''' <summary>
            ''' Zone cache keyed by primary key. If a key repeats, the first zone seen is kept.
            ''' </summary>
            Private _dictzone As New Dictionary(Of Integer, DAL.OBJ.Zone)

            Public Sub New()
                MyBase.New(Nothing)
            End Sub

            Public Sub New(ByVal mh As ServiceBase.MessageHandler)
                MyBase.New(mh)
            End Sub

            ''' <summary>
            ''' The order matters: zones must be cached before Getcmezonedict, because it links each
            ''' CMeZone to its parent zone from that cache. Notifications then receive the linked
            ''' zone dictionary, and the shifts are built last.
            ''' </summary>
            Public Overrides Sub Init()
                Me._lstCMen.Clear()
                Me._dictzone.Clear()
                Dim cmezonedict As Dictionary(Of Integer, DAL.OBJ.CMeZone)
                Dim lstdaytimes As List(Of DAL.OBJ.CMeDayTime)
                Dim z As DAL.OBJ.Zone
                For Each z In DAL.OBJ.Zone.DB.Getall()
                    If Not Me._dictzone.ContainsKey(z.PrimaryKey) Then
                        Me._dictzone.Add(z.PrimaryKey, z)
                    End If
                Next
                ' Must follow the zone loop, or Zone_Parent would stay unset on every count-me
                ' zone.
                cmezonedict = Getcmezonedict()
                For Each cn As DAL.OBJ.CMENotification In DAL.OBJ.CMENotification.DB.GetonlynotswithParents()
                    cn.SetZoneList(cmezonedict)
                    Me._lstCMen.Add(New CMeNotInfo(cn, Me))
                Next
                ' The shift table is rebuilt from scratch from whatever day-time rows this query
                ' returns.
                lstdaytimes = DAL.OBJ.CMeDayTime.DB.GetAllexceptPublic()
                Me._shiftBuilder.Buildshifts(lstdaytimes)
            End Sub

            ''' <summary>
            ''' Reloads every CMeZone row on each call and keys it by ZoneId, returning fresh
            ''' objects so counts and states are current. On a duplicate ZoneId the first row stays
            ''' in the dictionary, but every row still gets its Zone_Parent linked when that zone is
            ''' cached.
            ''' </summary>
            Public Function Getcmezonedict() As Dictionary(Of Integer, DAL.OBJ.CMeZone)
                Dim dict As New Dictionary(Of Integer, DAL.OBJ.CMeZone)
                For Each cmez As DAL.OBJ.CMeZone In DAL.OBJ.CMeZone.DB.Getall()
                    If Not dict.ContainsKey(cmez.ZoneId) Then
                        dict.Add(cmez.ZoneId, cmez)
                    End If
                    If Me._dictzone.ContainsKey(cmez.ZoneId) Then
                        cmez.Zone_Parent = Me._dictzone(cmez.ZoneId)
                    End If
                Next
                Return dict
            End Function

            ''' <summary>
            ''' Runs in two passes. The first pass lets every notification update its ShouldRun flag
            ''' and LastDate. Only if any is due are zones reloaded once and pushed into every
            ''' notification; then messages are created for the flagged ones.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(ByVal dtnow As Date)
                Dim anyrun As Boolean
                ' The loop does not stop at the first due notification, because IsTimeforrun must
                ' run for each one to set its own flag and advance its LastDate.
                For Each cn As CMeNotInfo In Me._lstCMen
                    If cn.IsTimeforrun(Me._shiftBuilder, dtnow) Then
                        anyrun = True
                    End If
                Next
                Dim cmezonedict As Dictionary(Of Integer, DAL.OBJ.CMeZone)
                ' This limits the database reload to at most once per tick, and skips it entirely
                ' on ticks where nothing is due.
                If anyrun Then
                    cmezonedict = Getcmezonedict()
                    For Each cn As CMeNotInfo In Me._lstCMen
                        cn.cmenot.UpdateCmeZonelist(cmezonedict)
                    Next
                End If
                Dim info As CMeNotInfo
                For Each info In Me._lstCMen
                    If info.ShouldRun Then
                        ' Produces one message for each zone in the notification's zone list. An
                        ' empty list spawns nothing.
                        For Each cur As DAL.OBJ.CurrentMessage In info.GetMessages()
                            DF.DebugWrite("Creating count me notification on " & cur.ZoneName)
                            AddMessageSpawn(cur)
                        Next
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Rebuilds everything from the database, which also resets each notification's timing
            ''' so the next in-window tick only re-anchors.
            ''' </summary>
            Friend Overrides Sub Refresh()
                Init()
            End Sub

            ''' <summary>
            ''' Pairs a notification with LastDate, the last period boundary it fired on, and
            ''' ShouldRun, which IsTimeforrun sets for the second pass of RunOnMainThread.
            ''' </summary>
            Private Class CMeNotInfo
                Public cmenot As DAL.OBJ.CMENotification
                ''' <summary>
                ''' EMPTYDATE means the notification has not yet been anchored to a shift's period
                ''' grid.
                ''' </summary>
                Public LastDate As Date = ALTEVIA.Dates.Standard.EMPTYDATE
                Private _parent As CountmeNotificationHandler
                Friend ShouldRun As Boolean
                Public Sub New(ByVal cme As DAL.OBJ.CMENotification, parent As CountmeNotificationHandler)
                    cmenot = cme
                    _parent = parent
                End Sub


                ''' <summary>
                ''' Builds one message per zone. Each message is stamped with the wall clock rather
                ''' than the tick time, and is attached a CMENotandZone that pairs the notification
                ''' with that zone. Member fields are left blank because these messages are not tied
                ''' to a card holder.
                ''' </summary>
                Friend Function GetMessages() As List(Of DAL.OBJ.CurrentMessage)
                    Dim lst As New List(Of DAL.OBJ.CurrentMessage)

                    Dim cur As DAL.OBJ.CurrentMessage
                    For Each cmez As DAL.OBJ.CMeZone In Me.cmenot.CmeZone_List
                        cur = New DAL.OBJ.CurrentMessage
                        cur.Zone_Parent = cmez.Zone_Parent
                        cur.Machine_IDString = Me.cmenot.NotName
                        cur.NotifyEvent_Parent = Me.cmenot.NotifyEvent_Parent
                        cur.Time_Received = Now()
                        cur.AlertAttachment = New DAL.OBJ.CMENotandZone(Me.cmenot, cmez)
                        cur.ZoneSequence_Parent = New DAL.OBJ.ZoneSequence
                        cur.MemberGroup_Parent = Nothing
                        cur.MemberName = ""
                        cur.Memberid = ""
                        lst.Add(cur)
                    Next

                    Return lst
                End Function

                ''' <summary>
                ''' Worked example: frequency 15, shift starting 08:00. The first in-window call at
                ''' 08:40 sets LastDate to 08:30 and returns False, so nothing is sent on the
                ''' anchoring tick. A call at 08:45 moves LastDate to 08:45 and returns True.
                ''' Outside any window, LastDate is left untouched.
                ''' </summary>
                Public Function IsTimeforrun(shiftBuilder As ShiftBuilder, dtnow As Date) As Boolean
                    ' Early exit while the current period has not yet elapsed. This skips the
                    ' shift lookup on most ticks.
                    If Me.LastDate <> ALTEVIA.Dates.Standard.EMPTYDATE AndAlso dtnow < Me.LastDate.AddMinutes(cmenot.FrequencyMinutes) Then

                        Me.ShouldRun = False

                        Return False
                    End If


                    Dim shiftInfo As ShiftBuilder.shiftInfo = Nothing
                    ' The notification's own start and end times are used unless it is set to
                    ' follow the shared count-me shift table.
                    If Not Me.cmenot.UseCMShiftTimes Then
                        If Me.cmenot.ContainsTime(dtnow) Then
                            shiftInfo = New ShiftBuilder.shiftInfo(Me.cmenot.StartTime, Me.cmenot.EndTime, dtnow)
                        End If
                    Else
                        Dim sh As ShiftBuilder.shiftInfo = shiftBuilder.Getshiftinfo(dtnow)
                        shiftInfo = sh
                    End If

                    If shiftInfo IsNot Nothing Then
                        If Me.LastDate = ALTEVIA.Dates.Standard.EMPTYDATE Then
                            ' Anchors to the latest boundary at or before now, so the first send
                            ' waits for the next full boundary.
                            Me.LastDate = shiftInfo.lastStartTime(cmenot.FrequencyMinutes)
                        Else

                            If dtnow >= Me.LastDate.AddMinutes(cmenot.FrequencyMinutes) Then
                                ' Advances by exactly one period rather than to dtnow, so sends
                                ' stay on the shift's grid. After a long gap it catches up by one
                                ' period per tick.
                                Me.LastDate = Me.LastDate.AddMinutes(cmenot.FrequencyMinutes)
                                Me.ShouldRun = True

                                Return True
                            End If
                        End If
                    End If
                    Me.ShouldRun = False

                    Return False
                End Function

                ''' <summary>
                ''' Works out the same shift window, then returns the messages when the latest
                ''' period boundary is at least one period past LastDate. In that case LastDate is
                ''' set to dtnow rather than to the boundary; otherwise it returns an empty list.
                ''' </summary>
                Public Function CreateAlerts(ByVal shiftBuilder As ShiftBuilder, ByVal dtnow As Date) As List(Of DAL.OBJ.CurrentMessage)

                    Dim shiftInfo As ShiftBuilder.shiftInfo = Nothing
                    If Not Me.cmenot.UseCMShiftTimes Then
                        If Me.cmenot.ContainsTime(dtnow) Then
                            shiftInfo = New ShiftBuilder.shiftInfo(Me.cmenot.StartTime, Me.cmenot.EndTime, dtnow)
                        End If
                    Else
                        Dim sh As ShiftBuilder.shiftInfo = shiftBuilder.Getshiftinfo(dtnow)
                        shiftInfo = sh
                    End If

                    If shiftInfo IsNot Nothing Then
                        Dim lastdt As Date = shiftInfo.lastStartTime(cmenot.FrequencyMinutes)
                        If lastdt >= Me.LastDate.AddMinutes(Me.cmenot.FrequencyMinutes) Then
                            Me.LastDate = dtnow
                            Return GetMessages()
                        End If
                    End If

                    Return New List(Of DAL.OBJ.CurrentMessage)

                End Function


            End Class
            ''' <summary>
            ''' Groups sorted day-time rows into shifts. Consecutive rows join the same shift while
            ''' the shift's last row accepts the next one through ShouldAppendToMe.
            ''' </summary>
            Public Class ShiftBuilder
                Public _lst As New List(Of Shift)
                Public Sub New()

                End Sub
                ''' <summary>
                ''' Example: with sorted rows A, B, C, where A accepts B but B rejects C, the result
                ''' is the shifts [A, B] and [C].
                ''' </summary>
                Public Sub Buildshifts(ByVal lst As List(Of DAL.OBJ.CMeDayTime))
                    Me._lst.Clear()

                    ' Sorts the caller's list in place using the element type's default
                    ' comparison. CMeDayTime must therefore be comparable, or List.Sort throws
                    ' InvalidOperationException.
                    lst.Sort()
                    Dim s As New Shift
                    For Each d As DAL.OBJ.CMeDayTime In lst
                        Dim dint As DAL.OBJ.CMeDayTime = s.addToshift(d)
                        If dint IsNot Nothing Then
                            s.ADDED = True
                            Me._lst.Add(s)
                            s = New Shift
                            ' The rejected row seeds the new shift. Adding to an empty shift
                            ' always succeeds, so every stored shift has at least one row.
                            s.addToshift(d)
                        End If
                    Next
                    ' The last shift built is never marked ADDED inside the loop, so it is always
                    ' appended here. With an empty list, no Shift is added.
                    If lst.Count > 0 AndAlso s IsNot Nothing AndAlso Not s.ADDED Then
                        s.ADDED = True
                        Me._lst.Add(s)
                    End If

                End Sub

                ''' <summary>
                ''' Returns the first shift, in list order, whose window contains dtnow. Nothing
                ''' means no window, which IsTimeforrun treats as "not due".
                ''' </summary>
                Public Function Getshiftinfo(ByVal dtnow As Date) As shiftInfo

                    For Each s As Shift In Me._lst
                        Dim e As shiftInfo = s.getshiftinfo(dtnow)
                        If e.IsContained Then
                            Return e
                        End If
                    Next
                    Return Nothing
                End Function

                ''' <summary>
                ''' Same containment test as Getshiftinfo but only reports whether any shift
                ''' matches.
                ''' </summary>
                Public Function ShiftsContain(ByVal dtnow As Date) As Boolean
                    For Each l As Shift In Me._lst
                        If l.ShiftContains(dtnow) Then
                            Return True
                        End If
                    Next

                    Return False
                End Function

                ''' <summary>
                ''' Holds a shift window and the moment it was evaluated for. lastStartTime measures
                ''' from that moment back to the window start.
                ''' </summary>
                Public Class shiftInfo
                    Private _dtnow As Date
                    Public startofshift As Date = ALTEVIA.Dates.Standard.EMPTYDATE
                    Public endofshift As Date = ALTEVIA.Dates.Standard.EMPTYDATE
                    ''' <summary>
                    ''' Sets only the moment. The caller fills in startofshift and endofshift, as
                    ''' Shift.getshiftinfo does.
                    ''' </summary>
                    Public Sub New(ByVal dtnow As Date)
                        Me._dtnow = dtnow
                    End Sub

                    ''' <summary>
                    ''' Places only the time of day of start and end onto dtnow's date. A start not
                    ''' earlier than dtnow moves back a day, and an end not later moves forward a
                    ''' day. Example with dtnow 23:00, start 22:00 and end 06:00 on the same date:
                    ''' the window is 22:00 today to 06:00 tomorrow.
                    ''' </summary>
                    Public Sub New(ByVal startime As Date, ByVal endTime As Date, dtnow As Date)
                        If startime < dtnow Then
                            Me.startofshift = dtnow.Date + startime.TimeOfDay
                        Else
                            Me.startofshift = dtnow.Date.AddDays(-1) + startime.TimeOfDay
                        End If

                        If endTime > dtnow Then
                            Me.endofshift = dtnow.Date + endTime.TimeOfDay
                        Else
                            Me.endofshift = dtnow.Date.AddDays(1) + endTime.TimeOfDay
                        End If

                    End Sub

                    ''' <summary>
                    ''' Counts whole periods since the shift start, truncating. Start 08:00, moment
                    ''' 08:40, 15-minute period: 40/15 = 2.67, truncated to 2, giving 08:30. A
                    ''' period of zero divides to infinity, and CLng then throws OverflowException,
                    ''' so the frequency must be positive.
                    ''' </summary>
                    Public Function lastStartTime(ByVal regMin As Integer) As Date
                        Dim regTime As Long = regMin * TimeSpan.TicksPerMinute
                        Dim ticksbetween As Long = (Me._dtnow - Me.startofshift).Ticks
                        Dim times As Long = CLng(Math.Truncate(ticksbetween / regTime))

                        Return startofshift + (New TimeSpan(times * regTime))

                    End Function

                    ''' <summary>
                    ''' Both ends are inclusive, so a moment exactly at the shift end still counts
                    ''' as inside the window.
                    ''' </summary>
                    Public ReadOnly Property IsContained As Boolean
                        Get
                            If Me._dtnow >= Me.startofshift And Me._dtnow <= Me.endofshift Then
                                Return True
                            End If
                            Return False
                        End Get
                    End Property

                End Class

                ''' <summary>
                ''' A run of consecutive day-time rows. The first row supplies the start day and
                ''' time, and the last row supplies the end day and time.
                ''' </summary>
                Public Class Shift

                    Private _lst As New List(Of DAL.OBJ.CMeDayTime)
                    Public Sub New()

                    End Sub
                    Public ADDED As Boolean
                    ''' <summary>
                    ''' Returns Nothing when the row was accepted. Returns the row itself when
                    ''' rejected, which tells Buildshifts to close this shift and start another.
                    ''' </summary>
                    Public Function addToshift(ByVal cme As DAL.OBJ.CMeDayTime) As DAL.OBJ.CMeDayTime

                        If Me._lst.Count = 0 Then
                            Me._lst.Add(cme)
                            Return Nothing
                        End If

                        If Me._lst(Me._lst.Count - 1).ShouldAppendToMe(cme) Then
                            Me._lst.Add(cme)
                            Return Nothing
                        End If

                        Return cme
                    End Function

                    ''' <summary>
                    ''' dte1 is midnight of the Sunday that begins dtnow's week, since DayOfWeek
                    ''' counts Sunday as 0. Example: dtnow Wednesday 10:30 gives Sunday 00:00, and a
                    ''' first row with Day 1 and start 08:00 gives Monday 08:00.
                    ''' </summary>
                    Public Function getshiftinfo(ByVal dtnow As Date) As shiftInfo
                        Dim s As New shiftInfo(dtnow)
                        Dim dte1 As Date = DateAdd(DateInterval.Day, -dtnow.DayOfWeek, dtnow) - dtnow.TimeOfDay
                        s.startofshift = DateAdd(DateInterval.Day, Me._lst(0).Day, dte1) + Me._lst(0).StartTimeofDay
                        s.endofshift = DateAdd(DateInterval.Day, Me._lst(Me._lst.Count - 1).Day, dte1) + Me._lst(Me._lst.Count - 1).EndTimeofDay

                        Return s
                    End Function

                    ''' <summary>
                    ''' Repeats the week-anchored window calculation of getshiftinfo and returns the
                    ''' inclusive containment test directly.
                    ''' </summary>
                    Public Function ShiftContains(ByVal dtnow As Date) As Boolean
                        Dim dte1 As Date = DateAdd(DateInterval.Day, -dtnow.DayOfWeek, dtnow) - dtnow.TimeOfDay
                        Dim dte2 As Date = DateAdd(DateInterval.Day, Me._lst(0).Day, dte1) + Me._lst(0).StartTimeofDay
                        Dim dte3 As Date = DateAdd(DateInterval.Day, Me._lst(Me._lst.Count - 1).Day, dte1) + Me._lst(Me._lst.Count - 1).EndTimeofDay

                        If dtnow >= dte2 And dtnow <= dte3 Then
                            Return True
                        End If
                        Return False
                    End Function
                End Class

                End Class

        End Class

        ''' <summary>
        ''' Handles First_Card_Entry alerts. RunOnMainThread is empty here, so this handler works
        ''' only through the GetAttach and GetAlert overrides the base class calls.
        ''' </summary>
        Public Class TierFirstCardhandler
            Inherits AlertHandlerBase

            Friend Sub New(ByVal msgHandler As MessageHandler)
                MyBase.New(msgHandler)
            End Sub


            Friend Overrides Sub Refresh()
                MyBase.Refresh()
            End Sub

            Public Overrides Sub Init()
                MyBase.Init()
            End Sub

            Protected Overrides ReadOnly Property GetalertType As NMApp.AlertTypes
                Get
                    Return NMApp.AlertTypes.First_Card_Entry
                End Get
            End Property

            Public Overrides Sub RunOnMainThread(dtnow As Date)
            End Sub

            ''' <summary>
            ''' Checks the cached FirstCardFound flag first, so the database lookup and TierCall
            ''' save happen only while the flag is still false. The member group is returned as the
            ''' attachment only once a first card is confirmed.
            ''' </summary>
            Protected Overrides Function GetAttach(cm As DAL.OBJ.CurrentMessage, ByVal dtnow As Date) As Object
                If cm.MemberGroup_Parent Is Nothing Then Return Nothing

                If cm.FirstCardFound Then Return cm.MemberGroup_Parent

                Me.UpdateFirstCardCheck(cm)

                If cm.FirstCardFound Then
                    Return cm.MemberGroup_Parent
                End If

                Return Nothing
            End Function

            ''' <summary>
            ''' A MemberidInt of -1 skips the lookup and leaves FirstCardFound unchanged. When the
            ''' lookup confirms a first call, an incomplete TierCall is saved for that member and
            ''' group, timed at the wall clock.
            ''' </summary>
            Friend Sub UpdateFirstCardCheck(cm As DAL.OBJ.CurrentMessage)
                Dim mg As DAL.OBJ.MemberGroup = cm.MemberGroup_Parent
                If cm.MemberidInt <> -1 Then
                    cm.FirstCardFound = DAL.OBJ.TierCall.DB.IsFirstMemberCall(cm.MemberidInt)
                    If cm.FirstCardFound Then
                        Dim tc As New DAL.OBJ.TierCall
                        tc.VisitTime = Now()
                        tc.MemberGroup_Parent = mg
                        tc.Memberid = cm.MemberidInt
                        tc.IsComplete = False
                        DAL.OBJ.TierCall.DB.SaveObject(tc)
                    End If
                End If
            End Sub

            ''' <summary>
            ''' Keeps the base alert only when it lists the message's member group key. Otherwise no
            ''' alert is raised.
            ''' </summary>
            Protected Overrides Function GetAlert(cm As DAL.OBJ.CurrentMessage, dtnow As Date) As DAL.OBJ.Alert
                Dim al As DAL.OBJ.Alert = MyBase.GetAlert(cm, dtnow)

                If al IsNot Nothing AndAlso al.ContainsMemberGroupPk(cm.MemberGroup_ParentPK) Then Return al
                Return Nothing
            End Function


        End Class

        Partial Public Class CountMeFlowAlertHandler
            Inherits ServiceBase.MessageHandler.CurrentMessageHolderBase

            ''' <summary>
            ''' Prompt state for one count-me zone. ft is the last prompt time (EMPTYDATE means none
            ''' since the last reset), _promptcount counts the prompts sent, and a Nothing
            ''' _CmeWithSC means inactive. Each check method can clear maysend, but only
            ''' UpdateCmeCheckPromptTime can set it.
            ''' </summary>
            Private Class LastSend
                Private cmepk As Integer
                Private ft As Date = ALTEVIA.Dates.Standard.EMPTYDATE
                Friend LastDeadbandState As NMApp.Sensors.CountMe.DeadBandState = NMApp.Sensors.CountMe.DeadBandState.NoDeadband
                Private _promptcount As Integer
                Private _al As DAL.OBJ.Alert
                Private _CmeWithSC As CmewithStateChange
                Private _parent As CountMeFlowAlertHandler

                ''' <summary>
                ''' When False, at most one prompt goes out: the next update after a send cancels
                ''' the cycle.
                ''' </summary>
                Public PromptsRequired As Boolean = True
                Public Sub New(ByVal cme As DAL.OBJ.CMeZone, ByVal dtnow As Date, ByVal al As DAL.OBJ.Alert, ByVal parent As CountMeFlowAlertHandler)
                    cmepk = cme.PrimaryKey
                    ft = dtnow
                    Me.LastDeadbandState = cme.LastDeadbandState
                    Me._al = al
                    Me._parent = parent
                End Sub
                Friend Sub UdateTime(ByVal dtnow As Date)
                    ft = dtnow
                End Sub

                ''' <summary>
                ''' Does nothing while inactive, leaving maysend as it was. Otherwise it sends when
                ''' no prompt has gone out yet or PromptDelaySeconds have passed. Delay 60 with ft
                ''' at 10:00:00: 10:01:00 does not send because the test is strictly greater, while
                ''' 10:01:01 sends and increments the count.
                ''' </summary>
                Public Sub UpdateCmeCheckPromptTime(ByVal cme As DAL.OBJ.CMeZone, ByVal dtnow As Date, ByRef maysend As Boolean)

                    If Me._CmeWithSC Is Nothing Then Return

                    Me._CmeWithSC.SetCurrentCME(cme)
                    If Not Me.PromptsRequired Then
                        If ft <> ALTEVIA.Dates.Standard.EMPTYDATE Then
                            Cancel()
                            maysend = False
                            Exit Sub
                        End If
                    End If
                    If (dtnow > DateAdd(DateInterval.Second, Me._al.PromptDelaySeconds, ft) Or ft = ALTEVIA.Dates.Standard.EMPTYDATE) Then
                        Me._promptcount += 1
                        ft = dtnow
                        maysend = True
                    End If

                End Sub
                ''' <summary>
                ''' Requires an active wrapper from SetCMEClear, since it reads _CmeWithSC directly.
                ''' Acknowledgement resets the count and ft but keeps the wrapper, so prompting
                ''' restarts from a first prompt if the zone becomes unacknowledged.
                ''' </summary>
                Friend Sub CheckacknowledgeState(ByRef maysend As Boolean)
                    If Me._CmeWithSC.acknowledgedState = NMApp.Sensors.AcknowlegedState.Acknowledged Then
                        Me._promptcount = 0
                        ft = ALTEVIA.Dates.Standard.EMPTYDATE
                        maysend = False
                        Exit Sub
                    End If
                End Sub


                ''' <summary>
                ''' The test covers both NoAlarm and NoData as previous states. Cancelling also
                ''' drops the wrapper, so no further prompts follow until SetCMEClear.
                ''' </summary>
                Friend Sub CheckSatechangeswereInitialisationOnly(ByRef maysend As Boolean)
                    ' a zone pops into warning from no alarm- immediate
                    If Me._CmeWithSC.PreviousAlarmstate = NMApp.Sensors.AlarmState.NoAlarm Or Me._CmeWithSC.PreviousAlarmstate = NMApp.Sensors.AlarmState.NoData Then
                        If Me._CmeWithSC.CurrentAlarmState = NMApp.Sensors.AlarmState.Warning Then
                            Cancel()
                            maysend = False
                        End If
                    End If
                End Sub

                ''' <summary>
                ''' Example: with PromptCount 2 the cycle is cancelled once the count reaches 3.
                ''' </summary>
                Friend Sub CheckpromptcountMax(ByRef maysend As Boolean)
                    If Me._promptcount >= Me._al.PromptCount + 1 Then
                        Me.Cancel()
                        maysend = False
                        Exit Sub
                    End If
                End Sub

                Friend Function WasInitialised() As Boolean
                    Return False
                End Function

                ''' <summary>
                ''' Deactivates the cycle. With the wrapper gone, UpdateCmeCheckPromptTime becomes a
                ''' no-op until SetCMEClear supplies a new one.
                ''' </summary>
                Friend Sub Cancel()
                    Me._CmeWithSC = Nothing
                    ft = ALTEVIA.Dates.Standard.EMPTYDATE
                    Me._promptcount = 0
                End Sub

                ''' <summary>
                ''' Starts a fresh cycle with a new wrapper that snapshots the zone's current state
                ''' change. Clearing ft makes the next UpdateCmeCheckPromptTime send at once.
                ''' </summary>
                Public Sub SetCMEClear(ByVal cme As DAL.OBJ.CMeZone)
                    Me._CmeWithSC = New CmewithStateChange(cme)
                    _promptcount = 0
                    ft = ALTEVIA.Dates.Standard.EMPTYDATE
                End Sub

                ''' <summary>
                ''' Requires an active wrapper. The wrapper becomes the message's attachment, which
                ''' exposes FlowResultString through IFlowResultString. The time received is the
                ''' tick's dtnow, not the wall clock.
                ''' </summary>
                Public Function CreateAlert(al As DAL.OBJ.Alert, dtnow As Date) As DAL.OBJ.CurrentMessage

                    Dim cur As New DAL.OBJ.CurrentMessage(NMApp.OutMessageType.CountmeAlert)
                    DF.DebugWrite("creating alert for " & al.NotName)

                    Dim cms As New DAL.OBJ.ZoneSequence
                    cms.SequenceName = al.NotName

                    cur.Memberid = ""
                    cur.MemberName = ""
                    cur.Machine_IDString = al.NotName & " " & Me._CmeWithSC.GetAlarmNamefromState()
                    cur.Machine_ID = 0

                    cur.NotifyEvent_Parent = al.NotifyEvent_Parent
                    cur.Zone_Parent = Me._CmeWithSC.Zone_Parent
                    cur.ZoneSequence_Parent = New DAL.OBJ.ZoneSequence
                    cur.MemberGroup_Parent = Nothing

                    cur.Time_Received = dtnow
                    cur.Alert_Parent = al
                    cur.AlertAttachment = Me._CmeWithSC
                    cur.CustomMapping_ID3 = al.AlertType
                    Return cur
                End Function
            End Class
        End Class
    End Class

    Partial Public Class MessageHandler

        Partial Public Class CurMessageUpdateHandler
            ''' <summary>
            ''' Used to reach the owning handler's parent for user lookup.
            ''' </summary>
            Private _parent As ServiceBase.MessageHandler

            Private _lasttread As Date = ALTEVIA.Dates.Standard.EMPTYDATE

            Friend Sub New(ByVal parent As ServiceBase.MessageHandler)
                Me._parent = parent
            End Sub

            ''' <summary>
            ''' Throttled by the wall clock to one poll every two seconds. Between polls it returns
            ''' Nothing rather than an empty list, so callers must check for Nothing.
            ''' </summary>
            Friend Function GetNewMessages() As List(Of DAL.OBJ.CurrentMessage)
                ' The timestamp is updated before the query runs, so a query that throws still
                ' waits out the two seconds before the next try.
                If Me._lasttread.AddSeconds(2) < Now() Then
                    Me._lasttread = Now()
                    Dim lst As List(Of DAL.OBJ.CurMessageUpdate) = DAL.OBJ.CurMessageUpdate.DB.GetWithUserParents(NMApp.Messaging.CurrentMessageUpdateType.NormalMessage)
                    Dim curlst As New List(Of DAL.OBJ.CurrentMessage)
                    Dim user As DAL.OBJ.UserAvailable = Nothing
                    For Each l As DAL.OBJ.CurMessageUpdate In lst
                        If l.UserAvailable_Parent IsNot Nothing Then
                            user = Me._parent._parent.UsersHandler.GetUser(l.UserAvailable_Parent)
                        Else
                            user = Nothing
                        End If
                        curlst.Add(l.CreateCurrentMessage(user))
                        ' Each update is deleted right after it is converted, so each row is
                        ' returned once. If conversion throws partway, earlier rows are already
                        ' deleted and the remaining ones stay stored.
                        DAL.OBJ.CurMessageUpdate.DB.Delete(l)
                    Next
                    Return curlst
                Else
                    Return Nothing
                End If

            End Function
        End Class
    End Class


End Class
