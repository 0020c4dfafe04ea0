' Loads message records for a date range from the current table and from archive tables, attaches
' lookup objects to each record from dictionaries cached by Init, and returns only received
' messages whose notify event has dispatch complete set to On. One shared instance holds the
' caches. GetMessageDataandArchived needs Init to have run first, because it reads those
' dictionaries without null checks and would throw a NullReferenceException on Nothing. MDD
' extends the message record with the resolved parent objects and with derived timings and flags
' for reports. SummaryCombo maps a person number to a grouper so a user name can be looked up.
Imports NMApp
Imports NMApp.MessageParts
Imports NMApp.Misc
Imports SQLLib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports NMDAL2.Viewmods
Imports System.Runtime
Imports NMDAL2
Imports NMDAL2.DAL.OBJ
Imports EmailReportLogic.ERLX
Imports NMApp.Reports
Imports NMApp.NmAPPX.Reports
Imports NMDAL2.ArchOld
Imports NMDAL2.ArchOld.Reports
Imports EmailReportLogic.ERLX.Monthly
Imports EmailReportLogic.Archiving
Imports EmailReportLogic.ERLX.DataSource.Messagbuilder

Namespace ERLX.DataSource
    Partial Public Class Messagbuilder
        ''' <summary>
        ''' Creates the single instance on first read and returns that same instance afterwards.
        ''' </summary>
        Public Shared ReadOnly Property Inst As Messagbuilder
            Get
                If _inst Is Nothing Then _inst = New Messagbuilder
                Return _inst
            End Get
        End Property
        ''' <summary>
        ''' Message record whose parent objects are filled in by GetMessageDataandArchived; the name
        ''' and timing properties below read those parents and the raw times.
        ''' </summary>
        Public Class MDD
            Inherits DAL.ArchOld.Objects.SqlDirect.MessageDataDirect
            Public Overrides Property NotifyEvent As DAL.OBJ.NotifyEvent
            Public Property WasTimedOut As Boolean
            Public Property EscalationGroup_Parent As DAL.OBJ.EscalationGroup
            ''' <summary>
            ''' Sets WasTimedOut only when the last key in the Escalations CSV equals the key of the
            ''' last escalation in the parent group, and that escalation is TimedOut. Example:
            ''' Escalations "3,7,9", and the group list ends with key 9 of type TimedOut, so the
            ''' flag becomes True. The method never clears the flag, and it does nothing until
            ''' EscalationGroup_Parent has been set.
            ''' </summary>
            Public Overloads Sub SetWasTimedOut()
                Dim EscalationsList =
                    GetCSVIntList(Escalations)
                If EscalationsList.Count > 0 Then
                    If EscalationGroup_Parent IsNot Nothing Then
                        Dim escalationList = EscalationGroup_Parent.Escalation_List
                        If escalationList.Count > 0 Then
                            ' Only the last elements are compared, so the order of the group's
                            ' Escalation_List decides the result.
                            If escalationList.Last.PrimaryKey = EscalationsList.Last Then
                                If escalationList.Last.EscalationType = EscalationType.TimedOut Then
                                    WasTimedOut = True
                                End If
                            End If

                        End If
                    End If
                End If
            End Sub
            Public ReadOnly Property WasClosedorTimedout As Boolean
                Get
                    ' Uses Or rather than OrElse, so both properties are always evaluated.
                    Return WasTimedOut Or WasClosedWithNoAcknowlegement
                End Get
            End Property
            ''' <summary>
            ''' True only for a message that was never acknowledged and was removed manually. When
            ''' it was not cancelled, any definition except the two named ones counts. When it was
            ''' cancelled, only ManualFalseAlarm counts.
            ''' </summary>
            Public ReadOnly Property WasClosedWithNoAcknowlegement As Boolean
                Get

                    ' The zero OLE Automation date serves as the "unset" value for every time
                    ' field in this class.
                    If TimeAcknowleged <> Date.FromOADate(0) Then
                        Return False
                    End If
                    If Me.CancelSource = CancelSources.None Then
                        If Me.ManualRemove Then
                            ' Exact string comparison; And evaluates both sides.
                            If Me.Definition <> "VISUAL ASSESSMENT" And
             Me.Definition <> "VERBAL COMMUNICATION" Then
                                Return True
                            End If
                        End If
                    Else
                        If Me.ManualRemove Then
                            If Me.CancelSource = CancelSources.ManualFalseAlarm Then
                                Return True
                            End If
                        End If
                    End If
                    Return False

                End Get
            End Property
            ''' <summary>
            ''' True when the message's user is in any of the given group keys; an empty list gives
            ''' False. NMUser_Parent must already be set, or this throws.
            ''' </summary>
            Public Function ContainsUser(UserGroupPKslst As List(Of Integer)) As Boolean
                Dim lst = NMUser_Parent.UserGroupList
                For Each u In lst
                    If UserGroupPKslst.Contains(u.PrimaryKey) Then Return True
                Next
                Return False
            End Function
            ''' <summary>
            ''' Reports MDD as the lookup type instead of the base record type.
            ''' </summary>
            Public Overrides ReadOnly Property GetTypeLookup As Type
                Get
                    Return GetType(MDD)
                End Get
            End Property

            Public ReadOnly Property MemberGroupname As String
                Get
                    If Me.MemberGroup_Parent IsNot Nothing Then
                        Return Me.MemberGroup_Parent.GroupName
                    Else
                        ' Messages with no resolved member group show this label, while the other
                        ' member-group properties return an empty string.
                        Return "Non Member"
                    End If
                End Get
            End Property
            Public ReadOnly Property MemberGroupIdentifier As String
                Get
                    If Me.MemberGroup_Parent IsNot Nothing Then
                        Return Me.MemberGroup_Parent.GroupIdentifier
                    Else
                        Return ""
                    End If
                End Get
            End Property
            Public ReadOnly Property MemberGroupNum As String
                Get
                    If Me.MemberGroup_Parent IsNot Nothing Then
                        Return Me.MemberGroup_Parent.GroupNum
                    Else
                        Return ""
                    End If
                End Get
            End Property
            Public Property MemberGroup_Parent As DAL.OBJ.MemberGroup
            Public Property NMUser_Parent As DAL.OBJ.NMUser

            Public Property Zone_Parent As DAL.OBJ.Zone
            Public ReadOnly Property Zone As String
                Get
                    If Me.Zone_Parent IsNot Nothing Then
                        Return Me.Zone_Parent.ZoneName
                    Else
                        Return ""
                    End If
                End Get
            End Property

            Public ReadOnly Property NMUser As String
                Get
                    If Me.NMUser_Parent IsNot Nothing Then
                        Return Me.NMUser_Parent.NMUserName
                    Else
                        Return ""
                    End If
                End Get
            End Property
            Public ReadOnly Property WasReceived As Boolean
                Get
                    Return Me.Time_Received <> Date.FromOADate(0)
                End Get
            End Property
            Public ReadOnly Property WasFinalised As Boolean
                Get
                    Return Me.TimeFinalised <> Date.FromOADate(0)
                End Get
            End Property


            ''' <summary>
            ''' Fills an unset notify time with the receive time. Without this, QueueTimeMinutes
            ''' would measure from the zero date and give a huge negative value. Example: received
            ''' 10:00 and notify unset gives a notify time of 10:00 and a queue of 0.
            ''' </summary>
            Friend Sub SetmaxTimes()
                If Me.Time_Notified = Date.FromOADate(0) Then
                    Me.Time_Notified = Me.Time_Received
                End If
            End Sub
            Public ReadOnly Property QueueTimeMinutes As Double
                Get
                    ' Example: received 10:00 and notified 10:05 gives 5.0.
                    Return (Time_Notified - Time_Received).TotalMinutes
                End Get
            End Property
            Public ReadOnly Property ResponseTimeMinutes As Double
                Get
                    ' When TimeFinalised is unset, the result is a large negative number, so
                    ' WasFinalised tells whether this value means anything.
                    Return (TimeFinalised - Time_Notified).TotalMinutes
                End Get
            End Property
            Public ReadOnly Property [Event] As Integer
                Get
                    ' Always 1, so summing it over a list gives the number of messages.
                    Return 1
                End Get
            End Property
        End Class
        Partial Public Class SummaryCombo
            Public totaveragets As TimeSpan
            Public Sub New()
                ' Starts with an empty map from person number to grouper.
                dict = New Dictionary(Of Long, MDDSummary.Grouper)
            End Sub
            Friend Sub AddGrouper(gr As MDDSummary.Grouper, personNum As Long)
                ' The first grouper added for a person is kept; later ones for the same number are
                ' ignored.
                If Not dict.ContainsKey(personNum) Then
                    dict.Add(personNum, gr)
                End If
            End Sub
            Public Function Getusername(personNum As Long) As String
                If dict.ContainsKey(personNum) Then
                    Return dict(personNum).UserName
                Else : Return ""
                End If
            End Function
        End Class

        Private Shared _inst As Messagbuilder
        ''' <summary>
        ''' The caches use Object keys, so a lookup matches only when the boxed ID has the same type
        ''' and value as the key the DAL stored.
        ''' </summary>
        Private _dictNe As Dictionary(Of Object, DAL.OBJ.NotifyEvent)
        Private _dictNMUser As Dictionary(Of Object, DAL.OBJ.NMUser)
        Private _dictZone As Dictionary(Of Object, DAL.OBJ.Zone)
        Private _dictMG As Dictionary(Of Object, DAL.OBJ.MemberGroup)
        Private _si As DAL.OBJ.SiteInfo
        ''' <summary>
        ''' Escalation groups keyed by primary key. Unlike the other caches, this one is never
        ''' replaced, so a repeated Init only adds groups that are new.
        ''' </summary>
        Private _dicteg As New Dictionary(Of Integer, DAL.OBJ.EscalationGroup)
        Private _NotifygroupCount As Integer
        Private _dictug As New Dictionary(Of Object, DAL.OBJ.UserGroup)
        Public ReadOnly Property NotifygroupCount As Integer
            Get
                Return _NotifygroupCount
            End Get
        End Property
        Public ReadOnly Property OpeningTime As TimeSpan
            Get
                Return Me._si.TimeSiteOpen.TimeOfDay
            End Get
        End Property
        Public Function GetGroupNames(groups As String) As String
            Dim nms = GetCSVIntList(groups)
            Dim str As String = ""
            ' The "all" text is chosen by count alone, without checking which IDs are listed.
            ' Before Init this dictionary is empty, so an empty CSV also yields it.
            If nms.Count = _dictug.Count Then Return "Includes All User Groups"
            ' Unknown IDs are skipped. Example: "2,5" with groups 2 "Day" and 5 "Night" out of 3
            ' in total gives "User Groups Included : Day,Night".
            For i = 0 To nms.Count - 1
                If _dictug.ContainsKey(nms(i)) Then
                    If str = "" Then
                        str = _dictug(nms(i)).GroupName
                    Else : str = str & "," & _dictug(nms(i)).GroupName
                    End If
                End If
            Next
            Return "User Groups Included : " & str
        End Function
        Public Sub Init()
            ' Each call reloads every cache except _dicteg, replacing the previous dictionaries.
            Me._NotifygroupCount = DAL.OBJ.NotifyGroup.DB.Getall.Count
            Me._si = DAL.OBJ.SiteInfo.DB.GetSiteInfo
            Me._dictNe = DAL.OBJ.NotifyEvent.DB.GetallwithNGParent
            Me._dictNMUser = DAL.OBJ.NMUser.DB.GetAllDict
            Me._dictZone = DAL.OBJ.Zone.DB.GetAllDict
            Me._dictMG = DAL.OBJ.MemberGroup.DB.GetAllDict
            Me._dictug = DAL.OBJ.UserGroup.DB.GetAllDict

            For Each d In DAL.OBJ.EscalationGroup.DB.GetAllandChildren
                ' If two groups share a primary key, the first one is kept.
                If Not _dicteg.ContainsKey(d.PrimaryKey) Then
                    _dicteg.Add(d.PrimaryKey, d)
                End If

            Next

        End Sub
        Public ReadOnly Property Needsinit As Boolean
            Get
                ' Checks only the notify-event cache, because Init always sets it together with
                ' the others.
                Return (Me._dictNe Is Nothing)
            End Get
        End Property
        Public Function GetMessageDataandArchived(startdate As Date, enddate As Date, dtnow As Date) As List(Of MDD)
            Dim lst As New List(Of MDD)
            ' The table list is refreshed relative to dtnow before it is asked which tables cover
            ' the range.
            ArchTableHolder.Inst.RefreshIfNeeded(dtnow)
            Dim lstF = ArchTableHolder.Inst.GetTableDataBetweenDates(startdate, enddate, dtnow)

            ' Each segment is read either from the current table or from one archive table. lst is
            ' passed in and returned, so rows from every segment accumulate into one list.
            For Each ds In lstF
                If ds.IsCurrent Then
                    lst = DAL.SelbeNorX.ArchOld.ArchivedData.MessageData.MessageDataArchivingX.Inst.GetCurrentMDataByDateReceivedOf(Of MDD)(ds.StartDate, ds.EndDate, lst)
                Else : lst = DAL.SelbeNorX.ArchOld.ArchivedData.MessageData.MessageDataArchivingX.Inst.GetArchivedMessageDataof(Of MDD)(ds.TableName, ds.StartDate, ds.EndDate, lst)
                End If
            Next



            Dim lstNm As New List(Of MDD)
            Dim ne As DAL.OBJ.NotifyEvent
            Dim eg As DAL.OBJ.EscalationGroup = Nothing
            For Each m In lst
                ' Messages with an unset receive time are dropped.
                If m.WasReceived Then
                    m.SetmaxTimes()
                    If Me._dictNMUser.ContainsKey(m.NMUser_ID) Then
                        m.NMUser_Parent = Me._dictNMUser(m.NMUser_ID)
                    End If
                    If Me._dictZone.ContainsKey(m.Zone_ID) Then
                        m.Zone_Parent = Me._dictZone(m.Zone_ID)
                    End If
                    If Me._dictNe.ContainsKey(m.NotifyEvent_ID) Then
                        ne = Me._dictNe(m.NotifyEvent_ID)
                        ' Only events with dispatch complete On are attached. For other events
                        ' NotifyEvent stays unset, so the check at the end of this block leaves
                        ' them out.
                        If ne.Dispath_Complete = ServiceONOFF.On Then
                            m.NotifyEvent = ne
                        End If
                        ' The group is taken from the event even when the event is not attached.
                        eg = ne.EscalationGroup_Parent
                    End If

                    If Me._dictMG.ContainsKey(m.MemberGroup_ID) Then
                        m.MemberGroup_Parent = Me._dictMG(m.MemberGroup_ID)
                    End If
                    If m.NotifyEvent IsNot Nothing Then


                        ' Uses the copy of the group cached in _dicteg, found by the event group's
                        ' key, rather than the event's own object.
                        If eg IsNot Nothing Then
                            If Me._dicteg.ContainsKey(eg.PrimaryKey) Then
                                m.EscalationGroup_Parent = Me._dicteg(eg.PrimaryKey)
                            End If
                        End If

                        ' Only received messages with an attached notify event reach the result.
                        lstNm.Add(m)

                    End If
                End If

            Next

            Return lstNm
        End Function

    End Class

End Namespace
