' Provides a date-range picker control. A binding source holds one DevStartEndDates whose
' ReportStart and ReportEnd are edited through four date and time editors, a submenu of start-day
' presets and a submenu of one-unit periods. Clicking a preset or a period sets the start and then
' extends the end by one interval. The period submenu caption is kept at the standard period
' closest to the current span. Editor changes are written into the bound object as they happen
' and, once LoadMe has run, refresh a footer caption with the range text; LoadMe restores the last
' range from StartEndTimes.xml and Serialise writes it back.
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevReports
Imports DevReportSettings
Imports DORMERIX.Dates
Imports GPI.Dates.Standard

Public Class DevdateControl
#Region "Events"
#End Region
#Region "Public Classes"

#End Region
#Region "Private Class"

    '-----------------------------------------------------------------
    '----- A time and date item to form choices from
    '-----------------------------------------------------------------
    Private Class StartDatetime
        ''' <summary>
        ''' Caption shown on the start-day button.
        ''' </summary>
        Friend Datename As String
        ''' <summary>
        ''' Start value applied to ReportStart when the button is clicked.
        ''' </summary>
        Friend Datevalue As DateTime
        ''' <summary>
        ''' Length added to the start to form the end, and the period shown in the period submenu
        ''' caption.
        ''' </summary>
        Friend Period As DateInterval
        Sub New(dn As String, dv As DateTime, pd As DateInterval)
            Me.Datename = dn
            Me.Datevalue = dv
            Me.Period = pd
        End Sub
    End Class
#End Region
#Region "XML serialisation"

    ''' <summary>
    ''' Extends the report dates so that setting either date raises PropertyChanged after the base
    ''' value is stored, which lets the bound editors see changes made in code.
    ''' </summary>
    Public Class DevStartEndDates
        Inherits DevReports.DevStartEndDates
        Implements INotifyPropertyChanged
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Public Sub New()
            MyBase.New
        End Sub
        ''' <summary>
        ''' Builds the range from its serialised form, as read back from the XML file in
        ''' Deserialise.
        ''' </summary>
        Public Sub New(sd As DORMERIX.Dates.SeriailDates)
            MyBase.New(sd)
        End Sub
        Public Overrides Property ReportStart() As Date
            Get
                Return MyBase.ReportStart
            End Get
            Set(ByVal value As Date)
                MyBase.ReportStart = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ReportStart"))
            End Set
        End Property
        Public Overrides Property ReportEnd() As Date
            Get
                Return MyBase.ReportEnd
            End Get
            Set(ByVal value As Date)
                MyBase.ReportEnd = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ReportEnd"))
            End Set
        End Property

    End Class


#End Region
#Region "Properties"

    Public WithEvents BarDateFromTo As BarStaticItem
    Private WithEvents _BarPeriodTimes As BarSubItem
    ''' <summary>
    ''' Assigning a submenu fills it with period buttons, wires their clicks and captions it with
    ''' the nearest period. LoadPeriods has no duplicate check, so assigning the same submenu twice
    ''' appends a second set of buttons; assigning Nothing only clears the field.
    ''' </summary>
    Public Property BarPeriodTimes As BarSubItem
        Set(value As BarSubItem)
            _BarPeriodTimes = value
            If value IsNot Nothing Then
                LoadPeriods()
                AddPeriodButtonhandlers()
                SetNearestPeriod()
            End If
        End Set
        Get
            Return _BarPeriodTimes
        End Get
    End Property
    '----------------------------------------------------------------------
    '-- startenddates start date listbox
    Private WithEvents _BarStartDay As BarSubItem
    ''' <summary>
    ''' Assigning a submenu fills it with start-day presets; LoadStartingDays skips a submenu that
    ''' already has links.
    ''' </summary>
    Public Property BarStartDay As BarSubItem
        Set(value As BarSubItem)
            _BarStartDay = value
            If value IsNot Nothing Then
                LoadStartingDays()
            End If
        End Set
        Get
            Return _BarStartDay
        End Get
    End Property

#End Region
#Region "Private Variables"
    ''' <summary>
    ''' Stays False until LoadMe finishes, so editor events raised while values are first loaded do
    ''' not refresh the footer.
    ''' </summary>
    Private _isInitialised As Boolean = False
#End Region
#Region "Constructors"

    Private _ser As New CR.Serialisation.XMLSerialise("StartEndTimes.xml")

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Gives the binding source a DevStartEndDates from the start, so the casts in the handlers
        ' succeed even before LoadMe runs.
        StartEndTimesBindingSource.DataSource = New DevStartEndDates
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Clears both dates to EMPTYDATE. Through GetSET this only reaches the bound object when the
    ''' binding source holds a DevStartEndDates.
    ''' </summary>
    Public Overridable Sub Init()
        Dim [SET] = GetSET()
        [SET].ReportStart = EMPTYDATE
        [SET].ReportEnd = EMPTYDATE
    End Sub


#End Region
#Region "Private Functions"

    Private Sub setPeriodfromStart(ByVal buttontext As String)
        ' The caption needs at least two space-separated words, or dummy(1) is out of range.
        Dim dummy() As String = buttontext.Split(" "c)
        _BarPeriodTimes.Caption = "One " & dummy(1)
    End Sub

    ''' <summary>
    ''' Walks Hour, Day, Week, Month and Year, measuring one unit of each from ReportStart, and
    ''' keeps the candidate whose unit is closer to the end-minus-start span than the unit of the
    ''' candidate before it. Example: start 1 Jan 00:00, end 2 Jan 00:00 gives a 24 h span; Hour is
    ''' taken first, Day gives 0 against 23 h and wins, and Week (144 h against 0) and later units
    ''' do not replace it, so Day is returned. With both dates equal the result is Hour. Minute is
    ''' never a candidate.
    ''' </summary>
    Public Function GetNearestPeriod() As DateInterval
        Dim NearestPeriodmatch As DateInterval
        Dim Nearestperiod As DateInterval
        Dim SED As TimeSpan
        Dim Nearesttimespan As TimeSpan
        Dim PeriodTimeSpan As TimeSpan
        Dim counter As Integer = 0
        Dim [SET] = Me.GetSET()
        SED = [SET].ReportEnd - [SET].ReportStart
        Dim reportperiods As New List(Of DateInterval)
        reportperiods.Add(DateInterval.Hour)
        reportperiods.Add(DateInterval.Day)
        reportperiods.Add(DateInterval.WeekOfYear)
        reportperiods.Add(DateInterval.Month)
        reportperiods.Add(DateInterval.Year)
        Dim SEDvalue As Date = [SET].ReportStart
        For Each rp In reportperiods
            Nearestperiod = rp
            ' Units are measured from the actual start, so Month and Year follow the calendar
            ' length at that date.
            Nearesttimespan = DateAdd(Nearestperiod, 1, SEDvalue) - SEDvalue
            If counter > 0 Then
                If Math.Abs(SED.Ticks - Nearesttimespan.Ticks) < Math.Abs(SED.Ticks - PeriodTimeSpan.Ticks) Then
                    NearestPeriodmatch = Nearestperiod
                End If
            Else
                NearestPeriodmatch = Nearestperiod
            End If
            ' Kept as the comparison value for the next candidate in the list.
            PeriodTimeSpan = DateAdd(Nearestperiod, 1, SEDvalue) - SEDvalue
            rp = Nearestperiod
            counter += 1
        Next
        Return NearestPeriodmatch
    End Function
    '-----------------------------------------------------------------
    '----- Add a period item to the periods listbox
    '-----------------------------------------------------------------
    Private Function AddPeriod(ByVal di As DateInterval) As BarButtonItem
        Dim periodname As String
        ' WeekOfYear gets a readable name; any other interval uses its enum name, e.g. "One
        ' Month".
        Select Case di
            Case DateInterval.WeekOfYear
                periodname = "One Week"
            Case Else
                periodname = "One " & di.ToString
        End Select
        Dim nb As New BarButtonItem
        nb.Caption = periodname
        _BarPeriodTimes.AddItem(nb)
        ' The interval is stored in Tag so bbiPeriod_ItemClick can read it back.
        nb.Tag = di
        Return nb

    End Function

#End Region
#Region "Public Functions"

    '-----------------------------------------------------------------
    '----- Add a period item to the periods listbox
    '-----------------------------------------------------------------
    Public Sub LoadPeriods()
        ' Each call appends six buttons, Minute through Year, so it should run once per submenu.
        If _BarPeriodTimes Is Nothing Then Exit Sub

        AddPeriod(DateInterval.Minute)
        AddPeriod(DateInterval.Hour)
        AddPeriod(DateInterval.Day)
        AddPeriod(DateInterval.WeekOfYear)
        AddPeriod(DateInterval.Month)
        AddPeriod(DateInterval.Year)

    End Sub

    ''' <summary>
    ''' Removing before adding leaves exactly one click handler per button, even though both the
    ''' BarPeriodTimes setter and LoadMe call this. BarPeriodTimes must be set first.
    ''' </summary>
    Public Sub AddPeriodButtonhandlers()
        For Each dBtnLink As BarButtonItemLink In BarPeriodTimes.ItemLinks
            Dim bbi As BarButtonItem = dBtnLink.Item
            RemoveHandler bbi.ItemClick, AddressOf bbiPeriod_ItemClick
            AddHandler bbi.ItemClick, AddressOf bbiPeriod_ItemClick
        Next
    End Sub
    Private Sub LoadStartingDays()
        If _BarStartDay Is Nothing Then Exit Sub
        ' Prevents duplicate presets when both the BarStartDay setter and LoadMe call this.
        If _BarStartDay.ItemLinks.Count > 0 Then Exit Sub
        For Each sd As StartDatetime In getDateList()
            Dim nb As New BarButtonItem
            nb.Caption = sd.Datename
            nb.Tag = sd
            _BarStartDay.AddItem(nb)
            ' No RemoveHandler is needed here, because the early exit above means each button is
            ' created and wired only once.
            AddHandler nb.ItemClick, AddressOf bbiBarStartDay_ItemClick
        Next

    End Sub

    '-----------------------------------------------------------------
    '----- Get a list of useful start date values 
    '----- Based on the current time
    '-----------------------------------------------------------------
    Private Function getDateList() As List(Of StartDatetime)
        Dim dates As New List(Of StartDatetime)
        ' DayOfWeek numbers Sunday as 0 and Monday as 1 through Saturday as 6.
        Dim dow As Integer = CInt(Now.DayOfWeek)
        dates.Add(New StartDatetime("Today", Now, DateInterval.Day))
        dates.Add(New StartDatetime("Yesterday", Now.AddDays(-1), DateInterval.Day))
        ' The Monday preset appears only from Wednesday on, since on Monday and Tuesday it would
        ' repeat Today or Yesterday. Example: on a Thursday dow is 4 and AddDays(-3) gives Monday,
        ' captioned "Monday This Week", keeping the current time of day. Sunday (0) gets no week
        ' preset.
        If dow > 2 Then
            Dim dval As Date = Now.AddDays(-dow + 1)
            Dim newdate As New StartDatetime(dval.DayOfWeek.ToString & " This Week", dval, DateInterval.WeekOfYear)
            dates.Add(newdate)
        End If
        ' On the 17th this adds -16 days and lands on the 1st, keeping the current time of day;
        ' the year preset below is midnight on 1 January.
        Dim daydate As Date = Now.AddDays(-Now.Day + 1)
        Dim newmonthdate As New StartDatetime("Beginning of the Month", daydate, DateInterval.Month)
        dates.Add(newmonthdate)
        Dim yeardaty As Date = New DateTime(Now.Year, 1, 1)
        Dim newyeardate As New StartDatetime("Beginning of This Year", yeardaty, DateInterval.Year)
        dates.Add(newyeardate)

        Return dates
    End Function

#End Region
#Region "Event Handlers"
    Private Sub bbiBarStartDay_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        Dim bbtn As BarButtonItem = e.Item
        _BarStartDay.Caption = bbtn.Caption
        ' Reads the bound object directly, so a binding source holding any other type fails this
        ' cast.
        Dim [SET] As DevStartEndDates = StartEndTimesBindingSource.DataSource
        ' Tag holds the StartDatetime set in LoadStartingDays. The end follows the start by the
        ' item's period.
        Dim sd As StartDatetime = bbtn.Tag
        [SET].ReportStart = sd.Datevalue
        [SET].AddIntervaltoStart(sd.Period, 1)
        SetFromcaptionSEDfromDI(sd.Period)
    End Sub
    '------------------------------------------------------------------
    '----- A standard period was clicked on - add the period to the 
    '----- current startenddate
    '------------------------------------------------------------------
    Private Sub bbiPeriod_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        Dim bbtn As BarButtonItem = e.Item
        ' Tag holds the DateInterval set in AddPeriod; CInt unboxes it for the conversion.
        Dim di As DateInterval = CInt(bbtn.Tag)
        SetFromcaptionSEDfromDI(di)
        _BarPeriodTimes.Caption = bbtn.Caption
        _BarPeriodTimes.Tag = di

        ' Commits any value still pending in an editor so the interval is added to the start the
        ' user just entered.
        StartEndTimesBindingSource.EndEdit()
        Dim [SET] As DevStartEndDates = GetSET()
        [SET].AddIntervaltoStart(di, 1)

    End Sub
#End Region
    ''' <summary>
    ''' Uses the same caption rule as AddPeriod so the submenu caption matches the clicked button.
    ''' Tag records the selected interval. BarPeriodTimes must not be Nothing.
    ''' </summary>
    Public Sub SetFromcaptionSEDfromDI(ByVal di As DateInterval)
        Select Case di
            Case DateInterval.WeekOfYear
                _BarPeriodTimes.Caption = "One Week"
            Case Else
                _BarPeriodTimes.Caption = "One " & di.ToString
        End Select
        BarPeriodTimes.Tag = di
    End Sub

    Public Sub SetDateFooter()
        ' Matches only this nested DevStartEndDates exactly, not the DevReports base type. The
        ' footer is skipped when BarDateFromTo is unset.
        If StartEndTimesBindingSource.DataSource.GetType Is GetType(DevStartEndDates) Then
            If BarDateFromTo IsNot Nothing Then
                Dim [SET] As DevStartEndDates = StartEndTimesBindingSource.DataSource
                BarDateFromTo.Caption = [SET].GetDateString
            End If
        End If

    End Sub

#Region "Private Functions"
    Private Sub StartDateDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles StartDateDateEdit.EditValueChanged
        If _isInitialised Then SetDateFooter()
    End Sub
    Private Sub StartTimeTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles StartTimeTimeEdit.EditValueChanged
        If _isInitialised Then SetDateFooter()
    End Sub
    Private Sub EndDateDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EndDateDateEdit.EditValueChanged
        If _isInitialised Then SetDateFooter()
    End Sub

    Private Sub EndTimeTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EndTimeTimeEdit.EditValueChanged
        If _isInitialised Then SetDateFooter()
    End Sub

    ''' <summary>
    ''' The Changing handlers copy the new value into the bound object before the editor commits it,
    ''' so the footer shows the pending value. Unlike the other three, this one has no Try, so a
    ''' failed CDate conversion reaches the editor.
    ''' </summary>
    Private Sub EndTimeTimeEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles EndTimeTimeEdit.EditValueChanging
        Dim SD As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If SD IsNot Nothing Then
            SD.ReportEnd = CDate(e.NewValue)
            If _isInitialised Then SetDateFooter()
        End If
    End Sub
    Private Sub StartTimeTimeEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles StartTimeTimeEdit.EditValueChanging
        Dim SD As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If SD IsNot Nothing Then
            Try

                ' A conversion failure is swallowed, leaving ReportStart unchanged.
                SD.ReportStart = CDate(e.NewValue)
                If _isInitialised Then SetDateFooter()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub StartDateEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles StartDateDateEdit.EditValueChanging
        Dim SD As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If SD IsNot Nothing Then
            Try

                SD.ReportStart = CDate(e.NewValue)
                If _isInitialised Then SetDateFooter()
            Catch ex As Exception

            End Try
        End If
    End Sub


    Private Sub EndDateEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles EndDateDateEdit.EditValueChanging
        Dim SD As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If SD IsNot Nothing Then
            Try

                SD.ReportEnd = CDate(e.NewValue)
                If _isInitialised Then SetDateFooter()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Commits pending edits before returning the bound object. If the binding source holds another
    ''' type, a new detached DevStartEndDates is returned, and changes to it are not kept by the
    ''' control.
    ''' </summary>
    Public Function GetSET() As DevStartEndDates
        StartEndTimesBindingSource.EndEdit()
        Dim [SET] As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If [SET] IsNot Nothing Then
            Return [SET]
        Else
            [SET] = New DevStartEndDates
            Return [SET]
        End If

    End Function
    ''' <summary>
    ''' Replaces the bound range and recalculates the period caption. The footer is not refreshed
    ''' here.
    ''' </summary>
    Public Sub SetStartend(ByVal seti As DevStartEndDates)
        StartEndTimesBindingSource.DataSource = seti
        SetNearestPeriod()
    End Sub


    Public Sub SetNearestPeriod()
        SetFromcaptionSEDfromDI(GetNearestPeriod)
    End Sub
#End Region

    ''' <summary>
    ''' Returns the bound object itself, so changes to it go straight to the control.
    ''' </summary>
    Public ReadOnly Property EditValue() As DevStartEndDates
        Get
            Return StartEndTimesBindingSource.DataSource
        End Get
    End Property

    ''' <summary>
    ''' Order matters: the saved range must be bound before the period caption and footer are
    ''' computed from it. Setting _isInitialised last enables footer updates from the editors.
    ''' BarPeriodTimes must already be assigned.
    ''' </summary>
    Public Sub LoadMe()
        Deserialise()
        LoadStartingDays()
        SetNearestPeriod()
        SetDateFooter()
        AddPeriodButtonhandlers()
        _isInitialised = True
    End Sub

#Region "Serministion"

    Public Sub Serialise()
        Dim [SET] As DevStartEndDates = StartEndTimesBindingSource.DataSource
        Try
            ' A failed write is swallowed, so a save error goes unreported.
            _ser.Serialise([SET].GetSerialdates)
        Catch ex As Exception
        End Try
    End Sub

    Public Function Deserialise() As DevStartEndDates
        Try
            Dim seri As SeriailDates = _ser.Deserialise(Of SeriailDates)()
            Dim SD As DevStartEndDates
            ' A missing or empty file yields an empty range with both dates at EMPTYDATE.
            If seri Is Nothing Then
                SD = New DevStartEndDates
                SD.ReportStart = EMPTYDATE
                SD.ReportEnd = EMPTYDATE
            Else
                SD = New DevStartEndDates(seri)
            End If
            StartEndTimesBindingSource.DataSource = SD
            Return SD

        Catch ex As Exception

        End Try
        ' Reached only after an exception; the binding source then keeps its previous object.
        Return Nothing
    End Function
    ''' <summary>
    ''' Rebinds to the given dates without recalculating the period caption or footer.
    ''' </summary>
    Public Sub SetSerialDates(sd As SeriailDates)
        Dim setask As New DevStartEndDates(sd)
        StartEndTimesBindingSource.DataSource = setask

    End Sub
    Public Function GetserialDates() As SeriailDates
        Dim SD As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If SD IsNot Nothing Then
            Return SD.GetSerialdates
        End If
        ' Returned when the binding source does not hold a DevStartEndDates.
        Return Nothing
    End Function

    ''' <summary>
    ''' Same file name that _ser is constructed with.
    ''' </summary>
    Protected Shared _SerialFileName As String = "StartEndTimes.xml"


#End Region

End Class
