' DateControl is a user control for picking a report date range, held in a DevStartEndDates object
' bound through StartEndTimesBindingSource. Preset start-day buttons and period-length buttons on
' two bar menus rewrite that object. Edits made in the four date and time editors are pushed into
' it. After each change, SetDateFooter refreshes the caption, can save the range to a per-form
' file, and raises DateChanged. Call Init once the control sits on its form, because the file name
' comes from the form. Edit handlers do nothing until Init has set _isInitialised.
Imports System.IO
Imports CR.Serialisation
Imports DevExpress.XtraEditors.Controls
Imports DevReports
Imports DORMERIX.Dates

Public Class DateControl

    ''' <summary>
    ''' One preset in the start-day menu: Datename is the button caption, Datevalue the start
    ''' applied, and Period the range length passed to SetFromAbsoluteDate.
    ''' </summary>
    Private Class StartDatetime
        Friend Datename As String
        Friend Datevalue As DateTime
        Friend Period As DateInterval


        Sub New(datename As String, dv As DateTime, pd As DateInterval)
            Me.Datename = datename
            Me.Datevalue = dv
            Me.Period = pd

        End Sub

    End Class

    ''' <summary>
    ''' Gates the editor change handlers so values set during construction or binding neither
    ''' refresh the footer nor save before Init.
    ''' </summary>
    Private _isInitialised As Boolean = False

    Private _ser As FormSerialiser
    ''' <summary>
    ''' Chooses the file for saved dates. Loading prefers "&lt;FormName&gt;_Lastdate.dat" if it
    ''' exists, else the shared file. Saving always targets the form-specific file when a form is
    ''' found, so the first save gives that form its own file.
    ''' </summary>
    Private Class FormSerialiser
        Inherits XMLSerialise
        Private _parent As DateControl
        Sub New(parent As DateControl)
            MyBase.New("LastReportDate.dat")
            _parent = parent
        End Sub
        Friend Sub setInitPath()
            ' If the control has no parent form yet, _path is left as it was, so the constructor's
            ' shared file is used.
            Dim ps As Form = _parent.GetParentform
            If Not ps Is Nothing Then
                If File.Exists(ps.Name & "_Lastdate.dat") Then
                    _path = ps.Name & "_Lastdate.dat"
                Else
                    _path = "LastReportDate.dat"
                End If
            End If
        End Sub
        Friend Sub setSerialPath()
            Dim ps As Form = _parent.GetParentform
            If Not ps Is Nothing Then
                _path = ps.Name & "_Lastdate.dat"
            Else
                _path = "LastReportDate.dat"
            End If
        End Sub

    End Class


    Public Property ShouldSerialiseOndateChange As Boolean
    
    ''' <summary>
    ''' Walks up the Parent chain to the first Form. It returns Nothing when the control is not yet
    ''' placed on a form.
    ''' </summary>
    Private Function GetParentform() As Form
        Dim toreturn As Form = Nothing
        Dim starter As Control = Parent
        Do Until starter Is Nothing
            toreturn = TryCast(starter, Form)
            If Not toreturn Is Nothing Then
                Exit Do
            End If
            starter = starter.Parent
        Loop
        Return toreturn
    End Function

    ''' <summary>
    ''' A Nothing result is replaced by a fresh range so the editors never bind to Nothing; with
    ''' nothing saved both dates are EMPTYDATE, as in AldaZa's DevdateControl.
    ''' </summary>
    Sub desrialise()
        ' Reads from the path last chosen by setInitPath, so call Init first if a form-specific
        ' file should be used.
        Dim se As DevStartEndDates = _ser.Deserialise(Of DevStartEndDates)
        If se Is Nothing Then
            se = New DevStartEndDates With {.ReportStart = GPI.Dates.Standard.EMPTYDATE, .ReportEnd = GPI.Dates.Standard.EMPTYDATE}
        End If
        StartEndTimesBindingSource.DataSource = se

    End Sub

    ''' <summary>
    ''' With no argument, saves the currently bound range; if the source is not a DevStartEndDates,
    ''' nothing is written.
    ''' </summary>
    Public Sub Serialise(Optional se As DevStartEndDates = Nothing)
        _ser.setSerialPath()
        If se Is Nothing Then
            se = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        End If
        If Not se Is Nothing Then
            _ser.Serialise(se)
        End If
    End Sub


    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Binds a default range at once so the editors have a source before any saved dates are
        ' loaded.
        Dim startenddata As New DevStartEndDates
        _ser = New FormSerialiser(Me)
        StartEndTimesBindingSource.DataSource = startenddata
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Order matters: the load path is chosen, then the gate is opened, then both menus are filled,
    ''' then the period caption is matched to the bound range. Calling Init twice adds duplicate
    ''' menu buttons.
    ''' </summary>
    Public Sub Init()
        _ser.setInitPath()
        _isInitialised = True
        LoadStartingDays()
        LoadPeriods()
        SetNearestPeriod()

    End Sub
    ''' <summary>
    ''' The enum name becomes the caption except for WeekOfYear, e.g. Hour gives "One Hour". The
    ''' interval is kept in Tag for the click handler.
    ''' </summary>
    Private Function AddPeriod(di As DateInterval) As DevExpress.XtraBars.BarButtonItem
        Dim caption As String
        Select Case di
            Case DateInterval.WeekOfYear
                caption = "One Week"
            Case Else
                caption = "One " & di.ToString
        End Select

        Dim newperiod As New DevExpress.XtraBars.BarButtonItem _
                       With {.Caption = caption}
        BarPeriodTimes.AddItem(newperiod)
        newperiod.Tag = di


        Return newperiod

    End Function

    Sub LoadPeriods()
        AddPeriod(DateInterval.Minute)
        AddPeriod(DateInterval.Hour)
        AddPeriod(DateInterval.Day)
        AddPeriod(DateInterval.WeekOfYear)
        AddPeriod(DateInterval.Month)
        AddPeriod(DateInterval.Year)
    End Sub

    ''' <summary>
    ''' Period buttons get no click handler when created, so this must be called after Init for them
    ''' to respond; each extra call attaches the handler again.
    ''' </summary>
    Public Sub AddPeriodButtonhandlers()
        For Each bli As DevExpress.XtraBars.BarButtonItemLink In BarPeriodTimes.ItemLinks
            AddHandler bli.Item.ItemClick, AddressOf bbiPeriod_ItemClick
        Next

    End Sub

    Private Sub LoadStartingDays()
        For Each sd In getDateList()
            Dim BBThis As New DevExpress.XtraBars.BarButtonItem With {.Caption = sd.Datename}
            BarStartDay.AddItem(BBThis)
            BBThis.Tag = sd
            AddHandler BBThis.ItemClick, AddressOf bbiBarStartDay_ItemClick
        Next
    End Sub

    Private Function getDateList() As List(Of StartDatetime)
        Dim datelist As New List(Of StartDatetime)

        ' DayOfWeek counts Sunday as 0, so "this week" is offered only Wednesday to Saturday. On
        ' Thursday (4), AddDays(-3) gives Monday, captioned "Monday This Week". The time of day
        ' from Now is kept.
        Dim todaynum As Integer = Now.DayOfWeek
        datelist.Add(New StartDatetime("Today", Now, DateInterval.Day))
        datelist.Add(New StartDatetime("Yesterday", Now.AddDays(-1), DateInterval.Day))
        If todaynum > 2 Then
            Dim Thisweek As Date = Now.AddDays(-todaynum + 1)

            Dim DTthisweek As New StartDatetime(Thisweek.DayOfWeek.ToString & " This Week",
                                                 Thisweek, DateInterval.WeekOfYear)
            datelist.Add(DTthisweek)
        End If

        ' Subtracting Day-1 days gives the 1st of the month, e.g. the 17th minus 16 days.
        Dim thismonth As Date = Now.AddDays(-Now.Day + 1)
        Dim DTThismonth As New StartDatetime("Beginning of the Month", thismonth, DateInterval.Month)
        datelist.Add(DTThismonth)
        Dim thisYear As Date = New Date(Now.Year, 1, 1)
        Dim DTThisYear As New StartDatetime("Beginning of This Year", thisYear, DateInterval.Year)
        datelist.Add(DTThisYear)

        Return datelist


    End Function

    Public Event DateChanged(se As DevStartEndDates)

    ''' <summary>
    ''' Changes the bound object in place and then shows that preset's period in the period menu
    ''' caption.
    ''' </summary>
    Private Sub bbiBarStartDay_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim bb As DevExpress.XtraBars.BarButtonItem = DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem)
        BarStartDay.Caption = bb.Caption
        Dim se As DevStartEndDates = DirectCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        Dim nsd As StartDatetime = DirectCast(bb.Tag, StartDatetime)
        se.SetFromAbsoluteDate(nsd.Datevalue, nsd.Period)
        SetFromcaptionSEDfromDI(nsd.Period)

    End Sub
    ''' <summary>
    ''' Commits pending edits, then sets the end one interval after the start. For example, start 1
    ''' March 09:00 with Day gives end 2 March 09:00.
    ''' </summary>
    Private Sub bbiPeriod_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim bb As DevExpress.XtraBars.BarButtonItem = DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem)
        Dim di As DateInterval = CType(bb.Tag, DateInterval)
        SetFromcaptionSEDfromDI(di)
        BarPeriodTimes.Caption = bb.Caption
        BarPeriodTimes.Tag = di
        StartEndTimesBindingSource.EndEdit()
        Dim newdates As DevStartEndDates = GetSET()
        newdates.ReportEnd = DateAdd(di, 1, newdates.ReportStart)
    End Sub

    ''' <summary>
    ''' Caption text must match AddPeriod's so the menu shows the same label for a period whatever
    ''' set it.
    ''' </summary>
    Sub SetFromcaptionSEDfromDI(di As DateInterval)
        Select Case di
            Case DateInterval.WeekOfYear
                BarPeriodTimes.Caption = "One Week"
            Case Else
                BarPeriodTimes.Caption = "One " & di.ToString

        End Select


        BarPeriodTimes.Tag = di
    End Sub
    ''' <summary>
    ''' Takes the second space-separated word, so the text needs at least two words or indexing
    ''' fails.
    ''' </summary>
    Private Sub setPeriodfromStart(buttontext As String)
        Dim stuff As String() = buttontext.Split(" ")
        BarPeriodTimes.Caption = "One " & stuff(1)


    End Sub

    ''' <summary>
    ''' The exact type check skips types derived from DevStartEndDates. Saving happens before
    ''' DateChanged is raised, so listeners see a range already written.
    ''' </summary>
    Public Sub SetDateFooter()
        If StartEndTimesBindingSource.DataSource.GetType Is GetType(DevStartEndDates) Then
            If ShouldSerialiseOndateChange Then
                Serialise()
            End If
            Dim SED As DevStartEndDates = DirectCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
            BarDateFromTo.Caption = SED.GetDateString

            RaiseEvent DateChanged(SED)
        End If
    End Sub

    ''' <summary>
    ''' The four EditValueChanged handlers all do the same thing: refresh the footer and the allowed
    ''' groupings once initialised.
    ''' </summary>
    Private Sub StartDateDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles StartDateDateEdit.EditValueChanged

        If _isInitialised Then
            SetDateFooter()
            enableTimegroups()
        End If

    End Sub

    Private Sub StartTimeTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles StartTimeTimeEdit.EditValueChanged

        If _isInitialised Then
            SetDateFooter()
            enableTimegroups()
        End If

    End Sub
    Private Sub EndDateDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EndDateDateEdit.EditValueChanged

        If _isInitialised Then
            SetDateFooter()
            enableTimegroups()
        End If

    End Sub


    Private Sub EndTimeTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EndTimeTimeEdit.EditValueChanged
        If _isInitialised Then
            SetDateFooter()
            enableTimegroups()
        End If

    End Sub
    ''' <summary>
    ''' The Changing events copy the new value into the bound object before the binding commits it,
    ''' so the footer shows the new value at once. Unlike the three handlers below, this one has no
    ''' Try, so a failed conversion propagates.
    ''' </summary>
    Private Sub EndTimeTimeEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles EndTimeTimeEdit.EditValueChanging
        Dim ser As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevReports.DevStartEndDates)
        If Not ser Is Nothing Then
            Dim NewTime As Date = CType(e.NewValue, Date)
            ser.SetendTime(NewTime.TimeOfDay)

            If _isInitialised Then
                SetDateFooter()
            End If
        End If
    End Sub

    Private Sub StartTimeTimeEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) _
        Handles StartTimeTimeEdit.EditValueChanging
        Dim ser As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If Not ser Is Nothing Then
            ' Any exception from the conversion or the setter is caught and discarded, leaving the
            ' previous start time in place.
            Try
                Dim NewTime As Date = CType(e.NewValue, Date)
                ser.SetStartTime(NewTime.TimeOfDay)

                If _isInitialised Then
                    SetDateFooter()
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
    Private Sub StartDateEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles StartDateDateEdit.EditValueChanging
        Dim ser As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If Not ser Is Nothing Then
            Try
                ser.SetStartDate(CDate(e.NewValue))
                If _isInitialised Then
                    SetDateFooter()
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub EndDateEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles EndDateDateEdit.EditValueChanging
        Dim ser As DevStartEndDates = TryCast(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        If Not ser Is Nothing Then
            Try
                ser.SetendDate(CDate(e.NewValue))
                If _isInitialised Then
                    SetDateFooter()
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' EndEdit first so values still being typed are included. If nothing suitable is bound, a new
    ''' unbound object is returned, and changes to it do not reach the editors.
    ''' </summary>
    Public Function GetSET() As DevStartEndDates
        StartEndTimesBindingSource.EndEdit()
        If TypeOf StartEndTimesBindingSource.DataSource Is DevStartEndDates Then

            GetSET = CType(StartEndTimesBindingSource.DataSource, DevStartEndDates)
        Else
            GetSET = New DevStartEndDates

        End If
    End Function
    ''' <summary>
    ''' Replaces the bound range outright and updates the period caption from it; the footer and
    ''' DateChanged are not triggered here.
    ''' </summary>
    Public Sub SetStartend(seti As DevStartEndDates)
        StartEndTimesBindingSource.DataSource = seti
        SetNearestPeriod()
    End Sub

    Public Sub SetNearestPeriod()
        Dim SEd As DevStartEndDates = GetSET()
        SetFromcaptionSEDfromDI(SEd.GetNearestPeriod)
    End Sub

    ''' <summary>
    ''' Unlike GetSET, it neither commits edits nor falls back; a source of another type throws on
    ''' the cast.
    ''' </summary>
    Public ReadOnly Property EditValue As DevReports.DevStartEndDates
        Get
            Return CType(StartEndTimesBindingSource.DataSource, DevReports.DevStartEndDates)
        End Get
    End Property

    Public Property egbGrouping As MiveRix.EnumGroupBox

    ''' <summary>
    ''' Does nothing until a group box is assigned and reports itself initialised.
    ''' </summary>
    Private Sub Enableitem(pg As DAL.OBJ.MessageData.PropertyGrouping, benable As Boolean)
        If Not egbGrouping Is Nothing AndAlso egbGrouping.WasInitialised Then
            egbGrouping.EnableItem(pg, benable)

        End If


    End Sub

    ''' <summary>
    ''' Thresholds use the whole span in days. A 10-day range enables half-hour, hour and noon
    ''' grouping but not six-hour grouping, and minute grouping follows OverOneMonth.
    ''' </summary>
    Public Sub enableTimegroups()
        If Not egbGrouping Is Nothing Then
            Dim seDates As DevStartEndDates = GetSET()
            Dim timeperiod As TimeSpan = seDates.TimePeriod
            Enableitem(DAL.OBJ.MessageData.PropertyGrouping.MinuteGrouping, seDates.OverOneMonth)

            'Over 1 week
            Enableitem(DAL.OBJ.MessageData.PropertyGrouping.HalfHourGrouping, (timeperiod.TotalDays > 7))
            Enableitem(DAL.OBJ.MessageData.PropertyGrouping.HourGrouping, (timeperiod.TotalDays > 7))
            'over 2 weeks
            Enableitem(DAL.OBJ.MessageData.PropertyGrouping.SixHourGrouping, (timeperiod.TotalDays > 14))
            'Over 1 day
            Enableitem(DAL.OBJ.MessageData.PropertyGrouping.NoonGrouping,
                       (timeperiod.TotalDays > 1))


        End If

    End Sub

    Private Sub DateControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
