' Keeps a report form's start and end dates and its bar menus in step. On construction it loads
' the saved dates into the form's binding source, then fills the period menu and the start-day
' menu with buttons. Each button's Tag carries the data its click handler needs. Clicks write to
' the same DevStartEndDates object that GETSET reads back from the binding source, and they update
' the menu captions. The binding source must be filled before GETSET can return the bound object.
Namespace Appevents

#Region "dates"
    Friend Class DateHandlerBase
        Private _bAddHandlers As Boolean
        Private _fm As frmAppEventReports

        Private _SiteInfo As DAL.OBJ.SiteInfo

        Private Class StartDatetime
            Friend Datename As String
            Friend Datevalue As Date
            Friend Period As DateInterval
            Sub New(datename As String, dv As Date, pd As DateInterval)
                Me.Datename = datename
                Me.Datevalue = dv
                Me.Period = pd
            End Sub
        End Class

        Sub New(frm As frmAppEventReports, bAddHandlers As Boolean)
            _fm = frm
            _bAddHandlers = bAddHandlers
            ' Runs first so the binding source holds a DevStartEndDates before the menus are built
            ' or clicked.
            GetSerialisedStartEndTimes(frm)
            LoadPeriods()
            LoadStartingDays()

            ' The site info is stored here but is not read anywhere in this class.
            _SiteInfo = DAL.OBJ.SiteInfo.DB.GetSiteInfo
        End Sub
        ''' <summary>
        ''' Returns the object bound to the form. If the data source is not a DevStartEndDates, it
        ''' returns a fresh instance that is not attached to the binding source.
        ''' </summary>
        Friend ReadOnly Property GETSET As DevReports.DevStartEndDates
            Get
                With _fm
                    Dim dr As DevReports.DevStartEndDates = TryCast(.StartEndTimesBindingSource.DataSource, DevReports.DevStartEndDates)
                    If dr Is Nothing Then
                        GETSET = New DevReports.DevStartEndDates
                    Else
                        GETSET = dr
                    End If
                End With
            End Get
        End Property
        Friend Sub serialise(frm As Form)
            GETSET.Serialise(frm)
        End Sub

        ''' <summary>
        ''' Deserialisation is keyed on the form passed in, but the result is stored in _fm's
        ''' binding source; the constructor passes the same form for both. When nothing comes back,
        ''' an empty DevStartEndDates is bound so that GETSET has a bound object.
        ''' </summary>
        Friend Sub GetSerialisedStartEndTimes(fmr As Form)
            With _fm

                Dim ser As DevReports.DevStartEndDates = Nothing
                ser = DevReports.DevStartEndDates.Desirialise(fmr)
                If ser IsNot Nothing Then
                    .StartEndTimesBindingSource.DataSource = ser
                Else
                    .StartEndTimesBindingSource.DataSource = New DevReports.DevStartEndDates
                End If

            End With

        End Sub

        Private Sub AddPeriod(di As DateInterval)
            With _fm
                Dim name As String
                ' Captions are built from the enum name, so Hour gives "One Hour". WeekOfYear is
                ' special-cased to "One Week".
                Select Case di
                    Case DateInterval.WeekOfYear
                        name = "One Week"
                    Case Else
                        name = "One " & di.ToString
                End Select
                Dim bbi As New DevExpress.XtraBars.BarButtonItem
                Dim bli As DevExpress.XtraBars.BarLinkContainerItem
                bli = .BarPeriodTimes
                bbi.Caption = name
                bli.AddItem(bbi)
                ' The Tag holds the interval that bbiPeriod_ItemClick reads back. The click
                ' handler is attached only when the constructor asked for handlers.
                bbi.Tag = di
                If _bAddHandlers Then AddHandler bbi.ItemClick, AddressOf bbiPeriod_ItemClick
            End With

        End Sub

        Private Sub LoadPeriods()
            AddPeriod(DateInterval.Minute)
            AddPeriod(DateInterval.Hour)
            AddPeriod(DateInterval.Day)
            AddPeriod(DateInterval.WeekOfYear)
            AddPeriod(DateInterval.Month)
            AddPeriod(DateInterval.Year)
        End Sub

        Private Sub LoadStartingDays()

            'add dynamic dates all at one
            For Each sdt In getDateList()
                Dim bbi As New DevExpress.XtraBars.BarButtonItem
                bbi.Caption = sdt.Datename
                Dim bli As DevExpress.XtraBars.BarLinkContainerItem
                bli = _fm.BarStartDay
                bli.AddItem(bbi)
                bbi.Tag = sdt
                AddHandler bbi.ItemClick, AddressOf bbiBarStartDay_ItemClick
            Next
        End Sub
        Private Function getDateList() As List(Of StartDatetime)
            Dim l As New List(Of StartDatetime)
            ' DayOfWeek counts Sunday as 0, so Monday is 1 and Tuesday is 2.
            Dim weekdayno As Integer = Now.DayOfWeek
            l.Add(New StartDatetime("Today", Now, DateInterval.Day))
            l.Add(New StartDatetime("Yesterday", Now.AddDays(-1), DateInterval.Day))
            ' The week entry appears only from Wednesday through Saturday. On Thursday (4),
            ' Now.AddDays(-3) gives Monday, captioned "Monday This Week". On Sunday through
            ' Tuesday no week entry is added.
            If weekdayno > 2 Then
                Dim dt As Date = Now.AddDays(-weekdayno + 1)
                Dim sdst As StartDatetime
                sdst = New StartDatetime(dt.DayOfWeek.ToString & " This Week", dt, DateInterval.WeekOfYear)
                l.Add(sdst)
            End If
            ' Steps back to day 1 of the month; on the 17th it subtracts 16. The time of day from
            ' Now is kept, as it is for Today, Yesterday and the week entry.
            Dim dtx As Date = Now.AddDays(-Now.Day + 1)
            Dim sdstx As StartDatetime
            sdstx = New StartDatetime("Beginning of the Month", dtx, DateInterval.Month)
            l.Add(sdstx)
            dtx = New DateTime(Now.Year, 1, 1)
            sdstx = New StartDatetime("Beginning of This Year", dtx, DateInterval.Year)
            l.Add(sdstx)

            Return l
        End Function

        Private Sub bbiBarStartDay_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim bbi As DevExpress.XtraBars.BarButtonItem = e.Item
            Dim bli As DevExpress.XtraBars.BarItem
            bli = _fm.BarStartDay
            bli.Caption = bbi.Caption
            ' Tag holds the StartDatetime set in LoadStartingDays. Its Period also sets the
            ' period caption.
            Dim sdt As StartDatetime = bbi.Tag
            ' The chosen date and its natural period go to the bound object, then the period
            ' caption is set to match, so picking "Beginning of the Month" also shows "One Month".
            GETSET.SetFromAbsoluteDate(sdt.Datevalue, sdt.Period)
            SetFromcaptionSEDfromDI(sdt.Period)

        End Sub
        Private Sub bbiPeriod_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim bbi As DevExpress.XtraBars.BarButtonItem = e.Item
            Dim di As DateInterval = bbi.Tag
            SetFromcaptionSEDfromDI(di)
            With _fm
                Dim bli As DevExpress.XtraBars.BarItem
                bli = .BarPeriodTimes
                bli.Caption = bbi.Caption
                bli.Tag = di
                Dim se As DevReports.DevStartEndDates = GETSET

                ' Commits any pending edit so ReportStart holds the value just typed before the
                ' end date is derived from it.
                .StartEndTimesBindingSource.EndEdit()

                ' End is one interval after start; a 10:00 start with Hour gives 11:00, and
                ' WeekOfYear adds seven days.
                se.ReportEnd = DateAdd(di, 1, se.ReportStart)
            End With
        End Sub

        ''' <summary>
        ''' Uses the same caption rule as AddPeriod so the bar caption matches the button text. The
        ''' interval is also stored in the bar's Tag.
        ''' </summary>
        Friend Sub SetFromcaptionSEDfromDI(di As DateInterval)
            Select Case di
                Case DateInterval.WeekOfYear
                    _fm.BarPeriodTimes.Caption = "One Week"
                Case Else
                    _fm.BarPeriodTimes.Caption = "One " & di.ToString
            End Select
            _fm.BarPeriodTimes.Tag = di
        End Sub

        Private Sub setPeriodfromStart(buttontext As String)
            Dim times() As String = buttontext.Split(New Char() {" "c})
            _fm.BarPeriodTimes.Caption = "One " & times(1)
        End Sub

        Friend Sub SetDateFooter()
            Me._fm.BarDateFromTo.Caption = GETSET.GetDateString
        End Sub
        Public Sub SetNearestPeriod()

            ' Sets the period caption and Tag to whatever interval GetNearestPeriod returns for
            ' the current dates.
            SetFromcaptionSEDfromDI(GETSET.GetNearestPeriod)

        End Sub
    End Class
#End Region

End Namespace
