' Stores one scheduled report definition (table ReportInfos) with its schedule, filters and
' recipients. The schedule is ReportPeriod plus TimeofDay, DayOfWeek, DayofMonth and MonthOfYear.
' IsApplicable decides which of those fields matter for the chosen period, and the display strings
' are blank for the rest. Filters are comma-separated id strings, which GetShortlistFromString
' turns into number lists. Recipients are ReportInfoUser links: SaveEmailUsersfrom creates them
' from ReportNMUsers, and GetEmailusrs reads them back, loading from the database only while the
' list is Nothing. Saving goes through the shared ReportInfoSv instance.
Imports System.ComponentModel.DataAnnotations
Imports GPI
Imports NMApp
Imports NMApp.Misc


Imports NMApp.Reports
Imports SQLLib


Namespace OBJ
    Public Class ReportInfo : Inherits SqlObject : Implements IREportInfoBase, DevReportSettings.IReportDataNoStartDate
        Private Shared _Prop As XProp
        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property
        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "ReportInfos"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "ReportInfo_ID"
            End Get
        End Property

        ''' <summary>
        ''' Fills DayOfWeekEnumVals with every day GetDays yields, as comma-separated numbers. VB
        ''' converts each DayOfWeek to its numeric text, so Sunday and Monday would give "0,1".
        ''' </summary>
        Sub New()

            Dim i As Integer = 0
            For Each d As DayOfWeek In DaysOftheWeek.GetDays
                ' The first day starts the string without a leading comma, and each later day is
                ' appended after one.
                If i = 0 Then
                    _DayOfWeekEnumVals = d


                Else
                    _DayOfWeekEnumVals &= "," & d
                End If
                i += 1

            Next
        End Sub
        ''' <summary>
        ''' ReservedBool backs both IncludeOnlyMembers and ShowOnlyMachineGroupCancellations, so
        ''' setting either one changes the other.
        ''' </summary>
        Public Property ReservedBool As Boolean Implements IREportInfoBase.ReservedBool
        Public Property Filter As String = "" Implements IREportInfoBase.Filter
        Public Overridable Property SummaryPeriod As CmeReportperiods = CmeReportperiods.Monthly Implements IREportInfoBase.SummaryPeriod
        Public Property ReservedInt As Integer Implements IREportInfoBase.ReservedInt
        Private _ShowParts As ReportParts = ReportParts.All
        Public Overridable Property ShowParts As ReportParts Implements IREportInfoBase.ShowParts
            Get
                Return _ShowParts
            End Get
            Set(value As ReportParts)
                _ShowParts = value
            End Set
        End Property

        Public Property ShowDetails As Boolean = True Implements IREportInfoBase.ShowDetails

        ''' <summary>
        ''' The properties ending in Ints hold comma-separated id lists, where empty means none.
        ''' GetShortlistFromString parses them.
        ''' </summary>
        Public Property ProdInts As String = ""
        Public Property GroupInts As String = ""
        Protected _TierInts As String = ""
        Public Overridable Property TierInts As String
            Get
                Return Me._TierInts
            End Get
            Set(ByVal value As String)
                Me._TierInts = value
            End Set
        End Property
        Protected _DayOfWeekEnumVals As String = ""
        Public Property DayOfWeekEnumVals As String
            Get
                Return Me._DayOfWeekEnumVals
            End Get
            Set(ByVal value As String)
                Me._DayOfWeekEnumVals = value
            End Set
        End Property


        Protected _AppEventsInts As String = ""
        Public Property AppEventInts As String
            Get
                Return Me._AppEventsInts
            End Get
            Set(ByVal value As String)
                Me._AppEventsInts = value
            End Set
        End Property

        Protected _ZoneInts As String = ""
        Public Property ZoneInts As String
            Get
                Return Me._ZoneInts
            End Get
            Set(ByVal value As String)
                Me._ZoneInts = value
            End Set
        End Property
        Public Property NotifyInts As String = ""
        Protected _NotGroupInts As String = ""
        Public Overridable Property NotGroupInts As String
            Get
                Return Me._NotGroupInts
            End Get
            Set(ByVal value As String)
                Me._NotGroupInts = value
            End Set
        End Property

        ''' <summary>
        ''' Backing field of LastReportDate; it starts at Dates.Standard.EMPTYDATE.
        ''' </summary>
        Private _NextReportDate As DateTime = Dates.Standard.EMPTYDATE



        Public Property LastReportDate As DateTime Implements DevReportSettings.IReportDataNoStartDate.LastReportDate
            Set(value As DateTime)
                _NextReportDate = value
            End Set
            Get
                Return _NextReportDate
            End Get
        End Property
        <Required(ErrorMessage:="Please enter a report email name")>
        Public Property ReportName As String


        Protected _ReportType As ReportTypes
        Public Overridable Property ReportType As ReportTypes Implements IREportInfoBase.ReportType
            Get
                Return Me._ReportType
            End Get
            Set(ByVal value As ReportTypes)
                Me._ReportType = value
            End Set
        End Property
        ''' <summary>
        ''' Reads as Nothing while ReportType is Escalations. The stored value is kept and comes
        ''' back if the report type changes.
        ''' </summary>
        Protected _Grouping As MessageData.PropertyGrouping
        Public Overridable Property Grouping As MessageData.PropertyGrouping
            Get
                If _ReportType = ReportTypes.Escalations Then
                    Return Nothing
                Else
                    Return _Grouping
                End If
            End Get
            Set(ByVal value As MessageData.PropertyGrouping)
                Me._Grouping = value
            End Set
        End Property
        Protected _ESCInts As String = ""
        Public Overridable Property ESCInts As String
            Get
                Return Me._ESCInts
            End Get
            Set(ByVal value As String)
                Me._ESCInts = value
            End Set
        End Property
        Protected _EscGroupInts As String = ""
        Public Overridable Property EscGroupInts As String
            Get
                Return Me._EscGroupInts
            End Get
            Set(ByVal value As String)
                Me._EscGroupInts = value
            End Set
        End Property
        Protected _ReportPeriod As DevReportSettings.ReportPeriods = DevReportSettings.ReportPeriods.Daily
        Public Overridable Property ReportPeriod As DevReportSettings.ReportPeriods
            Get
                Return Me._ReportPeriod
            End Get
            Set(ByVal value As DevReportSettings.ReportPeriods)
                Me._ReportPeriod = value

            End Set
        End Property

        ''' <summary>
        ''' Nothing means not yet loaded, and GetEmailusrs loads it from the database in that case.
        ''' An empty list is taken as final and is not reloaded.
        ''' </summary>
        Private _ReportInfoUser_list As List(Of ReportInfoUser)
        Public Property ReportInfoUser_list As List(Of ReportInfoUser)
            Get
                Return _ReportInfoUser_list
            End Get
            Set(ByVal value As List(Of ReportInfoUser))
                _ReportInfoUser_list = value

            End Set
        End Property


        Protected _TimeofDay As DateTime = Dates.Standard.EMPTYDATE
        Public Property TimeofDay As DateTime Implements DevReportSettings.IReportDataNoStartDate.TimeofDay
            Get
                Return Me._TimeofDay

            End Get
            Set(ByVal value As DateTime)
                Me._TimeofDay = value

                ' Of the setters here, only this one reports its change by name through
                ' OnValueChanged.
                OnValueChanged(Prop.TimeofDay)
            End Set
        End Property

        ''' <summary>
        ''' Starts at 1 and has no range check here. A bad day only shows up when GetNotionalDate
        ''' builds a date.
        ''' </summary>
        Protected _DayofMonth As Short = 1
        Public Overridable Property DayofMonth As Short Implements DevReportSettings.IReportDataNoStartDate.DayofMonth
            Get
                Return Me._DayofMonth
            End Get
            Set(ByVal value As Short)
                Me._DayofMonth = value


            End Set
        End Property
        Protected _DayOfWeek As DayOfWeek = DayOfWeek.Monday
        Public Overridable Property DayOfWeek As System.DayOfWeek Implements DevReportSettings.IReportDataNoStartDate.DayOfWeek
            Get
                Return Me._DayOfWeek
            End Get
            Set(ByVal value As System.DayOfWeek)
                Me._DayOfWeek = value

            End Set
        End Property
        Private _TimeGrouping As Integer = 3
        Public Overridable Property TimeGrouping As Integer
            Get
                Return Me._TimeGrouping
            End Get
            Set(ByVal value As Integer)
                Me._TimeGrouping = value


            End Set
        End Property

        Public Property MonthOfYear As CR.Reports.Month = CR.Reports.Month.January

        ''' <summary>
        ''' DB and Srv return the same shared ReportInfoSv instance.
        ''' </summary>
        Public Shared ReadOnly Property DB As DAL.Serv.ReportInfoSv
            Get
                Return Serv.ReportInfoSv.Inst
            End Get
        End Property
        Public Shared ReadOnly Property Srv As DAL.Serv.ReportInfoSv
            Get
                Return Serv.ReportInfoSv.Inst
            End Get
        End Property
        Public Overridable Sub SaveMe()
            Srv.SaveObject(Me)

        End Sub

        ''' <summary>
        ''' Saves only the column named by sprop, so pass a Prop field such as Prop.ReportName.
        ''' </summary>
        Public Sub SaveOneProperty(sprop As String)
            Srv.SaveObjectOneProperty(Me, sprop)
        End Sub

        ''' <summary>
        ''' The copy keeps the source's primary key and shares its recipient list; see CopyAllFrom.
        ''' </summary>
        Public Overrides Function DBCloneMe() As Common.IDbCloneable
            Dim ri As New ReportInfo
            ri.CopyAllFrom(Me)
            Return ri
        End Function

        ''' <summary>
        ''' Copies every persisted field, including PrimaryKey. ReportNMUsers is not copied.
        ''' </summary>
        Public Sub CopyAllFrom(ri As ReportInfo)
            Me.PrimaryKey = ri.PrimaryKey
            Me._ReportType = ri._ReportType
            Me._Grouping = ri._Grouping
            Me._ESCInts = ri._ESCInts
            Me._EscGroupInts = ri._EscGroupInts
            Me._ReportPeriod = ri._ReportPeriod
            Me._TimeGrouping = ri._TimeGrouping

            Me._ReportName = ri._ReportName
            Me._TimeofDay = ri._TimeofDay
            Me._DayofMonth = ri._DayofMonth
            Me._DayOfWeek = ri._DayOfWeek
            LastReportDate = ri.LastReportDate
            Me._MonthOfYear = ri._MonthOfYear

            Me._NotGroupInts = ri._NotGroupInts


            Me._NextReportDate = ri._NextReportDate
            ' This assigns the reference, so both objects then use one List: a link added through
            ' either one shows in the other.
            Me._ReportInfoUser_list = ri._ReportInfoUser_list
            Me._NotifyInts = ri._NotifyInts
            Me._ZoneInts = ri.ZoneInts

            Me._AppEventsInts = ri._AppEventsInts

            Me._DayOfWeekEnumVals = ri._DayOfWeekEnumVals


            Me._ProdInts = ri._ProdInts
            Me._TierInts = ri.TierInts

            Me._GroupInts = ri.GroupInts
            Me._ShowDetails = ri._ShowDetails
            Me._ShowParts = ri._ShowParts


            Filter = ri.Filter
            _ReservedInt = ri.ReservedInt

            ReservedBool = ri.ReservedBool
            SummaryPeriod = ri.SummaryPeriod


        End Sub
        ''' <summary>
        ''' Copies only the grouping and the id-list filters. The key, report type, schedule, name,
        ''' Filter and recipients stay untouched.
        ''' </summary>
        Public Sub CopyFiltersGrouping(ri As ReportInfo)
            Me._Grouping = ri._Grouping
            Me._ESCInts = ri._ESCInts
            Me._EscGroupInts = ri._EscGroupInts

            Me._TimeGrouping = ri._TimeGrouping

            Me._NotGroupInts = ri._NotGroupInts


            Me._NotifyInts = ri._NotifyInts
            Me._ZoneInts = ri.ZoneInts
            Me._AppEventsInts = ri._AppEventsInts

            Me._ProdInts = ri._ProdInts
            Me._TierInts = ri.TierInts

            Me._GroupInts = ri.GroupInts
        End Sub



        ''' <summary>
        ''' Returns value/name pairs for four periods, in this order: Periodic, Daily, Weekly and
        ''' Monthly. MonthlyInterval is not among them.
        ''' </summary>
        Public Shared Function GetAllPeriods() As IList(Of CR.KV.KeyValueStrings)
            Dim l As New List(Of CR.KV.KeyValueStrings)
            l.Add(New CR.KV.KeyValueStrings(DevReportSettings.ReportPeriods.Periodic, DevReportSettings.ReportPeriods.Periodic.ToString))
            l.Add(New CR.KV.KeyValueStrings(DevReportSettings.ReportPeriods.Daily, DevReportSettings.ReportPeriods.Daily.ToString))
            l.Add(New CR.KV.KeyValueStrings(DevReportSettings.ReportPeriods.Weekly, DevReportSettings.ReportPeriods.Weekly.ToString))
            l.Add(New CR.KV.KeyValueStrings(DevReportSettings.ReportPeriods.Monthly, DevReportSettings.ReportPeriods.Monthly.ToString))
            Return l

        End Function

        ''' <summary>
        ''' Tells whether a schedule field matters for the current ReportPeriod. MonthOfYear counts
        ''' only for MonthlyInterval, DayofMonth for Monthly or MonthlyInterval, DayOfWeek only for
        ''' Weekly, and TimeofDay for every period except Periodic. Any other name gives False. For
        ''' Weekly, DayOfWeek and TimeofDay are True and DayofMonth is False.
        ''' </summary>
        Public Function IsApplicable(sprop As String) As Boolean

            Select Case sprop
                Case Prop.MonthOfYear
                    If _ReportPeriod = DevReportSettings.ReportPeriods.MonthlyInterval Then Return True
                Case Prop.DayofMonth
                    If _ReportPeriod = DevReportSettings.ReportPeriods.Monthly Or _ReportPeriod = DevReportSettings.ReportPeriods.MonthlyInterval Then Return True
                Case Prop.DayOfWeek


                    If _ReportPeriod = DevReportSettings.ReportPeriods.Weekly Then Return True

                Case Prop.TimeofDay
                    ' Reads the ReportPeriod property rather than the field. An override of
                    ' ReportPeriod would be consulted here but not in the other cases.
                    If ReportPeriod <> DevReportSettings.ReportPeriods.Periodic Then Return True

            End Select
            Return False
        End Function


        ''' <summary>
        ''' Joins the recipient names with commas; users x and y give "x,y". The result is blank
        ''' when the list is Nothing or empty, and a link without a user contributes a blank name.
        ''' </summary>
        Public ReadOnly Property ReportUsers As String

            Get
                Dim s As String = ""
                If ReportInfoUser_list IsNot Nothing Then

                    For i As Integer = 0 To ReportInfoUser_list.Count - 1
                        If i = 0 Then
                            s = ReportInfoUser_list(i).UserName
                        Else
                            s &= "," & _ReportInfoUser_list(i).UserName
                        End If

                    Next
                End If
                Return s
            End Get
        End Property

        Public ReadOnly Property ReportTypeString As String
            Get
                Return _ReportType.ToString.Replace("_", " ")
            End Get
        End Property

        ''' <summary>
        ''' This and the DayOfWeek, DayofMonth and MonthOfYear strings below return "" when
        ''' IsApplicable rules the field out for the current period.
        ''' </summary>
        Public ReadOnly Property TimeofDayString As String
            Get
                If IsApplicable(Prop.TimeofDay) = False Then Return ""
                Return NMApp.Formatting.DateFMT.Time(_TimeofDay)
            End Get
        End Property
        Public ReadOnly Property DayofWeekString As String
            Get
                If IsApplicable(Prop.DayOfWeek) = False Then Return ""
                Return _DayOfWeek.ToString
            End Get
        End Property
        Public ReadOnly Property DayofMonthString As String
            Get
                If IsApplicable(Prop.DayofMonth) = False Then Return ""
                Return _DayofMonth.ToString
            End Get
        End Property
        Public ReadOnly Property MonthofYearString As String
            Get
                If IsApplicable(Prop.MonthOfYear) Then
                    Return MonthOfYear.ToString
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Parsed on every read, so a change to AppEventInts shows up at once.
        ''' </summary>
        Public ReadOnly Property AppEventList As List(Of Short)
            Get

                Return GetShortlistFromString(AppEventInts)
            End Get
        End Property
        ''' <summary>
        ''' Splits on commas, keeps the pieces IsNumeric accepts and converts each to Short: "3,x,5"
        ''' gives 3 and 5, and "" gives an empty list. A numeric piece beyond the Short range, such
        ''' as 70000, passes the test and then raises an OverflowException on conversion.
        ''' </summary>
        Public Function GetShortlistFromString(strvalue As String) As List(Of Short)
            Dim i As New List(Of Int16)
            If strvalue <> "" Then
                Dim r As String() = strvalue.Split(",")

                For Each s In r
                    If IsNumeric(s) Then
                        i.Add(s)
                    End If
                Next
            End If
            Return i
        End Function

        ''' <summary>
        ''' Blank for Escalations, SummaryPeriod for NOTIFICATION_SUMMARY and Grouping otherwise,
        ''' with underscores shown as spaces.
        ''' </summary>
        Public ReadOnly Property GroupingString As String
            Get

                If _ReportType = ReportTypes.Escalations Then Return ""
                If ReportType = ReportTypes.NOTIFICATION_SUMMARY Then
                    Return SummaryPeriod.ToString.Replace("_", " ")
                End If
                Return Grouping.ToString.Replace("_", " ")
            End Get

        End Property


        ''' <summary>
        ''' UserGroups is another name for Filter, which ToString also returns.
        ''' </summary>
        <SQLLib.Attributes.CheckComboProperty(GetType(UserGroup))>
        Public Overridable Property UserGroups As String Implements IREportInfoBase.UserGroups
            Get
                Return Filter
            End Get
            Set(value As String)
                Filter = value
            End Set
        End Property
        <SQLLib.Attributes.CheckComboProperty(GetType(NMUser))>
        Public Property ReportNMUsers As String = ""
        ''' <summary>
        ''' Integer view of MonthOfYear, converted by numeric value in both directions.
        ''' </summary>
        Public Property Month As Integer Implements IREportInfoBase.Month, DevReportSettings.IReportDataNoStartDate.Month
            Get
                Return CInt(MonthOfYear)
            End Get
            Set(value As Integer)
                MonthOfYear = CType(value, CR.Reports.Month)
            End Set
        End Property

        ''' <summary>
        ''' Stored in _ReportPeriod. The getter and setter convert between DateInterval and
        ''' ReportPeriods by numeric value, so the two enums must keep matching numbers.
        ''' </summary>
        Public Property ReportInterval As DateInterval Implements IREportInfoBase.ReportInterval, DevReportSettings.IReportDataNoStartDate.ReportInterval
            Get
                Return _ReportPeriod
            End Get
            Set(value As DateInterval)
                _ReportPeriod = value
            End Set
        End Property

        ''' <summary>
        ''' Creates and saves one ReportInfoUser per key in ReportNMUsers, but only while the
        ''' in-memory list is empty. The saved rows are added to that list.
        ''' </summary>
        Public Sub SaveEmailUsersfrom()
            ' Parses ReportNMUsers into integer keys; the users are then fetched by those keys.
            Dim lst As List(Of Integer) = CR.CSV.Converter.Getlist(ReportNMUsers)

            ' Creating the list here, even when no user is found, stops GetEmailusrs from
            ' reloading it from the database later.
            If _ReportInfoUser_list Is Nothing Then _ReportInfoUser_list = New List(Of ReportInfoUser)
            If _ReportInfoUser_list.Count = 0 Then
                Dim lstnmu As List(Of NMUser) = NMUser.DB.GetByPks(lst)
                For Each nmu In lstnmu
                    ' Each link points back to this report and is saved on its own before it joins
                    ' the list.
                    Dim riu As New ReportInfoUser With {.NMUser_Parent = nmu, .ReportInfo_Parent = Me}
                    riu.SaveMe()
                    _ReportInfoUser_list.Add(riu)
                Next
            End If

        End Sub

        ''' <summary>
        ''' Combines the current year, MonthOfYear and DayofMonth with the time part of TimeofDay. A
        ''' day the month lacks, such as 31 in a 30-day month, makes the DateTime constructor throw.
        ''' </summary>
        Public Function GetNotionalDate() As Date

            Return New DateTime(Now.Year, MonthOfYear, DayofMonth) + _TimeofDay.TimeOfDay


        End Function

        ''' <summary>
        ''' Returns the user of each link, loading the links through ReportInfoUser.Srv only when
        ''' the list is Nothing.
        ''' </summary>
        Public Function GetEmailusrs() As List(Of NMUser)

            If _ReportInfoUser_list Is Nothing Then _ReportInfoUser_list = ReportInfoUser.Srv.GetInfosUsersFromRI(Me)
            Dim nu As New List(Of NMUser)

            ' A link whose NMUser_Parent is Nothing adds Nothing to the result.
            For Each riu In _ReportInfoUser_list
                nu.Add(riu.NMUser_Parent)
            Next
            Return nu
        End Function

        ''' <summary>
        ''' Shares its storage with ShowOnlyMachineGroupCancellations, since both read and write
        ''' ReservedBool.
        ''' </summary>
        Public Property IncludeOnlyMembers As Boolean Implements IREportInfoBase.IncludeOnlyMembers
            Get
                Return ReservedBool
            End Get
            Set(value As Boolean)
                ReservedBool = value
            End Set
        End Property

        Public Property ShowOnlyMachineGroupCancellations As Boolean Implements IREportInfoBase.ShowOnlyMachineGroupCancellations
            Get
                Return ReservedBool
            End Get
            Set(value As Boolean)
                ReservedBool = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Filter

        End Function

        ''' <summary>
        ''' Property name constants for ReportInfo, used with IsApplicable, OnValueChanged and
        ''' SaveOneProperty.
        ''' </summary>
        Public Class XProp : Inherits PropListBase

            Public SummaryPeriod As String = "SummaryPeriod"
            Public ReportType As String = "ReportType"
            Public Grouping As String = "Grouping"

            Public ESCInts As String = "ESCInts"
            Public EscGroupInts As String = "EscGroupInts"
            Public ReportPeriod As String = "ReportPeriod"
            Public TimeGrouping As String = "TimeGrouping"

            Public ReportName As String = "ReportName"
            Public TimeofDay As String = "TimeofDay"
            Public DayofMonth As String = "DayofMonth"
            Public DayOfWeek As String = "DayOfWeek"

            Public MonthOfYear As String = "MonthOfYear"
            Public LastReportDate As String = "LastReportDate"
            Public NotGroupInts As String = "NotGroupInts"
            Public ZoneInts As String = "ZoneInts"
            Public NotifyInts As String = "NotifyInts"
            Public AppEventInts As String = "AppEventInts"
            Public DayOfWeekEnumVals As String = "DayOfWeekEnumVals"
            Public TierInts As String = "TierInts"
            Public GroupInts As String = "GroupInts"
            Public ProdInts As String = "ProdInts"
            Public ShowDetails As String = "ShowDetails"
            Public ShowParts As String = "ShowParts"
            Public ReservedInt As String = "ReservedInt"
            Public ReportInfoUser_list As String = "ReportInfoUser_list"
            Public Filter As String = "Filter"
            Public ReservedBool As String = "ReservedBool"

        End Class

        ''' <summary>
        ''' Fails validation only for an empty ReportInfoUser list.
        ''' </summary>
        Public Class UserListvalidator : Inherits ValidationAttribute
            Sub New()
                MyBase.New("Please choose at least one user")
            End Sub
            Public Overrides ReadOnly Property RequiresValidationContext As Boolean
                Get
                    Return True
                End Get
            End Property


            Protected Overrides Function IsValid(value As Object, validationContext As ValidationContext) As ValidationResult
                ' Without a validation context nothing is checked and the value passes.
                If validationContext Is Nothing Then Return ValidationResult.Success
                Dim ri As ReportInfo = validationContext.ObjectInstance
                Dim lst As List(Of ReportInfoUser) = value

                ' A Nothing list makes lst?.Count Nothing, which the If treats as false. So only a
                ' list with zero items fails.
                If lst?.Count = 0 Then
                    Return New ValidationResult(ErrorMessage)

                End If
                Return ValidationResult.Success
            End Function

        End Class
    End Class

End Namespace
