' Extends ReportInfo with filtering of message rows by the report's stored settings. The copy
' constructor takes over the base fields from an existing row, while FilterMessages chains the
' Friend filters over a list of MessageDataDirect: zones first, then events or notify groups, then
' days of week, then member and tier rules. Each filter returns the input list itself when its
' setting is empty and a new list otherwise, and the Filter field also carries a stored report
' definition.
Imports DAL.OBJ
Imports DAL.ArchOld.Objects.SqlDirect
Imports CR
Imports DORMERIX.Utilities

Namespace OverrideObjects
Public Class RILogic
    Inherits ReportInfo


    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copies each listed setting from ri one by one, so a setting added to ReportInfo is not
    ''' carried over unless it is added here.
    ''' </summary>
    Public Sub New(ri As ReportInfo)
        With ri
            Me.SummaryPeriod = .SummaryPeriod
            Me.ReportType = .ReportType
            Me.Grouping = .Grouping
            Me.ESCInts = .ESCInts
            Me.EscGroupInts = .EscGroupInts
            Me.ReportPeriod = .ReportPeriod
            Me.TimeGrouping = .TimeGrouping
            Me.ReportName = .ReportName
            Me.TimeofDay = .TimeofDay
            Me.DayofMonth = .DayofMonth
            Me.DayOfWeek = .DayOfWeek
            Me.MonthOfYear = .MonthOfYear
            Me.LastReportDate = .LastReportDate
            Me.NotGroupInts = .NotGroupInts
            Me.ZoneInts = .ZoneInts
            Me.NotifyInts = .NotifyInts
            Me.AppEventInts = .AppEventInts
            Me.DayOfWeekEnumVals = .DayOfWeekEnumVals
            Me.TierInts = .TierInts
            Me.GroupInts = .GroupInts
            Me.ProdInts = .ProdInts
            Me.ShowDetails = .ShowDetails
            Me.ShowParts = .ShowParts
            Me.ReservedInt = .ReservedInt
            Me.ReportInfoUser_list = .ReportInfoUser_list
            Me.Filter = .Filter
            Me.ReservedBool = .ReservedBool
        End With
    End Sub
    ''' <summary>
    ''' Gives the base ReportInfo type instead of this object's own type, so anything using this
    ''' property sees a plain ReportInfo.
    ''' </summary>
    Public Overrides ReadOnly Property GetTypeLookup As Type
        Get
            Return GetType(ReportInfo)
        End Get
    End Property

    ''' <summary>
    ''' Get the report definition if any stored in this report info
    ''' </summary>
    ''' <returns></returns>
    Public Function GetReportDefinition() As CallModel.ReportDefinition
        Return CallModel.ReportDefinition.FromStorageString(Me.Filter)
    End Function

    ''' <summary>
    ''' Store a report definition
    ''' </summary>
    ''' <param name="def">The ReportDefinition</param>
    Public Sub SetReportDefinition(def As CallModel.ReportDefinition)
        ' A missing or empty definition is stored as an empty string, so the Filter field never
        ' holds a serialized empty definition.
        Me.Filter = If(def Is Nothing OrElse def.IsEmpty, "", def.ToStorageString())
    End Sub
    Public Function DayFilter(sdefault As String) As String
        ' With no days chosen the caller's default text is returned; otherwise the chosen values
        ' are turned into day names, with sdefault passed on as well.
        If Me.DayOfWeekEnumVals = "" Then
            Return sdefault
        Else
            Return EnumHolder.GetNamesFromChosenstring(Of NMApp.Reports.RoprtDaysofWek)(_DayOfWeekEnumVals, sdefault)
        End If
    End Function

    Function FilterMessages(lstMessage As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)

        ' Zones are always narrowed first; chosen events then take precedence, and notify groups
        ' are only applied when no events are set.
        lstMessage = FilterByZones(lstMessage)
        If Me.NotifyInts <> "" Then
            lstMessage = FilterbyEvents(lstMessage)
        Else
            lstMessage = FilterByNotifyGroups(lstMessage)
        End If

        lstMessage = FilterByDaysOfweek(lstMessage)
        'member stuff
        'tier
        If Me.IncludeOnlyMembers Then
            ' Members-only drops messages without a member id before the tier filter; when it is
            ' off, tiers only apply to tier reports, so a tier report without members-only still
            ' keeps messages with no member id if their MemberGroup_ID is in TierInts.
            lstMessage = FilterByMemberid(lstMessage)
            lstMessage = FilterByTier(lstMessage)

        Else
            If Me.ReportType = NMApp.Reports.ReportTypes.TierReport Then
                lstMessage = FilterByTier(lstMessage)
            End If
        End If
        Return lstMessage
    End Function
    Friend Function FilterByZones(lstMessage As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        If Me.ZoneInts Is Nothing OrElse Me.ZoneInts.Length = 0 Then
            Return lstMessage
        End If
        'note here instance of an object added to this class several years ago. Good use of
        'object oriented programming Better to add a function to this class than change the
        ' basic reportinfo that already has 100 checks on Zoneints.
        Dim dictZ = DataSourceBuilding.MessageDataDirectFiller.Inst.ZoneDict
        Dim lstz = PropertyConverter.GetIntlistFromString(Me.ZoneInts)
        ' Choosing as many zones as the zone dictionary holds counts as all zones and returns the
        ' list unchanged; e.g. with 5 zones known, picking 5 keeps every message, picking 2 keeps
        ' only messages whose ZoneId is one of those 2. Only the counts are compared, not which
        ' ids were picked.
        If lstz.Count <> dictZ.Count Then
            Dim reslist As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
            For Each md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In lstMessage
                If lstz.Contains(md.ZoneId) Then
                    reslist.Add(md)
                End If
            Next
            Return reslist
        Else
            Return lstMessage
        End If
    End Function
    Friend Function FilterByNotifyGroups(lstMessage As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        If Me.NotGroupInts Is Nothing OrElse Me.NotGroupInts.Length = 0 Then
            Return lstMessage
        End If

        'note here instance of an object added to this class several years ago. Good use of
        'object oriented programming Better to add a function to this class than change the
        ' basic reportinfo that already has 100 checks on Zoneints.
        Dim dictZ = DataSourceBuilding.MessageDataDirectFiller.Inst.NotifyGroupDict
        Dim lstz = PropertyConverter.GetIntlistFromString(Me.NotGroupInts)
        ' Same rule as zones: as many groups as NotifyGroupDict holds means no filtering,
        ' otherwise messages are kept by NotifyGroupId.
        If lstz.Count <> dictZ.Count Then
            Dim reslist As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
            For Each md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In lstMessage
                If lstz.Contains(md.NotifyGroupId) Then
                    reslist.Add(md)
                End If
            Next
            Return reslist
        Else
            Return lstMessage
        End If
    End Function
    Friend Function FilterbyEvents(lstMessage As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        Dim lstR As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        ' An empty setting returns the input list itself; otherwise a new list holds the messages
        ' whose NotifyEvent_ID is among the chosen ids.
        If Me.NotifyInts = "" Then
            Return lstMessage
        End If

        Dim lstzone = PropertyConverter.GetIntlistFromString(Me.NotifyInts)
        For Each md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In lstMessage
            If lstzone.Contains(md.NotifyEvent_ID) Then
                lstR.Add(md)
            End If

        Next
        Return lstR
    End Function
    Friend Function FilterByDaysOfweek(lstMessage As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        Dim lstR As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        If Me.DayOfWeekEnumVals = "" Then
            Return lstMessage
        End If

        Dim lstday = PropertyConverter.GetIntlistFromString(Me.DayOfWeekEnumVals)
        ' Seven or more chosen days cover the whole week, so nothing is removed; e.g. values 1 and
        ' 2 keep only messages whose Time_Received.DayOfWeek converts to 1 or 2.
        If lstday.Count >= 7 Then
            Return lstMessage
        End If
        For Each md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In lstMessage

            If lstday.Contains(md.Time_Received.DayOfWeek) Then
                lstR.Add(md)
            End If

        Next
        Return lstR
    End Function
    Friend Function FilterByTier(lstMessage As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        ' An empty TierInts keeps every message; otherwise only messages whose MemberGroup_ID is
        ' chosen are kept, and the Else branch adds nothing to the result.
        If Me.TierInts <> "" Then
            Dim lstR As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
            Dim lstTier = PropertyConverter.GetIntlistFromString(Me.TierInts)
            For Each md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In lstMessage
                If lstTier.Contains(md.MemberGroup_ID) Then
                    lstR.Add(md)
                Else
                    Select Case md.MemberGroup_ID
                        Case 0
                        Case Else
                            Dim bstopher = 1
                    End Select
                End If

            Next
            Return lstR
        Else
            Return lstMessage
        End If


    End Function
    Friend Function FilterByMemberid(lstMessage As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        ' Does nothing unless members-only is set; then a message is kept only if its MemberId is
        ' neither empty nor "0".
        If Me.IncludeOnlyMembers = False Then
            Return lstMessage
        End If
        Dim reslist As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        For Each md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In lstMessage
            If md.MemberId <> "" And md.MemberId <> "0" Then
                reslist.Add(md)
            End If
        Next

        Return reslist
    End Function
End Class
End Namespace
