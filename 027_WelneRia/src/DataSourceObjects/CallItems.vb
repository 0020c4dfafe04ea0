' Defines the report row objects built from call message records: per-group average dispatch
' times, per-bucket call counts, per-group call counts with a share of the total, and
' product-level call rows. Each row is constructed from one record and then grows as more records
' of the same group are folded in through AddNew, IncCount or Increment. A TimeDiffVal pairs a
' record's received time with the report start date and grouping kind, and its getdiff result is
' stored on each row as a time offset. The ICSVString members expose per-row values for CSV
' export, while CallProducts relies on the shared ag and ph objects, which must be assigned before
' rows are compared, tested for equality or exported.
Imports WelneRia.DataSourceObjects
Imports WelneRia.DataSourceBuilding
Imports NMApp.Reports
Imports DAL.ArchOld.Objects
Imports DAL.OBJ
Namespace DataSourceObjects
    ''' <summary>
    ''' Keeps running totals of two durations plus a record count and works out averages only when
    ''' read, by dividing total ticks by the count; for example 300 s of dispatch time over 3
    ''' records averages 100 s.
    ''' </summary>
    Public Class CallAverageItems
        Implements IComparable(Of CallAverageItems), INumberGrouping, ICSVString, ITimeDiffVal
        Public Property CallGrouping As String
        Private _totalDispatchTime As TimeSpan
        Private _totalPredispatchTime As TimeSpan
        ''' <summary>
        ''' Number of records folded into the totals; New sets it to 1 and each AddNew adds one.
        ''' </summary>
        Private _MdCount As Integer
        Public ReadOnly Property AvgDispatchTime As Date
            Get
                ' The Integer count acts as a Boolean here, so any nonzero count takes the
                ' averaging branch and a zero count returns the empty date instead of dividing by
                ' zero.
                If Me._MdCount Then
                    ' The / operator yields a Double, which is rounded to whole ticks when it
                    ' becomes the TimeSpan argument.
                    Dim Avgt As TimeSpan = New TimeSpan(Me._totalDispatchTime.Ticks / Me._MdCount)
                    ' The average is returned as a Date offset from the standard empty date, so
                    ' readers get the span back by subtracting that same date, as CSValue does.
                    Return ALTEVIA.Dates.Standard.EMPTYDATE + Avgt
                Else
                    Return ALTEVIA.Dates.Standard.EMPTYDATE
                End If

            End Get
        End Property
        Public ReadOnly Property AvgPreDispatchTime As Date
            Get
                If Me._MdCount Then
                    Dim Avgt As TimeSpan = New TimeSpan(Me._totalPredispatchTime.Ticks / Me._MdCount)
                    Return ALTEVIA.Dates.Standard.EMPTYDATE + Avgt
                Else
                    Return ALTEVIA.Dates.Standard.EMPTYDATE
                End If

            End Get
        End Property
        Public Property TimeDiffval As Integer Implements ITimeDiffVal.TimeDiffval
        ''' <summary>
        ''' Seeds both totals from the first record and takes the time offset from td; intvalue
        ''' defaults to -1 when the caller gives no numeric grouping value.
        ''' </summary>
        Public Sub New(ByVal md As SqlDirect.MessageDataDirect, ByVal td As TimeDiffVal, Optional ByVal intvalue As Long = -1)

            Me._totalDispatchTime = md.CustomerTime
            Me._totalPredispatchTime = md.InitialWaitTime
            Me._MdCount = 1
            Me.IntValue = intvalue
            Me.TimeDiffval = td.getdiff()
        End Sub
        ''' <summary>
        ''' Adds one more record's durations and bumps the count; nothing here checks that md
        ''' belongs to the same grouping as the row.
        ''' </summary>
        Public Sub AddNew(ByVal md As SqlDirect.MessageDataDirect)
            Me._totalDispatchTime += md.CustomerTime
            Me._totalPredispatchTime += md.InitialWaitTime
            Me._MdCount += 1
        End Sub
        ''' <summary>
        ''' Orders rows by the CallGrouping text with VB string operators, so numeric groupings sort
        ''' as text: "10" comes before "9".
        ''' </summary>
        Public Function CompareTo(ByVal other As CallAverageItems) As Integer Implements IComparable(Of CallAverageItems).CompareTo
            If Me.CallGrouping > other.CallGrouping Then
                Return 1
            ElseIf Me.CallGrouping < other.CallGrouping Then
                Return -1
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' The average minutes are converted to Integer, which rounds rather than truncates: an
        ''' average of 150 s is 2.5 minutes and becomes 2 under banker's rounding.
        ''' </summary>
        Public ReadOnly Property Minutes As Integer
            Get
                Dim m As New TimeSpan(Me._totalDispatchTime.Ticks / Me._MdCount)


                Return m.TotalMinutes
            End Get
        End Property
        ''' <summary>
        ''' Whole seconds of the average dispatch time, rounded by the Integer conversion; a zero
        ''' count gives 0.
        ''' </summary>
        Public ReadOnly Property DispatchSeconds As Integer
            Get
                If Me._MdCount Then
                    Dim s As TimeSpan = New TimeSpan(Me._totalDispatchTime.Ticks / Me._MdCount)
                    Return s.TotalSeconds
                Else
                    Return 0
                End If

            End Get
        End Property
        Public ReadOnly Property PreDispatchSeconds As Integer
            Get
                If Me._MdCount Then
                    Dim s As TimeSpan = New TimeSpan(Me._totalPredispatchTime.Ticks / Me._MdCount)
                    Return s.TotalSeconds
                Else
                    Return 0
                End If

            End Get
        End Property
        Public Property IntValue As Long? Implements INumberGrouping.IntValue
        ''' <summary>
        ''' Index 0 yields a "Min/s" text and any other index yields decimal minutes rounded to two
        ''' places, so an average of 125 s gives 2.08.
        ''' </summary>
        Public ReadOnly Property CSValue(ByVal sprop As String, ByVal index As Integer) As String Implements ICSVString.CSValue
            Get
                ' Both branches report the averages. Any sprop other than "Dispatch Time" gives
                ' the pre-dispatch figures.
                Dim avgDispatch As TimeSpan = Me.AvgDispatchTime - ALTEVIA.Dates.Standard.EMPTYDATE
                Dim avgPredispatch As TimeSpan = Me.AvgPreDispatchTime - ALTEVIA.Dates.Standard.EMPTYDATE
                If index = 0 Then
                    If sprop = "Dispatch Time" Then
                        ' Whole minutes plus the leftover seconds: an average of 125 s gives "2 Min 5
                        ' s".
                        Return Math.Truncate(avgDispatch.TotalMinutes) & " Min " & avgDispatch.Seconds & " s"
                    Else
                        Return Math.Truncate(avgPredispatch.TotalMinutes) & " Min " & avgPredispatch.Seconds & " s"
                    End If

                Else
                    If sprop = "Dispatch Time" Then
                        ' The rounded Double is turned into the returned String by implicit
                        ' conversion.
                        Return Math.Round(avgDispatch.TotalMinutes, 2)
                    Else
                        Return Math.Round(avgPredispatch.TotalMinutes, 2)
                    End If

                End If
            End Get
        End Property

        ''' <summary>
        ''' Two values per row, matching the index 0 and nonzero cases of CSValue.
        ''' </summary>
        Public ReadOnly Property DataValueCount As Integer Implements ICSVString.DataValueCount
            Get
                Return 2
            End Get
        End Property

        Public ReadOnly Property XHeader As String Implements ICSVString.XHeader
            Get
                Return Me.CallGrouping
            End Get
        End Property

        Public ReadOnly Property YHeader As String Implements ICSVString.YHeader
            Get
                Dim _temp As String

                Return _temp
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Turns a record's received time into an offset from the report start, in the unit of the
    ''' chosen grouping, wrapping the cyclic units so the offset is never negative.
    ''' </summary>
    Public Class TimeDiffVal
        Friend Timereceived As Date
        Private _grouping As MessageData.PropertyGrouping
        Private _startdate As Date
        ''' <summary>
        ''' The record is kept so that CallPercentages can read it when built from this object.
        ''' </summary>
        Friend MD As SqlDirect.MessageDataDirect
        Public Sub New(ByVal md As SqlDirect.MessageDataDirect, ByVal startdate As Date, ByVal grouping As MessageData.PropertyGrouping)
            Me.Timereceived = md.Time_Received
            Me._grouping = grouping

            Me._startdate = startdate
            Me.MD = md
        End Sub
        ''' <summary>
        ''' A grouping not listed below reaches End Function and returns the Integer default of 0.
        ''' </summary>
        Friend Function getdiff() As Integer
            Select Case Me._grouping
                Case MessageData.PropertyGrouping.DayOfMonth
                    ' Day of month wraps with a fixed 31: start day 28 and received day 3 give 31
                    ' + (3 - 28) = 6.
                    If Me.Timereceived.Day >= Me._startdate.Day Then
                        Return Me.Timereceived.Day - Me._startdate.Day

                    Else
                        Return 31 + (Me.Timereceived.Day - Me._startdate.Day)
                    End If
                Case MessageData.PropertyGrouping.Date
                    ' Whole days since the start, so a receipt 1.5 days after the start counts as
                    ' 1.
                    Return Fix((Me.Timereceived - Me._startdate).TotalDays)


                Case MessageData.PropertyGrouping.HourofDay
                    ' Hours wrap by 24: a start hour of 22 and a received hour of 1 give 24 + (1 -
                    ' 22) = 3.
                    If Me.Timereceived.Hour >= Me._startdate.Hour Then
                        Return Me.Timereceived.Hour - Me._startdate.Hour
                    Else
                        Return 24 + (Me.Timereceived.Hour - Me._startdate.Hour)
                    End If
                Case MessageData.PropertyGrouping.DayofWeek
                    ' DayOfWeek runs from Sunday = 0 to Saturday = 6, so a Friday start (5) and a
                    ' Tuesday receipt (2) give 7 + (2 - 5) = 4.
                    If Me.Timereceived.DayOfWeek >= Me._startdate.DayOfWeek Then
                        Return Me.Timereceived.DayOfWeek - Me._startdate.DayOfWeek
                    Else
                        Return 7 + (Me.Timereceived.DayOfWeek - Me._startdate.DayOfWeek)
                    End If
                Case MessageData.PropertyGrouping.Weekly
                    ' Whole days from the start to the receipt, so later weeks sort after earlier
                    ' ones.
                    Return DateDiff(DateInterval.Day, Me._startdate, Me.Timereceived)
                Case MessageData.PropertyGrouping.Monthly
                    ' Months wrap by 12: a November start (11) and a February receipt (2) give 12
                    ' + (2 - 11) = 3.
                    If Me.Timereceived.Month >= Me._startdate.Month Then
                        Return Me.Timereceived.Month - Me._startdate.Month
                    Else
                        Return 12 + (Me.Timereceived.Month - Me._startdate.Month)
                    End If


            End Select
        End Function
    End Class
    ''' <summary>
    ''' One histogram bucket of dispatch minutes: CallTimeMinutes holds the bucket index produced by
    ''' GetCallTimeTrunc, and value holds how many calls fell in it.
    ''' </summary>
    Public Class CallCountItems
        Implements IComparable(Of CallCountItems), INumberGrouping, ICSVString, ITimeDiffVal, DataSourceBuilding.IArgumentGrouping(Of Integer)

        Public Property value As Integer? Implements IArgumentGrouping(Of Integer).value
        Public Property CallTimeMinutes As Integer
        Public Property Argument As String Implements IArgumentGrouping(Of Integer).Argument
        Public Property timegrouping As Integer
        Friend Property TimeDiffval As Integer Implements ITimeDiffVal.TimeDiffval
        Private _CallTimeName As String = ""
        Public Sub New()

        End Sub
        ''' <summary>
        ''' A new bucket starts with a count of 1; a numeric argument is also kept as IntValue for
        ''' number-based grouping.
        ''' </summary>
        Friend Sub New(ByVal CallTimeMinutes As Integer, ByVal callgroupingval As String, ByVal timegrouping As Integer, ByVal td As TimeDiffVal)

            Me.CallTimeMinutes = CallTimeMinutes
            Me.Argument = callgroupingval

            Me.value = 1
            Me.timegrouping = timegrouping
            ' IsNumeric accepts text that CLng can still reject, such as a number beyond the Long
            ' range, so the conversion is wrapped and a failure leaves IntValue as Nothing.
            If IsNumeric(callgroupingval) Then
                Try

                    Me.IntValue = CLng(callgroupingval)
                Catch ex As Exception
                    Me.IntValue = Nothing
                End Try

            End If
            Me.TimeDiffval = td.getdiff()


        End Sub
        ''' <summary>
        ''' value is nullable, and on a row made by the parameterless constructor it is Nothing,
        ''' which stays Nothing after adding 1.
        ''' </summary>
        Public Sub IncCount()
            Me.value += 1


        End Sub
        ''' <summary>
        ''' Integer division puts the dispatch minutes into buckets of timegrouping minutes: 17
        ''' minutes with a grouping of 5 gives bucket 3. A zero grouping puts everything in bucket
        ''' 0.
        ''' </summary>
        Friend Shared Function GetCallTimeTrunc(ByVal md As SqlDirect.MessageDataDirect, ByVal timegrouping As Integer) As Integer
            If timegrouping Then

                Return md.CustomerTimeMinutes \ timegrouping
            Else
                Return 0

            End If

        End Function

        Public Property Series As String Implements IArgumentGrouping(Of Integer).Series
            Get
                ' A name set through Series replaces the computed label; setting it back to an
                ' empty string brings the computed label back.
                If Me._CallTimeName = "" Then
                    ' Bucket 3 with a grouping of 5 reads "From 15 to 20 Minutes", and the "00"
                    ' format pads bucket 1 to "From 05 to 10 Minutes".
                    Return "From " & Format((Me.CallTimeMinutes * Me.timegrouping), "00") & " to " & Format(((Me.CallTimeMinutes + 1) * Me.timegrouping), "00") & " Minutes"

                Else
                    Return Me._CallTimeName
                End If

            End Get
            Set(ByVal value As String)
                Me._CallTimeName = value
            End Set
        End Property

        ''' <summary>
        ''' Buckets sort by index only, so equal indexes compare as equal whatever their argument
        ''' text.
        ''' </summary>
        Public Function CompareTo(ByVal other As CallCountItems) As Integer Implements System.IComparable(Of CallCountItems).CompareTo
            If Me.CallTimeMinutes > other.CallTimeMinutes Then
                Return 1
            ElseIf Me.CallTimeMinutes = other.CallTimeMinutes Then
                Return 0
            Else
                Return -1
            End If

        End Function
        Public Property IntValue As Long? Implements INumberGrouping.IntValue
        ''' <summary>
        ''' Returns the count as text whatever sprop and index are, with a missing count shown as
        ''' "0".
        ''' </summary>
        Public ReadOnly Property CSValue(ByVal sprop As String, ByVal index As Integer) As String Implements ICSVString.CSValue
            Get
                If Not Me.value.HasValue Then
                    Return 0
                Else
                    If Not Me.value.HasValue Then
                        Return 0
                    Else
                        Return Me.value.Value
                    End If

                End If
            End Get
        End Property

        Public ReadOnly Property DataValueCount As Integer Implements ICSVString.DataValueCount
            Get
                Return 1
            End Get
        End Property

        Public ReadOnly Property XHeader As String Implements ICSVString.XHeader
            Get
                Return Me.Argument
            End Get
        End Property
        Public ReadOnly Property YHeader As String Implements ICSVString.YHeader
            Get
                Return Me.Series
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Counts calls for one grouping value and one notification type and reports that count with
    ''' its share of a total, given as a fraction: 5 of 20 calls gives 0.25.
    ''' </summary>
    Public Class CallPercentages
        Implements ICSVString, IComparable(Of CallPercentages), ITimeDiffVal, INumberGrouping, DataSourceBuilding.IArgumentGrouping(Of Integer)
        Private _md As SqlDirect.MessageDataDirect
        Private _callGrouping As String
        Private _CallCount As Integer?
        Public Property TimeDiffval As Integer Implements ITimeDiffVal.TimeDiffval
        Private _TotalCallCount As Integer
        ''' <summary>
        ''' Starts at 0 and is replaced by the grouping value when that value is numeric, or set to
        ''' Nothing when the conversion fails.
        ''' </summary>
        Public Property IntValue As Long? = 0 Implements INumberGrouping.IntValue

        Private _CallPerctage As Single?
        Private _argument As String = ""
        ''' <summary>
        ''' Setting value writes _CallCount, so a row built here starts with a count of 1.
        ''' </summary>
        Public Sub New(ByVal td As TimeDiffVal, ByVal callgroupingval As String)
            Me._md = td.MD
            Me._callGrouping = callgroupingval
            Me.value = 1
            Me._TotalCallCount = Me._TotalCallCount
            Me.TimeDiffval = td.getdiff()
            If IsNumeric(callgroupingval) Then
                Try

                    Me.IntValue = CLng(callgroupingval)
                Catch ex As Exception
                    Me.IntValue = Nothing
                End Try

            End If
        End Sub
        Public Sub New()

        End Sub
        Public Sub Increment()
            Me._CallCount += 1
        End Sub

        ''' <summary>
        ''' Rows order by grouping text only, so rows for different notification types in the same
        ''' group compare as equal.
        ''' </summary>
        Public Function CompareTo(ByVal other As CallPercentages) As Integer Implements System.IComparable(Of CallPercentages).CompareTo
            If Me._callGrouping > other._callGrouping Then
                Return 1
            ElseIf Me._callGrouping < other._callGrouping Then
                Return -1
            Else
                Return 0
            End If

        End Function

        ''' <summary>
        ''' An explicitly assigned percentage takes priority; otherwise it is worked out from the
        ''' counts. Integer / Integer gives a Double in VB, so 5 / 20 yields 0.25 rather than 0, and
        ''' a zero total gives 0.
        ''' </summary>
        Public Property CallPerctage As Single?
            Get
                If Not Me._CallPerctage.HasValue Then
                    If Me._TotalCallCount Then
                        Dim _perc As Single? = Me._CallCount / Me._TotalCallCount
                        Return _perc

                    Else
                        Return 0
                    End If
                Else
                    Return Me._CallPerctage
                End If

            End Get
            Set(value As Single?)
                ' Assigning Nothing stores 0.1, and from then on the getter returns that stored
                ' value instead of computing from the counts.
                If value IsNot Nothing Then
                    Me._CallPerctage = value
                Else
                    Me._CallPerctage = 0.1F
                End If
            End Set
        End Property

        ''' <summary>
        ''' Must be set before CallPerctage is read for the computed share to be nonzero.
        ''' </summary>
        Public Property TotalCallCount As Integer
            Get
                Return Me._TotalCallCount
            End Get
            Set(value As Integer)
                Me._TotalCallCount = value
            End Set
        End Property

        ''' <summary>
        ''' Rows built from a TimeDiffVal report the record's notification type text; rows without a
        ''' record report whatever was assigned here, so the setter has no visible effect once a
        ''' record is present.
        ''' </summary>
        Public Property Series As String Implements IArgumentGrouping(Of Integer).Series
            Get
                If Me._md Is Nothing Then
                    Return Me._argument
                Else
                    Return Me._md.Notification_TypeString
                End If


            End Get
            Set(value As String)
                Me._argument = value
            End Set
        End Property

        ''' <summary>
        ''' Maps straight onto _CallCount, which Increment and GetCallCountNN also use.
        ''' </summary>
        Public Property value As Integer? Implements IArgumentGrouping(Of Integer).value
            Get
                Return Me._CallCount
            End Get
            Set(ByVal value As Integer?)
                Me._CallCount = value
            End Set
        End Property

        Public Property Argument As String Implements IArgumentGrouping(Of Integer).Argument
            Get
                Return Me._callGrouping
            End Get
            Set(value As String)
                Me._callGrouping = value
            End Set
        End Property

        Private Function GetCallCountNN() As Long
            If Not Me._CallCount.HasValue Then
                Return 0
            Else
                If Not Me._CallCount.HasValue Then
                    Return 0
                Else
                    Return Me._CallCount
                End If

            End If
        End Function
        Private Function GetCallPerctageNN() As Single
            If Not Me.CallPerctage.HasValue Then
                Return 0
            Else
                If Not Me.CallPerctage.HasValue Then
                    Return 0
                Else
                    Return Me.CallPerctage
                End If

            End If
        End Function

        ''' <summary>
        ''' Reached only through ICSVString because it is Private: index 0 gives the count and any
        ''' other index gives the fractional share, with sprop ignored.
        ''' </summary>
        Private ReadOnly Property CSValue(ByVal sprop As String, ByVal index As Integer) As String Implements ICSVString.CSValue
            Get
                If index = 0 Then
                    Return GetCallCountNN()
                Else
                    Return GetCallPerctageNN()
                End If
            End Get
        End Property

        Public ReadOnly Property XHeader As String Implements ICSVString.XHeader
            Get
                Return Me._callGrouping
            End Get
        End Property
        ''' <summary>
        ''' Follows the same record-or-assigned-text rule as Series.
        ''' </summary>
        Public ReadOnly Property YHeader As String Implements ICSVString.YHeader
            Get
                If Me._md Is Nothing Then
                    Return Me._argument
                Else
                    Return Me._md.Notification_TypeString
                End If
            End Get
        End Property

        Public ReadOnly Property DataValueCount As Integer Implements ICSVString.DataValueCount
            Get
                Return 2
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Wraps one call record for a product-level listing; ordering, equality and CSV output all
    ''' depend on the shared ag groups and the ph value lookup.
    ''' </summary>
    Public Class CallProducts
        Implements IComparable(Of CallProducts)

        ''' <summary>
        ''' Shared value lookup by property name, used by AllGroups and GetCSV to read a row's
        ''' properties; it must be assigned before those calls.
        ''' </summary>
        Public Shared Property ph As CodeEx.STypes.TDWrapper
        Public Shared ag As AllGroups


        Dim md As SqlDirect.MessageDataDirect

        Public Property CallCount As Integer
        Private Shared _Prop As lProp
        ''' <summary>
        ''' Lazily creates one shared name table; each of its fields holds the name of a property of
        ''' CallProducts.
        ''' </summary>
        Public Shared ReadOnly Property Prop As lProp
            Get
                If _Prop Is Nothing Then
                    _Prop = New lProp

                End If
                Return _Prop
            End Get
        End Property

        ''' <summary>
        ''' Each row stands for one record, so the count starts at 1.
        ''' </summary>
        Public Sub New(ByVal md As SqlDirect.MessageDataDirect)
            Me.md = md
            Me.CallCount = 1
        End Sub
        Public Class lProp
            Public Product As String = "Product"
            Public DateString As String = "DateString"
            Public Member_Name As String = "Member_Name"
            Public Zone As String = "Zone"
            Public Tier As String = "Tier"
            Public CallCount As String = "CallCount"
            Public MemberId As String = "MemberId"
        End Class
        ''' <summary>
        ''' An ordered set of grouping keys; the order they were added decides which key Compare
        ''' checks first.
        ''' </summary>
        Public Class AllGroups
            Private _lstGroup As New List(Of PGrouping)
            Private prop As DAL.OBJ.MessageData.XProp = DAL.OBJ.MessageData.Prop
            Public Property ballchosen As Boolean
            Public Sub New()

            End Sub
            Public Sub New(ByVal groups As String)

                ' ballchosen is a property passed ByRef, which VB copies back after the call, so
                ' it reflects whether every enum value was listed.
                Me._lstGroup = CallProducts.AllGroups.GetEnumValues(Of PGrouping)(groups, Me.ballchosen)

            End Sub
            Public Sub New(ParamArray grpss As PGrouping())


                For Each g As PGrouping In grpss
                    Me.AddGroup(g)
                Next
            End Sub
            ''' <summary>
            ''' Splits a comma-separated list, converts each entry to an integer and matches it
            ''' against the enum's underlying values, so entries are numbers rather than names; for
            ''' example "0,2" picks the members whose values are 0 and 2. An empty string returns an
            ''' empty list and leaves allchosen untouched.
            ''' </summary>
            Public Shared Function GetEnumValues(Of t)(ByVal strvalue As String, ByRef allchosen As Boolean) As List(Of t)

                Dim _enumList As New List(Of t)
                If Not strvalue = "" Then
                    Dim _enumArr As t() = System.Enum.GetValues(GetType(t))
                    Dim _valList As New List(Of Integer)
                    For Each gp As Object In _enumArr

                        ' Each enum value arrives boxed as Object and is converted to its Integer
                        ' value for the lookup list.
                        _valList.Add(gp)
                    Next

                    Dim ss As String() = strvalue.Split(",")
                    Dim _val As Integer = 0
                    For Each s In ss
                        _val = _valList.IndexOf(s)
                        ' Numbers with no matching enum value are skipped without error.
                        If _val >= 0 Then
                            _enumList.Add(_enumArr(_val))
                        End If
                    Next
                    ' Distinct stops repeated entries from counting twice, so allchosen is True
                    ' only when every enum value was named at least once.
                    If _enumList.Distinct().Count = _enumArr.Length Then
                        allchosen = True
                    Else
                        allchosen = False
                    End If

                End If
                Return _enumList
            End Function
            ''' <summary>
            ''' Duplicates are ignored, so each key appears once and keeps its first position.
            ''' </summary>
            Public Sub AddGroup(ByVal gp As PGrouping)
                If Not Me._lstGroup.Contains(gp) Then
                    Me._lstGroup.Add(gp)
                End If
            End Sub
            Public Sub Remvegp(ByVal gp As PGrouping)
                If Me._lstGroup.Contains(gp) Then
                    Me._lstGroup.Remove(gp)
                End If
            End Sub
            ''' <summary>
            ''' Two rows are equal when every grouping key yields the same value text; with no keys,
            ''' any two rows are equal.
            ''' </summary>
            Public Function isequal(ByVal cp As CallProducts, ByVal othercp As CallProducts) As Boolean
                Dim _cp1value As String
                For Each pg As PGrouping In Me._lstGroup

                    _cp1value = CallProducts.ph.GetValue(pg.ToString, cp)
                    If _cp1value <> CallProducts.ph.GetValue(pg.ToString, othercp) Then
                        Return False
                    End If
                Next
                Return True
            End Function
            ''' <summary>
            ''' The first key whose value text differs decides the order by string comparison; 0
            ''' means every key matched.
            ''' </summary>
            Public Function Compare(ByVal md As CallProducts, ByVal othermd As CallProducts) As Integer
                Dim _cp1value As String, _cp2value As String
                For Each lg As PGrouping In Me._lstGroup
                    _cp1value = CallProducts.ph.GetValue(lg.ToString, md)
                    _cp2value = CallProducts.ph.GetValue(lg.ToString, othermd)
                    If _cp1value = _cp2value Then
                    ElseIf _cp1value > _cp2value Then
                        Return 1
                    Else
                        Return -1
                    End If
                Next
                Return 0
            End Function
            Public Function GetGroupNameLst() As List(Of String)
                Dim _lst As New List(Of String)
                For Each lg As PGrouping In Me._lstGroup
                    _lst.Add(lg.ToString)
                Next
                Return _lst
            End Function
            Public Property PropertyList As List(Of String)
            ''' <summary>
            ''' Joins PropertyList with commas and turns underscores into spaces, so Member_Name
            ''' becomes "Member Name"; a missing list gives only the line break.
            ''' </summary>
            Public Function GetCSVHeader() As String
                Dim _counter As Integer = 0
                Dim _sb As String = ""
                If Not Me.PropertyList Is Nothing Then
                    For Each pLst As String In Me.PropertyList
                        If _counter = 0 Then
                            _sb = pLst.ToString.Replace("_", " ")

                        Else
                            _sb &= "," & pLst.ToString.Replace("_", " ")
                        End If
                        _counter += 1
                    Next
                End If
                Return _sb & vbCrLf
            End Function
        End Class
        Public ReadOnly Property Product As String
            Get
                Return Me.md.ProductName
            End Get
        End Property
        Public ReadOnly Property Member_Name As String
            Get
                Return Me.md.MemberName
            End Get
        End Property
        Public ReadOnly Property Tier As String
            Get
                Return Me.md.TierString
            End Get
        End Property
        Public ReadOnly Property DateString As String
            Get
                ' The record's received time as a long date string.
                Return ALTEVIA.Dates.Standard.GetAusLongDate(Me.md.Time_Received)
            End Get
        End Property
        Public ReadOnly Property Zone As String
            Get
                Return Me.md.ZoneString
            End Get
        End Property
        Public ReadOnly Property Pk As Integer
            Get
                Return CInt(Me.md.PrimaryKey)
            End Get
        End Property
        ''' <summary>
        ''' Ties on the grouping keys are broken by primary key, so two different records in the
        ''' same group still get a definite order.
        ''' </summary>
        Public Function CompareTo(ByVal other As CallProducts) As Integer Implements System.IComparable(Of CallProducts).CompareTo
            Dim comp As Integer = CallProducts.ag.Compare(Me, other)
            If comp = 0 Then
                If Me.md.PrimaryKey = other.md.PrimaryKey Then
                    Return 0
                ElseIf Me.md.PrimaryKey > other.md.PrimaryKey Then
                    Return 1
                Else
                    Return -1
                End If

            Else
                Return comp
            End If

        End Function
        ''' <summary>
        ''' Equality uses only the grouping keys, so two records in the same group are Equal even
        ''' though CompareTo orders them by primary key.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim cp As CallProducts = TryCast(obj, CallProducts)
            If cp IsNot Nothing Then
                If CallProducts.ag.isequal(Me, cp) Then
                    Return True
                Else
                    Return False
                End If
            End If
            Return False

        End Function
        Public ReadOnly Property MemberId As String
            Get
                Return Me.md.MemberId
            End Get
        End Property
        ''' <summary>
        ''' Writes this row's values in PropertyList order, matching the column order of
        ''' GetCSVHeader, and ends the line with a line break.
        ''' </summary>
        Public Function GetCSV() As String
            Dim _counter As Integer = 0
            Dim _sb As String = ""
            If Not CallProducts.ag.PropertyList Is Nothing Then
                For Each pLst As String In CallProducts.ag.PropertyList
                    If _counter = 0 Then
                        _sb = CallProducts.ph.GetValue(pLst, Me).ToString
                    Else
                        _sb &= "," & CallProducts.ph.GetValue(pLst, Me).ToString
                    End If
                    _counter += 1
                Next
            End If
            Return _sb & vbCrLf
        End Function
    End Class
End Namespace
