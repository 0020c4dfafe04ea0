' Builds call reports, either for an on-screen print preview or as email attachments. Both paths
' follow the same pipeline: call records are gathered from the current table and from archive
' tables across the report period; Manipulator turns them into ResultList; CreatePrintableandCSV
' then picks a report layout or chart and a CSV creator by report type. The preview path shows the
' result in a modal dialog, and the email path wraps it in attachment creators. A single instance
' is reached through Inst. Each build logs its period, row count and timing, warns when it selects
' no rows, and logs any failure before rethrowing it.
Imports GPI.Email
Imports NMApp.Reports
Imports WelneRia.Logging

Public Class ReportBuilder
	Implements NewStuff.IReportBuilder
	''' <summary>
	''' Backing field for Inst, created on the first read and reused after that.
	''' </summary>
	Private Shared _inst As ReportBuilder
	''' <summary>
	''' Restriction used by the shared GetMessageDataandArchived when the caller passes none: only
	''' finalised and notified calls, report type Ignored, and OnlyManualRemove false.
	''' </summary>
	Private Class Defaultidr
		Implements IDataRestriction

		Public ReadOnly Property OnlyFinalisedandNotifiedCalls As Boolean Implements IDataRestriction.OnlyFinalisedandNotifiedCalls
			Get
				Return True
			End Get
		End Property

		Public ReadOnly Property ReportType As ReportTypes Implements IDataRestriction.ReportType
			Get
				Return ReportTypes.Ignored
			End Get
		End Property
		Public ReadOnly Property OnlyManualRemove() As Boolean Implements IDataRestriction.OnlyManualRemove
			Get
				Return False
			End Get
		End Property
	End Class

	Private WithEvents _rpt As DevExpress.XtraCharts.ChartControl

	Public Shared ReadOnly Property Inst As ReportBuilder
		Get
			If _inst Is Nothing Then
				_inst = New ReportBuilder
			End If
			Return _inst
		End Get
	End Property

	''' <summary>
	''' Private, so the only instance is the one Inst creates.
	''' </summary>
	Private Sub New()

	End Sub

	''' <summary>
	''' Initialises the escalation builder and then loads the message data filler, passing False.
	''' </summary>
	Public Sub Load()
		DataSourceBuilding.EscalationBuilder.Inst.Init()
		DataSourceBuilding.MessageDataDirectFiller.Inst.Load(False)
	End Sub

	''' <summary>
	''' Splits the period into table segments that ArchTableHolder reports between startdate and
	''' enddate. Each segment's own StartDate and EndDate are then queried, from the current table
	''' or from the named archive table. The same list is passed into every query and replaced by
	''' what that query returns, so rows from all segments collect in one result. If no segments
	''' come back, the result is an empty list.
	''' </summary>
	Public Shared Function GetMessageDataandArchived(startdate As Date, enddate As Date, dtnow As Date, Optional idr As IDataRestriction = Nothing) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
		If idr Is Nothing Then
			idr = New Defaultidr
		End If
		Dim lstllogic As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
		' The refresh runs first so that the segment list below reflects the archive tables as
		' they stand at dtnow.
		EmailReportLogic.Archiving.ArchTableHolder.Inst.RefreshIfNeeded(dtnow)
		Dim lstates As List(Of EmailReportLogic.Archiving.ArchTableData) = EmailReportLogic.Archiving.ArchTableHolder.Inst.GetTableDataBetweenDates(startdate, enddate, dtnow)

		For Each objllogic As EmailReportLogic.Archiving.ArchTableData In lstates
			If objllogic.IsCurrent Then
				lstllogic = DAL.ArchOld.ArchivedData.MessageData.MessageDataDirectArching.Inst.GetCurrentMDataByDateReceived(objllogic.StartDate, objllogic.EndDate, lstllogic, idr)
			Else
				lstllogic = DAL.ArchOld.ArchivedData.MessageData.MessageDataDirectArching.Inst.GetArchivedMessageData(objllogic.TableName, objllogic.StartDate, objllogic.EndDate, lstllogic, idr)
			End If

		Next
		Return lstllogic
	End Function

	''' <summary>
	''' Same segment walk as the shared overload, but the period comes from rir.MDFilter.se and
	''' MDFilter itself serves as the data restriction.
	''' </summary>
	Private Function GetMessageDataandArchived(rir As ReportInfoRI, dtnow As Date) As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
		Dim lstllogic As New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
		EmailReportLogic.Archiving.ArchTableHolder.Inst.RefreshIfNeeded(dtnow)
		Dim lstates As List(Of EmailReportLogic.Archiving.ArchTableData) = EmailReportLogic.Archiving.ArchTableHolder.Inst.GetTableDataBetweenDates(rir.MDFilter.se.ReportStart, rir.MDFilter.se.ReportEnd, dtnow)

		For Each objllogic As EmailReportLogic.Archiving.ArchTableData In lstates
			If objllogic.IsCurrent Then
				lstllogic = DAL.ArchOld.ArchivedData.MessageData.MessageDataDirectArching.Inst.GetCurrentMDataByDateReceived(objllogic.StartDate, objllogic.EndDate, lstllogic, rir.MDFilter)
			Else
				lstllogic = DAL.ArchOld.ArchivedData.MessageData.MessageDataDirectArching.Inst.GetArchivedMessageData(objllogic.TableName, objllogic.StartDate, objllogic.EndDate, lstllogic, rir.MDFilter)
			End If

		Next

		Return lstllogic
	End Function

	''' <summary>
	''' The call pull is skipped only for AttendantEvents, whose rows come from ManipulateData
	''' inside CreatePrintableandCSV. Any exception is logged as a failure and rethrown with Throw,
	''' which keeps the original stack trace.
	''' </summary>
	Public Sub BuildReportandShow(rir As ReportInfoRI)
		Dim sw = Stopwatch.StartNew

		ReportLog.Info("Report requested on screen: " & ReportLog.Describe(rir),
					   "Period: " & ReportLog.DescribePeriod(rir.MDFilter.se) & vbCrLf &
					   "Source: interactive (print preview)" & vbCrLf &
					   ReportLog.DescribeFilters(rir), Nothing)

		Try
			If Not rir.ReportType = ReportTypes.AttendantEvents Then
				rir.lstMessage = GetMessageDataandArchived(rir, Now)
				ReportLog.Verbose("Calls pulled from database: " & ReportLog.CountOf(rir.lstMessage) & " - " & ReportLog.Describe(rir),
								  "Period: " & ReportLog.DescribePeriod(rir.MDFilter.se), Nothing)
			Else
				ReportLog.Verbose("Attendant Events report - no call pull needed: " & ReportLog.Describe(rir), Nothing, Nothing)
			End If
			Dim prco As PrintOBJCSVB = CreatePrintableandCSV(rir)
			' The stopwatch stops before the dialog opens, so the logged build time does not
			' include the time the preview stays on screen.
			sw.Stop()

			ReportLog.Info("Report ready to display: " & ReportLog.Describe(rir) & " - " & ReportLog.CountOf(rir.ResultList) & " rows",
						   "Period: " & ReportLog.DescribePeriod(rir.MDFilter.se) & vbCrLf &
						   "Calls pulled: " & ReportLog.CountOf(rir.lstMessage) & vbCrLf &
						   "Rows in report: " & ReportLog.CountOf(rir.ResultList) & vbCrLf &
						   "Build time: " & sw.ElapsedMilliseconds & " ms", Nothing)

			' An empty report only adds a warning; the preview is still shown.
			If ReportLog.CountOf(rir.ResultList) = 0 Then
				ReportLog.Warn("Report has NO DATA: " & ReportLog.Describe(rir),
							   "The report built successfully but selected no rows. Check the period and the filters below." & vbCrLf &
							   "Period: " & ReportLog.DescribePeriod(rir.MDFilter.se) & vbCrLf &
							   ReportLog.DescribeFilters(rir), Nothing)
			End If

			' ShowDialog blocks until the user closes the preview, and Using then disposes the
			' form.
			Using frm As New frmPrintPreview(prco.PrintObject, prco.CsvBuilder, rir)
				frm.ShowDialog()
			End Using
		Catch ex As Exception
			ReportLog.Failure("Report FAILED to build on screen: " & ReportLog.Describe(rir), ex, Nothing)
			Throw
		End Try
	End Sub

	''' <summary>
	''' Unlike the screen path, calls are pulled for every report type here. The result is the main
	''' printable attachment, followed by a CSV attachment when a CSV creator exists. rir is typed
	''' IReportInfo but goes to GetData, which takes ReportInfoRI, so it must hold a ReportInfoRI.
	''' </summary>
	Public Function GetAttachmentsCreatorsBuilddates(rir As IReportInfo) As List(Of IAttachmentCreator) Implements NewStuff.IReportBuilder.GetAttachmentsCreatorsBuilddates
		Dim sw = Stopwatch.StartNew
		' Every log entry on the email path carries these categories.
		Dim logCategories As String() = {"Email", "Scheduled"}

		ReportLog.Info("Building report for email: " & ReportLog.Describe(rir.RI),
					   "Period: " & ReportLog.DescribePeriod(rir.SE) & vbCrLf &
					   "Source: scheduled email" & vbCrLf &
					   ReportLog.DescribeFilters(rir.RI), logCategories)
		Try
			rir = GetData(rir)
			ReportLog.Verbose("Calls pulled from database: " & ReportLog.CountOf(TryCast(rir, ReportInfoRI)?.lstMessage) & " - " & ReportLog.Describe(rir.RI),
							  "Period: " & ReportLog.DescribePeriod(rir.SE), logCategories)

			Dim prco As PrintOBJCSVB = CreatePrintableandCSV(rir)
			Dim csva As New Messaging.CSVAttachmentCreator(prco.CsvBuilder, ReportInfoRI.GetEasySortFileName(rir))

			Dim retlst As List(Of IAttachmentCreator) = GetAttachmentCreatorList(rir, prco.PrintObject, prco.CsvBuilder)

			sw.Stop()

			' TryCast with ?. hands CountOf Nothing rather than throwing if rir is not a
			' ReportInfoRI. rowCount feeds both the summary and the empty-report warning.
			Dim rowCount As Integer = ReportLog.CountOf(TryCast(rir, ReportInfoRI)?.ResultList)
			ReportLog.Info("Report built for email: " & ReportLog.Describe(rir.RI) & " - " & rowCount & " rows, " & If(retlst Is Nothing, 0, retlst.Count) & " attachment(s)",
						   "Period: " & ReportLog.DescribePeriod(rir.SE) & vbCrLf &
						   "Calls pulled: " & ReportLog.CountOf(TryCast(rir, ReportInfoRI)?.lstMessage) & vbCrLf &
						   "Rows in report: " & rowCount & vbCrLf &
						   "Build time: " & sw.ElapsedMilliseconds & " ms" & vbCrLf &
						   DescribeAttachments(retlst), logCategories)

			If rowCount = 0 Then
				ReportLog.Warn("Scheduled report has NO DATA: " & ReportLog.Describe(rir.RI),
							   "The report built successfully but selected no rows - recipients will get an empty report." & vbCrLf &
							   "Period: " & ReportLog.DescribePeriod(rir.SE) & vbCrLf &
							   ReportLog.DescribeFilters(rir.RI), logCategories)
			End If

			Return retlst
		Catch ex As Exception
			ReportLog.Failure("Report FAILED to build for email: " & ReportLog.Describe(rir.RI), ex, logCategories)
			Throw
		End Try
	End Function

	'one line per attachment, flagged when there is none.
	Private Function DescribeAttachments(lst As List(Of IAttachmentCreator)) As String
		' Builds a header with the count, then one line per creator. For example, two creators
		' give "Attachments: 2" followed by two "  - name" lines.
		If lst Is Nothing OrElse lst.Count = 0 Then Return "Attachments: (NONE - the email will have no report attached)"
		Dim sb As New System.Text.StringBuilder
		sb.AppendLine("Attachments: " & lst.Count)
		For Each ac As IAttachmentCreator In lst
			Dim nm As String = ""
			' Errors from reading Name are swallowed so that describing attachments for the log
			' never fails the build. The type name is used when Name is empty or cannot be read.
			Try
				nm = ac.Name
			Catch
			End Try
			If String.IsNullOrEmpty(nm) Then
				Try
					nm = ac.GetType().Name
				Catch
				End Try
			End If
			sb.AppendLine("  - " & nm)
		Next
		Return sb.ToString()
	End Function

	''' <summary>
	''' Builds a 3D pie with one slice per cancelled-call group, using CallGrouping as the argument
	''' and CallCount as the value. lst needs at least one item, because Points(0) is read to
	''' explode the first slice.
	''' </summary>
	Private Sub Getseries(lst As List(Of DataSourceObjects.CancelledCall), rpt As rptCancelledCalls)
		Dim series As New DevExpress.XtraCharts.Series("Pie Series 1", DevExpress.XtraCharts.ViewType.Pie3D)
		For Each obj As DataSourceObjects.CancelledCall In lst
			series.Points.Add(New DevExpress.XtraCharts.SeriesPoint(obj.CallGrouping, {obj.CallCount}))
		Next
		rpt.XrChart1.Series.Add(series)
		series.LegendPointOptions.PointView = DevExpress.XtraCharts.PointView.Values
		CType(series.View, DevExpress.XtraCharts.Pie3DSeriesView).Depth = 30
		CType(series.View, DevExpress.XtraCharts.Pie3DSeriesView).ExplodedPoints.Add(series.Points(0))
		CType(series.View, DevExpress.XtraCharts.Pie3DSeriesView).ExplodedDistancePercentage = 30
		rpt.XrChart1.Legend.Visible = True

	End Sub

	''' <summary>
	''' Fills lstMessage for the current time and returns the same object.
	''' </summary>
	Private Function GetData(rir As ReportInfoRI) As ReportInfoRI
		rir.lstMessage = GetMessageDataandArchived(rir, Now)
		Return rir
	End Function


	''' <summary>
	''' An XtraReport becomes a report attachment. Anything else is cast to ChartControl, and that
	''' cast throws InvalidCastException for other types. A Nothing printable reaches the chart
	''' branch and is passed on as Nothing.
	''' </summary>
	Public Shared Function GetMainAttachment(rir As IReportInfo, PrintableObject As Object) As IAttachmentCreator
		Dim rpt As DevExpress.XtraReports.UI.XtraReport = TryCast(PrintableObject, DevExpress.XtraReports.UI.XtraReport)
		If rpt IsNot Nothing Then
			Return New Messaging.ReportAttachmentCreator(rpt, ReportInfoRI.GetEasySortFileName(rir))
		Else
			Dim chart As DevExpress.XtraCharts.ChartControl = CType(PrintableObject, DevExpress.XtraCharts.ChartControl)
			Return New Messaging.PcLinkAttachmentCreator(ReportInfoRI.GetEasySortFileName(rir), chart, True, Nothing)
		End If

	End Function

	Private Function GetCSVBuilder(rir As ReportInfoRI) As Messaging.CSVAttachmentCreator.ICSVCreator
		' Case Else covers AttendantEvents and any type not listed above. MyProductReport never
		' reaches here, because it supplies its own CSV creator.
		Select Case rir.ReportType
			Case NMApp.Reports.ReportTypes.AverageCallChart
				Return New CallPercentageCSVBuilder(rir, rir.ResultList)

			Case NMApp.Reports.ReportTypes.CancelledCalls
				Return New CallsClosedCSVBuilder(rir, rir.ResultList)

			Case NMApp.Reports.ReportTypes.CallCount, NMApp.Reports.ReportTypes.EscalatedCallCount, NMApp.Reports.ReportTypes.CallPercentageChart
				Return New CSVBuilderBase(rir, rir.ResultList)

			Case Else
				Return New AttendantEventCSVBuilder(rir, rir.ResultList)
		End Select

	End Function

	''' <summary>
	''' The main attachment is always first. The CSV attachment is added second only when csvb is
	''' not Nothing, and both use the same easy-sort file name.
	''' </summary>
	Public Shared Function GetAttachmentCreatorList(rir As IReportInfo, PrintableObject As Object, csvb As Messaging.CSVAttachmentCreator.ICSVCreator) As List(Of ALTEVIA.Email.IAttachmentCreator)
		Dim retlst As New List(Of IAttachmentCreator)
		Dim main As IAttachmentCreator = GetMainAttachment(rir, PrintableObject)
		retlst.Add(main)
		If csvb IsNot Nothing Then
			Dim csva As New Messaging.CSVAttachmentCreator(csvb, ReportInfoRI.GetEasySortFileName(rir))
			retlst.Add(csva)
		End If
		Return retlst
	End Function


	Public Function CreatePrintableandCSV(ri As ReportInfoRI) As PrintOBJCSVB
		' Must run first, because every branch below binds or charts ResultList. A report type
		' with no Case leaves both fields of the returned structure as Nothing.
		ri.ResultList = DataSourceBuilding.Manipulator.Inst.ManipulateData(ri)
		Dim prco As New PrintOBJCSVB
		Select Case ri.ReportType

			Case ReportTypes.CancelledCalls
				Dim rpt As New rptCancelledCalls()
				rpt.xrReportTitle.Text = ri.GetTitle(" , ")
				rpt.xrDateTitle.Text = NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd)
				rpt.xrEvents.Text = ri.GeteventFilterString
				rpt.xrZones.Text = ri.GetZoneandDaysFilter(",")

				rpt.MessageDataDirectBindingSource.DataSource = ri.ResultList
				' The report has two binding sources: the call rows go to one and ExtraList feeds
				' the other.
				rpt.CancelledCallsBindingSource.DataSource = ri.ExtraList
				prco.PrintObject = rpt
				prco.CsvBuilder = GetCSVBuilder(ri)

			Case ReportTypes.AverageCallChart
				Dim cc As New AverageCallChartBuilder
				Dim rpt As DevExpress.XtraCharts.ChartControl = cc.CreateChart(Of DataSourceObjects.CallAverageItems)(ri, ri.ResultList)
				prco.PrintObject = rpt
				prco.CsvBuilder = GetCSVBuilder(ri)

			Case ReportTypes.CallCount
				Dim cc As New CallCountChartBuilder
				Dim rpt As DevExpress.XtraCharts.ChartControl = cc.CreateChart(Of DataSourceObjects.CallCountItems)(ri, ri.ResultList)
				prco.PrintObject = rpt
				prco.CsvBuilder = GetCSVBuilder(ri)

			Case ReportTypes.EscalatedCallCount
				Dim cc As New EscalationChartBuilder
				Dim rpt As DevExpress.XtraCharts.ChartControl = cc.CreateChart(Of DataSourceObjects.EscalationCount)(ri, ri.ResultList)
				prco.PrintObject = rpt
				prco.CsvBuilder = GetCSVBuilder(ri)

			Case ReportTypes.CallPercentageChart
				' The percentage chart builder is given the notify event and image dictionary read
				' from the database.
				Dim cc As New CallPercentageChartBuilder(DAL.OBJ.NotifyEvent.DB.GetNotifyEventsandImageDict)
				Dim rpt As DevExpress.XtraCharts.ChartControl = cc.CreateChart(Of DataSourceObjects.CallPercentages)(ri, ri.ResultList)
				prco.PrintObject = rpt
				prco.CsvBuilder = GetCSVBuilder(ri)

			Case ReportTypes.AttendantEvents
				Dim rpt As New rptAppEvents
				rpt.xrDateTitle.Text = NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd)
				rpt.xrEvents.Text = ri.AttendantEventNamesandDays
				rpt.ApplicationEventsBindingSource.DataSource = ri.ResultList
				prco.PrintObject = rpt
				prco.CsvBuilder = GetCSVBuilder(ri)

			Case ReportTypes.MyProductReport
				Dim rpt As New rptProduct
				rpt.xrDates.Text = NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd)
				rpt.xrdaysZonesFilter.Text = ri.GetZoneandDaysFilter(",")
				rpt.xrTierfilter.Text = ri.GetTierFilter(",")
				' Chart 2 is set up by how many group names exist. Zero hides it and shrinks the
				' header to 50. One name serves as both the argument and the series split. With
				' ["Zone","Tier","Day"], Zone is the argument, Tier splits the series, and Day is
				' ignored.
				Dim lstcolname As List(Of String) = DataSourceObjects.CallProducts.ag.GetGroupNameLst
				If lstcolname.Count = 0 Then
					rpt.XrChart2.Visible = False
					rpt.XrChart2.HeightF = 10
					rpt.ReportHeader.HeightF = 50
				ElseIf lstcolname.Count = 1 Then
					rpt.XrChart2.SeriesTemplate.ArgumentDataMember = lstcolname(0)
					rpt.XrChart2.SeriesDataMember = lstcolname(0)
				ElseIf lstcolname.Count >= 2 Then
					rpt.XrChart2.SeriesTemplate.ArgumentDataMember = lstcolname(0)
					rpt.XrChart2.SeriesDataMember = lstcolname(1)
				End If
				Dim rptclass As New ReportLayout.ProductReportCreator(rpt, ri)
				' Groups and detail bands are built before the report is returned. The same
				' creator also serves as the CSV creator.
				Call rptclass.BuildGroupandDetails
				prco.PrintObject = rpt
				prco.CsvBuilder = rptclass

		End Select

		Return prco

	End Function

	''' <summary>
	''' Pairs the printable, which is an XtraReport or a ChartControl, with its CSV creator. The
	''' fields are Friend, so only this assembly sets them, and the structure is returned by value.
	''' </summary>
	Public Structure PrintOBJCSVB
		Friend PrintObject As Object
		Friend CsvBuilder As Messaging.CSVAttachmentCreator.ICSVCreator
	End Structure

End Class
