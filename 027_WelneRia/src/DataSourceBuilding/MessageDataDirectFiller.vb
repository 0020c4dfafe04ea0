' Keeps one shared, lazily loaded in-memory copy of zones, zone sequences, machines, member
' groups, notification groups, notification events, users and scheduled events for building report
' data. Load fills every dictionary, FillList hands them to each message row, and the name helpers
' turn the id lists held in a ReportInfo into filter text. Load must run before the zone and name
' helpers, because only FillList triggers it. GetNEventnames stores selection flags on the shared
' event objects, and the nested NGlogic.Groupstring then reads those flags.
Imports DORMERIX
Imports NMDAL2
Imports SQLLib
Imports System.Collections.Generic
Imports System.Threading
Imports DAL.OBJ
Imports CR.CSV




Namespace DataSourceBuilding


    ''' <summary>
    ''' Singleton, because the constructor is private and Inst is the only way to obtain an
    ''' instance.
    ''' </summary>
    Public Class MessageDataDirectFiller


        ''' <summary>
        ''' False until Load finishes; FillList reads it to decide whether to load first.
        ''' </summary>
        Private _wasLoaded As Boolean = False

        Private Shared _inst As MessageDataDirectFiller
        Public Shared ReadOnly Property Inst() As MessageDataDirectFiller
            Get
                ' Created on first access to Inst and reused afterwards.
                If _inst Is Nothing Then
                    _inst = New MessageDataDirectFiller
                End If
                Return _inst
            End Get
        End Property

        Private Sub New()

        End Sub


        ''' <summary>
        ''' Load replaces each of these with the dictionary returned by its query, keyed by integer
        ''' id.
        ''' </summary>
        Private _dictZoneSequence As New Dictionary(Of Integer, ZoneSequence)
        Private _dictNMMachine As New Dictionary(Of Integer, NMMachine)
        Private _dictMemberGroup As New Dictionary(Of Integer, MemberGroup)
        Private _dictNotifyEvent As New Dictionary(Of Integer, NotifyEvLogic)
        Private _dictNMUser As New Dictionary(Of Integer, NMUser)
        Private _dictZone As New Dictionary(Of Integer, Zone)
        Private _dictNG As Dictionary(Of Integer, NGlogic)
        ReadOnly Property dictNotifyEvent() As Dictionary(Of Integer, NotifyEvLogic)
            Get
                Return _dictNotifyEvent
            End Get
        End Property
        Private _dictNotGroups As Dictionary(Of Integer, NotifyGroup)

        Public ReadOnly Property DictNotGroups() As Dictionary(Of Integer, NotifyGroup)
            Get
                ' Built from the events present at first access. Load resets it, so it is rebuilt
                ' after each reload.
                If _dictNotGroups Is Nothing Then
                    _dictNotGroups = NotifyEvent.BuildNotGroupDictionary(_dictNotifyEvent.Values, False)
                End If
                Return _dictNotGroups
            End Get
        End Property


        Private _dictSCHEvent As New Dictionary(Of Integer, ScheduledEvent)

        ''' <summary>
        ''' Pass bwithsleep as True to pause 100 ms after each of the eight loads, adding 800 ms in
        ''' total.
        ''' </summary>
        Public Sub Load(ByVal bwithsleep As Boolean)

            ' The old dictionaries are emptied before being replaced, so any reference obtained
            ' earlier through ZoneDict or a similar property becomes empty rather than stale.
            Me._dictZoneSequence.Clear()
            Me._dictNMMachine.Clear()
            Me._dictMemberGroup.Clear()
            Me._dictNotifyEvent.Clear()
            Me._dictNMUser.Clear()
            Me._dictZone.Clear()
            Me._dictNMUser.Clear()
            Me._dictSCHEvent.Clear()
            ' Dropped so DictNotGroups is rebuilt from the newly loaded events.
            _dictNotGroups = Nothing

            _dictSCHEvent = ScheduledEvent.DB.GetAllDictPK(Of Integer)(ScheduledEvent.Prop.Zone_Parent, Zone.Prop.Venue_Parent)
            If bwithsleep Then Thread.Sleep(100)

            _dictZone = Zone.DB.GetAllDictPK(Of Integer)("", "")
            If bwithsleep Then Thread.Sleep(100)

            Me._dictZoneSequence = ZoneSequence.DB.GetAllDictPK(Of Integer)(ZoneSequence.Prop.Zone_Parent, Zone.Prop.Venue_Parent)
            If bwithsleep Then Thread.Sleep(100)

            Me._dictNMMachine = NMMachine.DB.GetAllDictPK(Of Integer)(NMMachine.Prop.Zone_Parent, Zone.Prop.Venue_Parent)
            If bwithsleep Then Thread.Sleep(100)

            Me._dictMemberGroup = DAL.OBJ.MemberGroup.DB.GetAllDictPK(Of Integer)("", "")
            If bwithsleep Then Thread.Sleep(100)

            ' Notification groups have to be loaded before the events, because the loop below
            ' links each event to its group.
            _dictNG = DAL.OBJ.NotifyGroup.DB.GetAllDictPKOf(Of Integer, NGlogic)("", "")
            If bwithsleep Then Thread.Sleep(100)

            _dictNotifyEvent = NotifyEvent.DB.GetNotifyeventsForReports(Of NotifyEvLogic)()
            For Each o In _dictNotifyEvent.Values

                ' An event whose NotifyGroupId has no loaded group keeps no parent, joins no group
                ' and so never shows up in GetNEventnames text.
                If _dictNG.ContainsKey(o.NotifyGroupId) Then
                    o.NotifyGroup_Parent = _dictNG(o.NotifyGroupId)
                    _dictNG(o.NotifyGroupId).AddNotifyEvent(o)
                End If
            Next
            If bwithsleep Then Thread.Sleep(100)

            Me._dictNMUser = NMUser.DB.GetAllDictPK(Of Integer)("", "")
            If bwithsleep Then Thread.Sleep(100)


            ' Set only after every load succeeds, so an exception part-way through leaves the
            ' filler marked as unloaded.
            Me._wasLoaded = True
        End Sub

        ''' <summary>
        ''' Loads on first use without pauses, then gives every row the same shared dictionaries to
        ''' resolve its own ids against.
        ''' </summary>
        Public Sub FillList(ByVal lst As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect))

            If Not Me._wasLoaded Then Load(bwithsleep:=False)

            For Each i As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In lst
                i.SetMemberGroup(Me._dictMemberGroup)
                i.SetNMUser(Me._dictNMUser)
                i.SetNMMachine(Me._dictNMMachine)
                i.SetNotifyEvent(Me._dictNotifyEvent)
                i.SetZoneSequence(Me._dictZoneSequence)
                i.SetScheduledEvent(Me._dictSCHEvent)
            Next


        End Sub



        Public ReadOnly Property ZoneDict() As Dictionary(Of Integer, Zone)
            Get
                Return Me._dictZone
            End Get
        End Property

        Public ReadOnly Property NotifyGroupDict() As Dictionary(Of Integer, NGlogic)
            Get
                Return _dictNG
            End Get
        End Property

        Public ReadOnly Property MemberGroupDict() As Dictionary(Of Integer, MemberGroup)
            Get
                Return Me._dictMemberGroup
            End Get
        End Property

        ''' <summary>
        ''' Setting this to False makes the next FillList reload everything.
        ''' </summary>
        Public Property WasLoaded() As Boolean
            Get
                Return _wasLoaded
            End Get
            Set(value As Boolean)
                _wasLoaded = value
            End Set
        End Property


        ''' <summary>
        ''' Returns "All Zones" when every loaded zone id is in the list, and also when no zones are
        ''' loaded. Otherwise it joins the names of known ids in list order and skips unknown ids.
        ''' With zones {1:A, 2:B, 3:C}, [3,1] gives "C,A" and [1,2,3,9] gives "All Zones".
        ''' </summary>
        Public Function GetZoneNames(listint As List(Of Integer)) As String

            ' Every known zone id must be in the list for "All Zones".
            If _dictZone.Keys.All(Function(k) listint.Contains(k)) Then
                Return "All Zones"
            Else
                Dim cnt = 0
                Dim sret = ""
                For Each Id As Integer In listint
                    If _dictZone.ContainsKey(Id) Then
                        If cnt = 0 Then
                            sret = _dictZone(Id).ZoneName
                        Else
                            sret += "," & _dictZone(Id).ZoneName
                        End If
                        cnt += 1
                    End If
                Next
                Return sret
            End If

        End Function

        Public Function GetZoneNames(ByVal ri As ReportInfo) As String

            ' An empty ZoneInts means no zone filter was chosen.
            If ri.ZoneInts = "" Then
                Return "All Zones"
            Else
                Return Converter.GetChosenStringFromDict(Of Zone)(ri.ZoneInts, Me._dictZone, "All Zones")
            End If

        End Function

        ''' <summary>
        ''' Marks each loaded event as selected or not from ri.NotifyInts, then joins every group's
        ''' Groupstring. Those selection flags stay on the shared event objects until the next call.
        ''' </summary>
        Public Function GetNEventnames(ByVal ri As ReportInfo) As String

            Dim liint = Converter.Getlist(ri.NotifyInts)
            Dim allstr = "All Notifications Types"
            If ri.NotifyInts = "" Then
                Return allstr
            End If

            For Each o In _dictNotifyEvent.Values
                If liint.Contains(CInt(o.PrimaryKey)) Then
                    o.IsSelected = True
                Else
                    o.IsSelected = False

                End If

            Next
            Dim notifyname = ""

            ' Passed ByRef through every group so commas separate entries across groups. If group
            ' G has both its events selected and group H only d, the result is "G (Group) ,d".
            Dim cnt = 0
            For Each Id In _dictNG.Values
                notifyname += Id.Groupstring(cnt)
            Next
            Return notifyname

        End Function

        Public Function GetTiernames(ByVal ri As ReportInfo) As String

            Dim tierallstr = "All Tiers"
            If ri.TierInts = "" Then
            Else
                tierallstr = Converter.GetChosenStringFromDict(Of MemberGroup)(ri.TierInts, _dictMemberGroup, tierallstr)
            End If
            Return tierallstr

        End Function

        Public Function GetNotifyGroupsnames(ByVal ri As ReportInfo) As String


            ' No empty-string check here; the "All Notification Groups" fallback is left to the
            ' converter.
            Return Converter.GetChosenStringFromDict(Of NGlogic)(ri.NotGroupInts, _dictNG, "All Notification Groups")

        End Function


        ''' <summary>
        ''' Zone_Parent is set only for known zone ids and left untouched otherwise. This reads
        ''' _dictZone without loading, so it does nothing before Load.
        ''' </summary>
        Public Sub FillZoneParents(lst As List(Of CmeZoneData))
            For Each cm In lst
                If Me._dictZone.ContainsKey(cm.Zone_ID) Then
                    cm.Zone_Parent = Me._dictZone(cm.Zone_ID)
                End If
            Next

        End Sub
        ''' <summary>
        ''' Gathers each summary's _cm zone data, then applies the same zone lookup as
        ''' FillZoneParents.
        ''' </summary>
        Public Sub FillZoneParentsPeriod(lst As List(Of WelneRia.NewStuff.CmeDeviceRpt.CmePeriodSummary))
            Dim lstcm As New List(Of CmeZoneData)
            For Each i In lst
                lstcm.Add(i._cm)
            Next
            For Each cm In lstcm
                If Me._dictZone.ContainsKey(cm.Zone_ID) Then
                    cm.Zone_Parent = Me._dictZone(cm.Zone_ID)
                End If
            Next

        End Sub
        ''' <summary>
        ''' Event filter text on the first line and zone filter text on the second, separated by
        ''' CRLF.
        ''' </summary>
        Public Function GetFilterString(ByVal ri As ReportInfo) As String

            Dim sFilter = "" & Me.GetNEventnames(ri) & ControlChars.CrLf
            sFilter += "" & Me.GetZoneNames(ri)

            Return sFilter
        End Function


        ''' <summary>
        ''' Notification group that can describe its own selected events for report filter text.
        ''' </summary>
        Public Class NGlogic
            Inherits NotifyGroup

            ''' <summary>
            ''' Reports the base NotifyGroup type rather than NGlogic.
            ''' </summary>
            Public Overrides ReadOnly Property GetTypeLookup() As Type
                Get
                    Return GetType(NotifyGroup)
                End Get
            End Property

            ''' <summary>
            ''' A group with no events does not count as all selected, so Groupstring writes nothing for it.
            ''' </summary>
            Protected ReadOnly Property AllChildrenSelected() As Boolean
                Get
                    If NotifyEvent_List.Count = 0 Then Return False
                    For Each ne As NotifyEvLogic In NotifyEvent_List

                        If Not ne.IsSelected Then Return False

                    Next
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' True for a group with no events, though Groupstring has already ruled out the
            ''' all-selected case by then.
            ''' </summary>
            Protected ReadOnly Property NoChildrenSelected() As Boolean
                Get
                    For Each ne As NotifyEvLogic In NotifyEvent_List

                        If ne.IsSelected Then Return False

                    Next
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Writes "Gruppenname (Group)"
            ''' or writes list of single NotEvents if not all were selected
            ''' </summary>
            ''' <returns></returns>
            Public Function Groupstring(ByRef index As Integer) As String

                Dim ret As String = ""

                If AllChildrenSelected Then
                    If index > 0 Then
                        ret += ","
                    End If
                    index += 1
                    ret += GroupName & " (Group) "

                Else
                    If NoChildrenSelected Then
                        Return ""
                    End If

                    For Each nel As NotifyEvLogic In NotifyEvent_List
                        If nel.IsSelected Then
                            If index > 0 Then
                                ret += ","
                            End If
                            ret += nel.NotName
                            index += 1
                        End If
                    Next
                End If

                Return ret
            End Function


        End Class


        Public Class NotifyEvLogic
            Inherits NotifyEvent

            ''' <summary>
            ''' Set by GetNEventnames and read by the group's selection checks.
            ''' </summary>
            Public IsSelected As Boolean

            Public Overrides ReadOnly Property GetTypeLookup() As Type
                Get
                    Return GetType(NotifyEvent)
                End Get
            End Property

            ''' <summary>
            ''' Creates a plain NotifyGroup parent when none is set, then adds this event to that
            ''' parent's list.
            ''' </summary>
            Public Sub AddtoParentList()

                If NotifyGroup_Parent Is Nothing Then
                    NotifyGroup_Parent = New NotifyGroup
                End If
                NotifyGroup_Parent.NotifyEvent_List.Add(Me)

            End Sub
            ''' <summary>
            ''' Supplies an NGlogic when the NotifyGroup_Parent property object is requested, and
            ''' leaves all other properties to the base behaviour.
            ''' </summary>
            Public Overrides Function CreatePropertyObject(spropname As String, stype As Type) As Object
                If spropname = NotifyEvent.Prop.NotifyGroup_Parent.ToString Then
                    Return New NGlogic
                Else
                    Return MyBase.CreatePropertyObject(spropname, stype)
                End If
            End Function

        End Class
    End Class

End Namespace
