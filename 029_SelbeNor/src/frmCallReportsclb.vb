' Shows a dialog where the user sets a date range, grouping, days, zones, notification and
' escalation filters for a call report, then prints, emails, or saves them back into an existing
' report definition. Given a ReportInfo, the form edits a clone of it: the date editors and the
' period and start-day menus are disabled, and Save replaces Email. Without one, the last printed
' filters come back from a binary file and the date range from DevStartEndDates.Desirialise.
' ReportControBuilder builds, lays out, fills and reads the filter controls. DateHandler keeps the
' period caption, the footer and the grouping choices in step with the DevStartEndDates bound
' through StartEndTimesBindingSource. Load must set that data source before it creates
' DateHandler.
Imports System.ComponentModel
Imports DAL
Imports DAL.OBJ.MessageData
Imports DevReports
Imports NMApp.Reports
Imports WelneRia
Imports AldaZa
Imports DAL.OBJ
Imports CR
Imports SQLLib.Serv
Imports MiveRix

Public Class frmCallReportsclb
    Inherits System.Windows.Forms.Form
    Dim _set As New DevStartEndDates

    Dim _DateHandler As DateHandler

    ''' <summary>
    ''' Stays Ignored unless the ReportInfo constructor, SetRT or ReportType sets it before the form
    ''' loads.
    ''' </summary>
    Dim _ReportType As ReportTypes = ReportTypes.Ignored ' rt

    ''' <summary>
    ''' Built by the field initialiser, but its Init must run after InitializeComponent, because
    ''' Init hands the form's controls to NotifyHandler and EscalationLevelBuilder.
    ''' </summary>
    Dim _REportControBuilder As New ReportControBuilder(Me)

    Dim _riPrevious As ReportInfo ' the report info gets saved to the db on the call forms

    ''' <summary>
    ''' Nothing means new-report mode. Control visibility, the date editors, the period click
    ''' handlers and the Load defaults all branch on this field.
    ''' </summary>
    Dim _riCurrent As ReportInfo
    ''' <summary>
    ''' Holds the ReportInfo from the last Print, so a form opened without a report can restore
    ''' those filters.
    ''' </summary>
    Dim _ser As New CR.Serialisation.BinarySerialiser("CallReportLastReport.dat")

    ''' <summary>
    ''' New-report mode: _riCurrent stays Nothing.
    ''' </summary>
    Sub New()
        InitializeComponent()
        _REportControBuilder.Init()
    End Sub
    ''' <summary>
    ''' Edits a clone, so the caller's ReportInfo changes only when Save copies the result back into
    ''' _riPrevious.
    ''' </summary>
    Sub New(ri As ReportInfo)
        InitializeComponent()
        _riPrevious = ri
        _riCurrent = ri.DBCloneMe
        _ReportType = ri.ReportType

        If ri IsNot Nothing Then
            Text = ri.ReportName
        End If

        _REportControBuilder.Init()
    End Sub
    ''' <summary>
    ''' Only records the type. Load still calls ShowControls with it, so setting it before the form
    ''' is shown is enough.
    ''' </summary>
    Sub SetRT(rt As ReportTypes)
        _ReportType = rt
    End Sub
    ''' <summary>
    ''' The setter also updates control visibility at once, which matters when the type changes
    ''' after the form has loaded.
    ''' </summary>
    Property ReportType() As ReportTypes
        Get
            Return _ReportType
        End Get
        Set(value As ReportTypes)
            _ReportType = value
            _REportControBuilder.ShowControls(value)
        End Set
    End Property
    Private Sub Setenableds()
        Dim bisNew As Boolean = _riCurrent Is Nothing
        BarStartDay.Enabled = bisNew
        StartDateDateEdit.Enabled = bisNew
        StartTimeTimeEdit.Enabled = bisNew
        EndDateDateEdit.Enabled = bisNew
        EndTimeTimeEdit.Enabled = bisNew
    End Sub
    ''' <summary>
    ''' The order of these steps matters. The list controls are filled before any values are
    ''' assigned to them. The binding source gets its DevStartEndDates before DateHandler reads it
    ''' through GetSET.
    ''' </summary>
    Private Sub frmReportOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _REportControBuilder.InitBuilders()
        _REportControBuilder.LoadSetm(_riCurrent, Me)
        ReportBuilder.Inst.Load()
        _DateHandler = New DateHandler(Me)
        _DateHandler.SetDateFooter()
        _DateHandler.enableTimegroups()
        ' Captions the period from the range. For an existing report, the next step overwrites
        ' this with the stored ReportPeriod.
        _DateHandler.SetNearestPeriod()

        If _riCurrent IsNot Nothing Then
            _DateHandler.SetFromcaptionSEDfromDI(_riCurrent.ReportPeriod)
        End If
        SpinBuilder.BuildDefaultSpinRE(Me.reTimeGroup, 10, 1)
        ' Builds egbGrouping for the report type, so the grouping value set below has items to
        ' match.
        _REportControBuilder.ShowControls(_ReportType)
        If _riCurrent Is Nothing Then

            BarTimeGrouping.EditValue = 3
        Else

            ' SetitemsChosen further down assigns these same three values again from the same
            ' object.
            egbGrouping.EditValue = _riCurrent.Grouping
            BarTimeGrouping.EditValue = _riCurrent.TimeGrouping
            ecbDays.EditValue = _riCurrent.DayOfWeekEnumVals
        End If
        Dim ri As ReportInfo = _riCurrent
        ' In new mode the filters saved by the last Print are reused. Their report type is forced
        ' to this form's type, because the file is shared by whichever report printed last.
        If ri Is Nothing Then
            ri = GetSerialisedRi()
            If ri IsNot Nothing Then
                ri.ReportType = _ReportType
            End If
        End If
        If ri IsNot Nothing Then
            _REportControBuilder.SetitemsChosen(ri)
        End If
        ' Runs again because the earlier call at Load came before ShowControls built egbGrouping.
        ' Enableitem ignores the grouping box until it is initialised.
        _DateHandler.enableTimegroups()
        ' With no close box, the form closes only through Exit or Save, which set DialogResult
        ' first.
        Me.ControlBox = False
    End Sub
    Private Sub SetWidtMax(ctl As Control)
        ctl.Width = Me.ClientRectangle.Width
    End Sub
    ''' <summary>
    ''' Starts from the current definition when editing, or from an empty ReportInfoRI in new mode.
    ''' It then sets the type and a filter holding the bound DevStartEndDates object itself, and
    ''' finally copies every control's choice in through GetFiltersChosen.
    ''' </summary>
    Private Function GetReportInfo(bincludemsgdata As Boolean) As ReportInfoRI
        Dim ri As ReportInfoRI
        If _riCurrent IsNot Nothing Then
            ri = New ReportInfoRI(_riCurrent)
        Else
            ri = New ReportInfoRI
        End If
        ri.ReportType = _ReportType
        ri.MDFilter = New MDReportFilter(ri)
        ri.MDFilter.se = StartEndTimesBindingSource.DataSource

        _REportControBuilder.GetFiltersChosen(ri)

        Return ri

    End Function
    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' Cancel tells the caller not to keep any changes.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the date range and the filters before building, so the next new-mode open restores
    ''' what was printed.
    ''' </summary>
    Private Sub BarPrint_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick
        Dim sed As DevStartEndDates = StartEndTimesBindingSource.DataSource
        sed.Serialise()
        Dim ri As ReportInfoRI = GetReportInfo(True)
        SerailiseReportInfo(ri)

        ReportBuilder.Inst.BuildReportandShow(ri)
    End Sub

    ''' <summary>
    ''' The emailed report takes its period from the tag on the period menu. A minute period is
    ''' widened to one hour. For example, picking "One Minute" emails a report with ReportPeriod
    ''' Hour.
    ''' </summary>
    Private Sub BarEmail_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEmail.ItemClick
        Dim ri As ReportInfoRI = GetReportInfo(False)
        Dim periodTag As Object = BarPeriodTimes.Tag
        If periodTag IsNot Nothing Then
            Dim di As Microsoft.VisualBasic.DateInterval = periodTag
            If di = DateInterval.Minute Then
                di = DateInterval.Hour
            End If
            ri.ReportPeriod = di
        End If

        Using frm As New frmEmailReportEdit(ri)
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Only visible when editing an existing report. It writes the current filters into the
    ''' original object and returns OK.
    ''' </summary>
    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        Dim ri As ReportInfoRI = GetReportInfo(False)
        ri.DBCopymeToTarget(_riPrevious)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Serialises a database clone of the info. Any exception is swallowed, so a failed write never
    ''' stops Print from showing the report.
    ''' </summary>
    Private Sub SerailiseReportInfo(ri As ReportInfoRI)
        Try
            Dim clone As ReportInfo = ri.DBCloneMe
            _ser.Serialise(clone)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Load treats a Nothing result as having no saved report.
    ''' </summary>
    Private Function GetSerialisedRi() As ReportInfo
        Return _ser.DeSerialise(Of ReportInfo)()
    End Function

    ''' <summary>
    ''' Owns the date side of the form. It fills the period and start-day menus, reacts to edits of
    ''' the four date and time editors, and refreshes the footer caption and the grouping choices
    ''' the range allows.
    ''' </summary>
    Friend Class DateHandler

        Private frm As frmCallReportsclb

        Sub New(frm As frmCallReportsclb)

            Me.frm = frm
            ' Assigning the WithEvents fields connects the EditValueChanged handlers below to the
            ' form's own editors.
            StartDateDateEdit = frm.StartDateDateEdit
            StartTimeTimeEdit = frm.StartTimeTimeEdit
            EndDateDateEdit = frm.EndDateDateEdit
            EndTimeTimeEdit = frm.EndTimeTimeEdit
            LoadPeriods()
            LoadStartingDays()
        End Sub

        WithEvents StartDateDateEdit As DevExpress.XtraEditors.DateEdit
        WithEvents StartTimeTimeEdit As DevExpress.XtraEditors.TimeEdit
        WithEvents EndDateDateEdit As DevExpress.XtraEditors.DateEdit
        WithEvents EndTimeTimeEdit As DevExpress.XtraEditors.TimeEdit

        ''' <summary>
        ''' The caption comes from the enum name, with WeekOfYear given a friendlier label. For
        ''' example, Day gives "One Day". The click handler is attached only in new mode, so in edit
        ''' mode the items do nothing.
        ''' </summary>
        Private Sub AddPeriod(di As Microsoft.VisualBasic.DateInterval)
            Dim sPeriod As String
            Select Case di
                Case DateInterval.WeekOfYear
                    sPeriod = "One Week"
                Case Else
                    sPeriod = "One " & di.ToString
            End Select
            Dim bbi As New DevExpress.XtraBars.BarButtonItem
            bbi.Caption = sPeriod
            frm.BarPeriodTimes.AddItem(bbi)
            bbi.Tag = di
            If frm._riCurrent Is Nothing Then
                AddHandler bbi.ItemClick, AddressOf bbiPeriod_ItemClick
            End If
        End Sub

        Private Sub LoadPeriods()
            AddPeriod(DateInterval.Minute)
            AddPeriod(DateInterval.Hour)

            AddPeriod(DateInterval.Day)
            AddPeriod(DateInterval.WeekOfYear)
            AddPeriod(DateInterval.Month)
            AddPeriod(DateInterval.Year)
        End Sub

        ''' <summary>
        ''' Tag object for a start-day menu item. It pairs the caption with the start date and the
        ''' period that follows from it.
        ''' </summary>
        Private Class StartDatetime
            Friend Datename As String, Datevalue As Date, Period As DateInterval
            Sub New(datename As String, dv As Date, pd As DateInterval)
                Me.Datename = datename
                Datevalue = dv
                Period = pd
            End Sub
        End Class

        Private Sub LoadStartingDays()
            For Each sdt As StartDatetime In getDateList()
                Dim bbi As New DevExpress.XtraBars.BarButtonItem
                bbi.Caption = sdt.Datename
                frm.BarStartDay.AddItem(bbi)
                bbi.Tag = sdt
                AddHandler bbi.ItemClick, AddressOf bbiBarStartDay_ItemClick
            Next
        End Sub

        ''' <summary>
        ''' DayOfWeek runs from Sunday = 0 to Saturday = 6. The "This Week" entry is the Monday of
        ''' the current week, added only from Wednesday on. For example, on Thursday (4) the code
        ''' goes back 3 days and captions it "Monday This Week". On Monday or Tuesday that Monday
        ''' would be Today or Yesterday, and on Sunday it would be tomorrow.
        ''' </summary>
        Private Function getDateList() As List(Of StartDatetime)
            Dim lst As New List(Of StartDatetime)
            Dim today As Integer = Now.DayOfWeek
            lst.Add(New StartDatetime("Today", Now, DateInterval.Day))
            lst.Add(New StartDatetime("Yesterday", Now.AddDays(-1), DateInterval.Day))
            If today > 2 Then
                Dim dv As Date = Now.AddDays((-today) + 1)
                Dim name As String = dv.DayOfWeek.ToString & " This Week"
                Dim sdt As New StartDatetime(name, dv, DateInterval.WeekOfYear)
                lst.Add(sdt)
            End If

            ' Steps back to day 1 of the month; on the 17th it adds −16 days. Like Today and
            ' Yesterday, it keeps the current time of day, while the year start is at midnight.
            Dim dm As Date = Now.AddDays(-Now.Day + 1)
            Dim sdt1 As New StartDatetime("Beginning of the Month", dm, DateInterval.Month)
            lst.Add(sdt1)
            Dim dy As New Date(Now.Year, 1, 1)

            Dim sdt2 As New StartDatetime("Beginning of This Year", dy, DateInterval.Year)
            lst.Add(sdt2)

            Return lst
        End Function

        ''' <summary>
        ''' Moves the bound range to begin at the chosen date for its period. The period caption and
        ''' tag then follow that period.
        ''' </summary>
        Private Sub bbiBarStartDay_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim bbi As DevExpress.XtraBars.BarButtonItem = e.Item

            frm.BarStartDay.Caption = bbi.Caption
            Dim sed As DevStartEndDates = frm.StartEndTimesBindingSource.DataSource
            Dim sdt As StartDatetime = bbi.Tag

            sed.SetFromAbsoluteDate(sdt.Datevalue, sdt.Period)

            SetFromcaptionSEDfromDI(sdt.Period)
        End Sub

        ''' <summary>
        ''' EndEdit first pushes any pending editor input into the bound object, so ReportStart is
        ''' current. The end is then one interval later. For example, a start at 09:00 with "One
        ''' Hour" gives an end at 10:00.
        ''' </summary>
        Private Sub bbiPeriod_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim bbi As DevExpress.XtraBars.BarButtonItem = e.Item
            Dim di As DateInterval = bbi.Tag
            SetFromcaptionSEDfromDI(di)
            frm.BarPeriodTimes.Caption = bbi.Caption
            frm.BarPeriodTimes.Tag = di
            frm.StartEndTimesBindingSource.EndEdit()
            Dim sets As DevStartEndDates = GetSET()
            sets.ReportEnd = DateAdd(di, 1, sets.ReportStart)
        End Sub

        ''' <summary>
        ''' Changes only the caption and tag, not the dates. Email reads this tag as the report
        ''' period, so the caption rule must stay in line with AddPeriod.
        ''' </summary>
        Friend Sub SetFromcaptionSEDfromDI(di As DateInterval)

            Select Case di
                Case DateInterval.WeekOfYear
                    frm.BarPeriodTimes.Caption = "One Week"
                Case Else
                    frm.BarPeriodTimes.Caption = "One " + di.ToString
            End Select

            frm.BarPeriodTimes.Tag = di
        End Sub

        Private Sub setPeriodfromStart(buttontext As String)
            Dim sparts() As String = buttontext.Split(New Char() {" "c})
            frm.BarPeriodTimes.Caption = "One " + sparts(1)
        End Sub

        ''' <summary>
        ''' The check compares exact types, so a derived type is not matched. Until LoadSetm has set
        ''' the data source, the footer is not updated.
        ''' </summary>
        Friend Sub SetDateFooter()
            If frm.StartEndTimesBindingSource.DataSource.GetType Is GetType(DevStartEndDates) Then
                Dim _set As DevStartEndDates = frm.StartEndTimesBindingSource.DataSource
                frm.BarDateFromTo.Caption = _set.GetDateString
            End If
        End Sub

        ''' <summary>
        ''' Each of the four editors refreshes the footer and the allowed groupings whenever its
        ''' value changes.
        ''' </summary>
        Private Sub StartDateDateEdit_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles StartDateDateEdit.EditValueChanged
            SetDateFooter()
            enableTimegroups()
        End Sub

        Private Sub StartTimeTimeEdit_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles StartTimeTimeEdit.EditValueChanged
            SetDateFooter()
            enableTimegroups()
        End Sub

        Private Sub EndDateDateEdit_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles EndDateDateEdit.EditValueChanged
            SetDateFooter()
            enableTimegroups()
        End Sub

        Private Sub EndTimeTimeEdit_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles EndTimeTimeEdit.EditValueChanged
            SetDateFooter()
            enableTimegroups()
        End Sub
        ''' <summary>
        ''' Calls made before buildPropertyGroupBox has built the grouping box have no effect.
        ''' </summary>
        Private Sub Enableitem(pg As MessageData.PropertyGrouping, benable As Boolean)
            If frm.egbGrouping.WasInitialised Then
                frm.egbGrouping.EnableItem(pg, benable)
            End If
        End Sub
        ''' <summary>
        ''' Each grouping is offered only when the range is longer than it needs. For example, a
        ''' 3-day range enables Weeks and Hours (over 1 day) but disables Days (over 7) and
        ''' Fortnights (over 14). Months follow OverOneMonth.
        ''' </summary>
        Sub enableTimegroups()


            Dim set1 As DevStartEndDates = GetSET()
            Dim ts As TimeSpan = set1.TimePeriod
            Enableitem(PropertyGrouping.Months, set1.OverOneMonth)
            Enableitem(PropertyGrouping.Days, ts.TotalDays > 7)
            Enableitem(PropertyGrouping.Weeks, ts.TotalDays > 1)
            Enableitem(PropertyGrouping.Fortnights, ts.TotalDays > 14)

            Enableitem(PropertyGrouping.Hours, ts.TotalDays > 1)
        End Sub
        ''' <summary>
        ''' Casts the binding source's data source. This relies on LoadSetm having set it to a
        ''' DevStartEndDates.
        ''' </summary>
        Private Function GetSET() As DevStartEndDates
            Return frm.StartEndTimesBindingSource.DataSource
        End Function
        Sub SetNearestPeriod()
            SetFromcaptionSEDfromDI(GetSET().GetNearestPeriod)
        End Sub


    End Class 'DateHandler

    Private Class Totals

        Public CustomerTimeMinutes As Double

        Public InitialWaitTimeMinutes As Double

        Public DispatchTimeMInutes As Double

        Private count As Integer


        Public Sub New(lst As List(Of MessageData))
            Me.count = lst.Count
        End Sub

        Public Sub addmd(md As MessageData)
            CustomerTimeMinutes += md.CustomerTimeMinutes
            InitialWaitTimeMinutes += md.InitialWaitTimeMinutes
            DispatchTimeMInutes += md.DispatchTimeMInutes
        End Sub

        Public ReadOnly Property Avgcusttime As Double
            Get
                Return CustomerTimeMinutes / count
            End Get
        End Property

        Public ReadOnly Property AvgInitialWaitTimeMinutes As Double
            Get
                Return InitialWaitTimeMinutes / count
            End Get
        End Property

        Public ReadOnly Property AvgDispatchTimeMInutes As Double
            Get
                Return DispatchTimeMInutes / count
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Builds, positions, shows and reads the filter controls. Its helpers keep the notification
    ''' lists in sync and turn escalation levels into checkboxes.
    ''' </summary>
    Private Class ReportControBuilder
        Private _frm As frmCallReportsclb

        Private _EscalationLevelBuilder As EscalationLevelBuilder

        Private _NotifyHandler As NotifyHandler

        Private _CtlPositioner As CtlPositioner

        Sub New(frm As frmCallReportsclb)
            _frm = frm
        End Sub

        Private Sub PositionControlsNexttoEachOther(lst As List(Of Control))
            Dim lastright As Integer
            For i As Integer = 0 To lst.Count - 1
                Dim ctl As Control = lst(i)
                If i > 0 Then
                    ctl.Left = lastright
                    If ctl.Visible Then

                        lastright = ctl.Right + 10
                    End If
                Else
                    If ctl.Visible Then
                        lastright = ctl.Right + 10
                    Else
                        lastright = ctl.Left
                    End If
                End If
            Next
        End Sub

        Sub Init()
            _NotifyHandler = New NotifyHandler(Me)
            _EscalationLevelBuilder = New EscalationLevelBuilder(_frm.gbEscNum, Me)
        End Sub
        ''' <summary>
        ''' The lists are filled from database lookups first, because Positionfilters sizes the
        ''' notification list from how many items it holds.
        ''' </summary>
        Sub InitBuilders()

            _frm.ecbDays.BuildFromEnumList(Of System.DayOfWeek)(NMApp.DaysOftheWeek.GetDays)
            _frm.ecgZones.BuildFromBaseObjects(Zone.DB.GetLookupList)
            _NotifyHandler.Init()
            _frm.EscalationGroupBindingSource.DataSource = EscalationGroup.DB.Getall
            _EscalationLevelBuilder.Init()
            Positionfilters()
        End Sub
        Private Sub Positionfilters()
            ' A list of more than 25 notification events gets two columns at twice the
            ' single-column width. CtlPositioner then lines up the filter columns from that width.
            If (_frm.ecgNots.ControlCount > 25) Then
                _frm.ecgNots.ColumnCount = 2
                _frm.ecgNots.Width = 322
            Else
                _frm.ecgNots.ColumnCount = 1
                _frm.ecgNots.Width = 161
            End If
            _CtlPositioner = New CtlPositioner(_frm)

            _CtlPositioner.PrositionCtls()

        End Sub
        ''' <summary>
        ''' The escalation group filters appear only for GroupEscalations, and time grouping only
        ''' for Escalations. Edit mode disables the period menus and swaps Email for Save.
        ''' </summary>
        Sub ShowControls(rt As ReportTypes)
            buildPropertyGroupBox(rt)
            _frm.ecbDays.Visible = True
            _frm.clbEscGroups.Visible = rt = ReportTypes.GroupEscalations
            _frm.gbEscNum.Visible = rt = ReportTypes.GroupEscalations
            _frm.ecgNotGroups.Visible = True
            _frm.ecgNots.Visible = True
            _frm.egbGrouping.Visible = True
            If rt = ReportTypes.Escalations Then
                _frm.BarTimeGrouping.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            Else
                _frm.BarTimeGrouping.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            End If
            If _frm._riCurrent IsNot Nothing Then
                _frm.BarPeriodTimes.Enabled = False
                _frm.BarStartDay.Enabled = False
                _frm.BarStartingTimes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                _frm.barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                _frm.BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                _frm.BarPeriodTimes.Enabled = True
                _frm.BarStartDay.Enabled = True
                _frm.BarStartingTimes.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                _frm.barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                _frm.BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
            ' The enum name becomes the caption, with underscores turned into spaces. For example,
            ' Escalation_Summary becomes "Escalation Summary".
            _frm.barDescription.Caption = rt.ToString.Replace("_", " ")
        End Sub

        Public ReadOnly Property EscListChosen() As List(Of Integer)
            Get
                Dim lst As New List(Of Integer)
                For Each chk As CheckBox In _frm.gbEscNum.Controls
                    If chk.Checked Then
                        lst.Add(chk.Tag)
                    End If
                Next
                Return lst
            End Get
        End Property

        ''' <summary>
        ''' Notification events are set first, and the notify groups are then worked out from them.
        ''' egbGrouping must already be built for the grouping value to match.
        ''' </summary>
        Sub SetitemsChosen(ri As ReportInfo)
            _NotifyHandler.SetitemsChosen(ri)
            _frm.egbGrouping.EditValue = ri.Grouping
            _frm.ecbDays.EditValue = ri.DayOfWeekEnumVals
            _frm.ecgZones.EditValue = ri.ZoneInts
            _frm.BarTimeGrouping.EditValue = ri.TimeGrouping
            _frm.clbEscGroups.Text = ri.EscGroupInts
            _EscalationLevelBuilder.SetItemsChosen(ri.ESCInts)

        End Sub
        ''' <summary>
        ''' Reverses SetitemsChosen. The escalation levels are stored as a comma-separated string of
        ''' the ticked checkboxes.
        ''' </summary>
        Sub GetFiltersChosen(ri As ReportInfoRI)
            ri.DayOfWeekEnumVals = _frm.ecbDays.EditValue
            ri.Grouping = _frm.egbGrouping.EditValue
            ri.TimeGrouping = _frm.BarTimeGrouping.EditValue
            ri.EscGroupInts = _frm.clbEscGroups.Text
            ri.ESCInts = _EscalationLevelBuilder.GetChosenString()
            ri.ZoneInts = _frm.ecgZones.EditValue
            _NotifyHandler.GetFiltersChosen(ri)

        End Sub
        ''' <summary>
        ''' New mode restores the last printed range, or a default one if none was saved. Edit mode
        ''' always starts from a fresh DevStartEndDates. The date editors are enabled only in new
        ''' mode.
        ''' </summary>
        Friend Sub LoadSetm(ri As ReportInfo, frm As Form)
            Dim _set As DevStartEndDates
            If ri Is Nothing Then
                _set = DevStartEndDates.Desirialise(frm)
                If _set IsNot Nothing Then

                    _frm.StartEndTimesBindingSource.DataSource = _set
                Else

                    _frm.StartEndTimesBindingSource.DataSource = New DevStartEndDates
                End If
            Else

                _set = New DevStartEndDates
                _frm.StartEndTimesBindingSource.DataSource = _set
            End If

            _frm.StartDateDateEdit.Enabled = ri Is Nothing
            _frm.StartTimeTimeEdit.Enabled = ri Is Nothing
            _frm.EndDateDateEdit.Enabled = ri Is Nothing
            _frm.EndTimeTimeEdit.Enabled = ri Is Nothing

        End Sub
        ''' <summary>
        ''' Escalation_Summary is offered only the listed groupings. Every other report type gets
        ''' every PropertyGrouping value.
        ''' </summary>
        Sub buildPropertyGroupBox(rt As ReportTypes)
            Select Case rt
                Case ReportTypes.Escalation_Summary

                    Dim lst As New List(Of PropertyGrouping)
                    lst.Add(PropertyGrouping.Undefined)
                    lst.Add(PropertyGrouping.Hours)
                    lst.Add(PropertyGrouping.Weeks)
                    lst.Add(PropertyGrouping.Fortnights)
                    lst.Add(PropertyGrouping.Days)
                    lst.Add(PropertyGrouping.Months)

                    lst.Add(PropertyGrouping.StartofHour)
                    lst.Add(PropertyGrouping.StartOfDay)
                    lst.Add(PropertyGrouping.StartofWeek)
                    lst.Add(PropertyGrouping.StartOfFortnight)
                    lst.Add(PropertyGrouping.StartOfMonth)
                    _frm.egbGrouping.BuildFromEnumList(lst)
                Case Else
                    _frm.egbGrouping.BuildFromEnum(Of PropertyGrouping)()
            End Select
        End Sub

        ''' <summary>
        ''' Makes one checkbox for each distinct escalation level among all escalations, in
        ''' ascending order.
        ''' </summary>
        Private Class EscalationLevelBuilder
            Inherits ReportControBuilder.GroupIntCheckBoxBuilder

            Friend Sub New(gb As GroupBox, parent As ReportControBuilder)
                MyBase.New(gb)
            End Sub

            Friend Sub Init()
                Dim lstescs As List(Of Escalation) = Escalation.DB.Getall
                Dim lstint As New List(Of Integer)
                For Each esc As Escalation In lstescs
                    If Not lstint.Contains(esc.EscalationLevel) Then
                        lstint.Add(esc.EscalationLevel)
                    End If
                Next
                lstint.Sort()

                MyBase.BuildFromList(lstint)
            End Sub
        End Class

        Private Class ZoneBuilder
            Inherits NMControls.ReportFilter.GroupCheckBoxBuilder(Of Zone)

            Private _parent As ReportControBuilder

            Friend Sub New(gb As GroupBox, parent As ReportControBuilder)
                MyBase.New(gb)
                _parent = parent
            End Sub

            Public Sub Init()
                MyBase.BuildFromList(Zone.DB.GetLookupList)
                MyBase.SetAllChosen(True)
            End Sub
        End Class

        ''' <summary>
        ''' Keeps the notify-group and notify-event lists in step. Choosing groups selects all of
        ''' their events, and choosing events selects every group that owns at least one of them.
        ''' </summary>
        Private Class NotifyHandler


            WithEvents ecgNotGroups As EnumCheckGroup

            WithEvents ecgnots As EnumCheckGroup

            Private _parent As ReportControBuilder

            Sub New(parent As ReportControBuilder)
                Me.ecgNotGroups = parent._frm.ecgNotGroups
                Me.ecgnots = parent._frm.ecgNots
                _parent = parent
            End Sub

            Friend Sub Init()
                ecgnots.BuildFromBaseObjects(NotifyEvent.DB.GetNotifyeventsForReportForm)

                Dim lstgroups As List(Of DAL.OBJ.NotifyGroup) = DAL.OBJ.NotifyGroup.DB.GetALLandNotifyEvents

                ecgNotGroups.BuildFromBaseObjects(lstgroups)

            End Sub

            ''' <summary>
            ''' Collects the distinct parent groups of the given events as a primary-key string. For
            ''' example, events from groups A, A and B give two groups. Nothing gives an empty
            ''' string.
            ''' </summary>
            Friend Function GetNotifyGroupsString(lst As IList) As String
                If lst Is Nothing Then Return ""
                Dim lstGroups As New List(Of NotifyGroup)
                For Each ne As NotifyEvent In lst
                    If Not lstGroups.Contains(ne.NotifyGroup_Parent) Then
                        lstGroups.Add(ne.NotifyGroup_Parent)
                    End If
                Next
                Return PropertyConverter.GetPkStringFromList(lstGroups)
            End Function

            ''' <summary>
            ''' Lists every event of each given group. Duplicates are not removed, and Nothing gives
            ''' an empty list.
            ''' </summary>
            Friend Function GetNotifyEventsstring(lst As IList(Of NotifyGroup)) As String
                Dim lstNotifys As New List(Of NotifyEvent)
                If lst IsNot Nothing Then
                    For Each notgroup As NotifyGroup In lst
                        For Each ne As NotifyEvent In notgroup.NotifyEvent_List
                            lstNotifys.Add(ne)
                        Next
                    Next

                End If
                Return PropertyConverter.GetPkStringFromList(lstNotifys)
            End Function


            ''' <summary>
            ''' The group selection is rebuilt from the selected events, not read from the report's
            ''' stored NotGroupInts.
            ''' </summary>
            Sub SetitemsChosen(ri As ReportInfo)

                ecgnots.EditValue = ri.NotifyInts
                ecgNotGroups.EditValue = GetNotifyGroupsString(ecgnots.AllSelected)

            End Sub

            ''' <summary>
            ''' A change to the groups replaces the whole event selection. Events picked one by one
            ''' outside the selected groups are therefore cleared.
            ''' </summary>
            Private Sub ecgNotGroups_AllObjectsareSelected(lstvalues As IList) Handles ecgNotGroups.AllObjectsareSelected

                ecgnots.EditValue = GetNotifyEventsstring(CType(lstvalues, IList(Of NotifyGroup)))

            End Sub

            Private Sub ecgNotGroups_OneSelectionChanged(bIsSelected As Boolean, listobj As Object) Handles ecgNotGroups.OneSelectionChanged

                Dim sNotIfys As String = GetNotifyEventsstring(ecgNotGroups.AllSelected)
                ecgnots.EditValue = sNotIfys

            End Sub

            Private Sub ecgnots_AllSelectedev(lstvalues As IList) Handles ecgnots.AllObjectsareSelected

                ecgNotGroups.EditValue = GetNotifyGroupsString(lstvalues)

            End Sub

            ''' <summary>
            ''' A change to the events recomputes the groups, so a group stays selected while any of
            ''' its events is.
            ''' </summary>
            Private Sub ecgnots_OneSelectionChanged(bIsSelected As Boolean, listobj As Object) Handles ecgnots.OneSelectionChanged
                Dim lst As IList = ecgnots.AllSelected
                ecgNotGroups.EditValue = GetNotifyGroupsString(lst)
            End Sub

            Public Sub GetFiltersChosen(ri As ReportInfoRI)
                ri.NotGroupInts = ecgNotGroups.EditValue
                ri.NotifyInts = ecgnots.EditValue
            End Sub

        End Class

        ''' <summary>
        ''' Lays out four filter columns left to right in a fixed order, each column holding one or
        ''' two stacked controls. Only the Left positions change, and hidden columns still take
        ''' their place.
        ''' </summary>
        Private Class CtlPositioner
            Private _frm As frmCallReportsclb

            Dim _ctlLIst As New List(Of TwoCtl)

            Sub New(frm As frmCallReportsclb)
                _frm = frm
                _ctlLIst.Add(New TwoCtl(frm.ecgNotGroups, Nothing))
                _ctlLIst.Add(New TwoCtl(frm.ecgNots, Nothing))
                _ctlLIst.Add(New TwoCtl(frm.ecgZones, frm.ecbDays))
                _ctlLIst.Add(New TwoCtl(frm.gbEscNum, frm.clbEscGroups))


            End Sub

            Friend Sub PrositionCtls()
                Dim tcprevious As TwoCtl = Nothing
                For Each tc As TwoCtl In _ctlLIst
                    If tcprevious IsNot Nothing Then
                        ' The gap is 5 pixels. For example, if the previous column's rightmost
                        ' edge is at 330, this column starts at 335.
                        tc.Left = tcprevious.Right + 5

                    End If
                    tcprevious = tc
                Next

            End Sub

        End Class 'CtlPositioner
        ''' <summary>
        ''' Treats one or two controls as a single column. Right is the further right edge of the
        ''' two, and setting Left moves both.
        ''' </summary>
        Private Class TwoCtl
            Friend Ctl0, Ctl1 As Control

            Sub New(ctl As Control, ctl1 As Control)
                Me.Ctl0 = ctl
                Me.Ctl1 = ctl1
            End Sub

            Friend ReadOnly Property Right As Integer
                Get
                    If Ctl1 IsNot Nothing Then
                        Return Math.Max(Ctl0.Right, Ctl1.Right)
                    Else
                        Return Ctl0.Right
                    End If
                End Get
            End Property

            Friend WriteOnly Property Left As Integer
                Set(value As Integer)
                    If Ctl1 IsNot Nothing Then
                        Ctl1.Left = value
                    End If
                    Ctl0.Left = value
                End Set
            End Property
        End Class 'TwoCtl
        ''' <summary>
        ''' Shows integers as a vertical stack of checkboxes. Each checkbox's Tag holds its integer,
        ''' and the other methods read that Tag back.
        ''' </summary>
        Public Class GroupIntCheckBoxBuilder
            Protected gb As GroupBox

            Public Sub New(gb As GroupBox)
                Me.gb = gb
            End Sub

            ''' <summary>
            ''' Clearing first keeps only this builder's checkboxes in the box, which the other
            ''' methods rely on when they cast every control to CheckBox. If h is the checkbox
            ''' height, the tops are 20, 30+h, 40+2h, and the box ends 5 pixels below the last step.
            ''' </summary>
            Public Sub BuildFromList(lst As List(Of Integer))
                gb.Controls.Clear()
                Dim y As Integer = 20
                For Each Ct As Integer In lst
                    Dim chk As New CheckBox
                    chk.Text = Ct
                    chk.Tag = Ct
                    chk.Location = New Point(20, y)
                    gb.Controls.Add(chk)

                    y = y + chk.Height + 10
                Next
                gb.Height = y + 5
            End Sub

            Public Sub SetAllChosen(bChosen As Boolean)
                For Each chk As CheckBox In gb.Controls
                    chk.Checked = bChosen
                Next
            End Sub

            ''' <summary>
            ''' Joins the ticked values in control order. For example, ticking 1 and 3 gives "1,3",
            ''' and ticking none gives an empty string.
            ''' </summary>
            Public Function GetChosenString() As String
                Dim sret As String = ""
                Dim i As Integer
                For Each chk As CheckBox In gb.Controls
                    If chk.Checked Then
                        i = chk.Tag
                        If sret = "" Then
                            sret = i
                        Else
                            sret = sret & "," & i
                        End If
                    End If
                Next
                Return sret
            End Function

            ''' <summary>
            ''' Unticks every checkbox whose value is not in the parsed list, so the result matches
            ''' the string exactly.
            ''' </summary>
            Public Sub SetItemsChosen(strvalue As String)
                Dim lstint As List(Of Integer) = PropertyConverter.GetIntlistFromString(strvalue)
                Dim i As Integer

                For Each chk As CheckBox In gb.Controls
                    i = chk.Tag

                    If lstint.Contains(i) Then
                        chk.Checked = True
                    Else
                        chk.Checked = False
                    End If
                Next

            End Sub

        End Class

    End Class
    Private Sub ecgNots_Load(sender As Object, e As EventArgs) Handles ecgNots.Load

    End Sub


End Class
