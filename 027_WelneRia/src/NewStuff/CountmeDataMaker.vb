' Produces the People Counts report. GetData reads zone rows for the chosen zones and date range,
' then returns either per-zone rows in time buckets (OneDayeach) or per-period summaries, and
' records the highest count it returns. SeTitlesandcustomise sets the chart titles and section
' visibility, derives the Y grid spacing from that highest count, and applies a chart setup chosen
' by SummaryPeriod. GetCSVBuilder picks the CSV builder that matches the list type GetData
' returned. The Y spacing follows the current data only when GetData has run first for the same
' report.
Imports DormerixInts
Imports System.Collections.Generic
Imports DevExpress.XtraCharts
Imports DORMERIX.Dicts
Imports DevExpress.XtraReports.UI
Imports GPI
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Math
Imports NMApp

Namespace NewStuff
Public Class CountmeDataMaker
    Inherits ReportMakerBase(Of rptCmezones, CountmeReportInfo)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Selects the chart setup: OneDayeach gets LineChartConfig, and every other period, including
    ''' unlisted values, gets MultiseriesChartConfig.
    ''' </summary>
    Protected MustInherit Class ChartConfig
        MustOverride Friend Sub ConfigureChart(rpt As rptCmezones, XRChart2 As XRChart, cmri As CountmeReportInfo)
        Public Shared Function GetChartConfig(cmri As CountmeReportInfo) As ChartConfig
            Select Case cmri.SummaryPeriod
                Case Reports.CmeReportperiods.OneDayeach
                    Return New LineChartConfig
                Case Else
            End Select
            Return New MultiseriesChartConfig()
        End Function

    End Class


    Protected Class LineChartConfig
        Inherits ChartConfig

        ''' <summary>
        ''' Leaves the chart unchanged for per-day rows.
        ''' </summary>
        Friend Overrides Sub ConfigureChart(rpt As rptCmezones, XRChart2 As XRChart, cmri As CountmeReportInfo)

        End Sub

    End Class

    ''' <summary>
    ''' Highest count seen by GetData for the current report. GetData resets it on each call, and
    ''' both branches raise it from the values they return.
    ''' </summary>
    Private _maxcount As Integer
    ''' <summary>
    ''' Rebuilds the chart as one green "Entries" series plotted against currentdate on a DateTime
    ''' axis. Grid units follow the summary period.
    ''' </summary>
    Protected Class MultiseriesChartConfig
        Inherits ChartConfig

        Friend Overrides Sub ConfigureChart(rpt As rptCmezones, XRChart2 As XRChart, cmri As CountmeReportInfo)
            Dim diag As XYDiagram = DirectCast(XRChart2.Diagram, XYDiagram)
            Dim series1 As New Series()
            ' Begin Initialization.
            series1.BeginInit()

            diag.AxisX.VisibleInPanesSerializable = "-1"
            diag.AxisY.VisibleInPanesSerializable = "-1"
            XRChart2.LocationFloat = New DevExpress.Utils.PointFloat(9.999974F, 10.00001F)
            XRChart2.Name = "XrChart2"
            series1.ArgumentDataMember = "currentdate"
            series1.Name = "Entries"
            series1.ValueDataMembersSerializable = "Entries"
            series1.View.Color = Color.Green
            XRChart2.Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
            series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
            XRChart2.SeriesSerializable = New Series() {series1}
            XRChart2.SeriesTemplate.ArgumentScaleType = ScaleType.DateTime
            XRChart2.SeriesTemplate.CrosshairHighlightPoints = DevExpress.Utils.DefaultBoolean.True
            XRChart2.SeriesTemplate.CrosshairLabelVisibility = DevExpress.Utils.DefaultBoolean.False
            XRChart2.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False


            ' With spacing 1, the grid gets one line per measure unit: one per day, week or month.
            ' Periods not listed below keep the existing alignment and unit.
            diag.AxisX.DateTimeScaleOptions.GridSpacing = 1
            Select Case cmri.SummaryPeriod
                Case Reports.CmeReportperiods.Daily
                    diag.AxisX.DateTimeScaleOptions.GridAlignment = DateTimeGridAlignment.Day
                    diag.AxisX.DateTimeScaleOptions.MeasureUnit = DateTimeMeasureUnit.Day
                    ' Summary periods hide these three labels; other periods leave them as
                    ' designed.
                    rpt.XrLabel10.Visible = False
                    rpt.XrLabel5.Visible = False
                    rpt.XrLabel12.Visible = False

                Case Reports.CmeReportperiods.Weekly
                    diag.AxisX.DateTimeScaleOptions.GridAlignment = DateTimeGridAlignment.Week
                    diag.AxisX.DateTimeScaleOptions.MeasureUnit = DateTimeMeasureUnit.Week
                    rpt.XrLabel10.Visible = False
                    rpt.XrLabel5.Visible = False
                    rpt.XrLabel12.Visible = False

                Case Reports.CmeReportperiods.Monthly
                    diag.AxisX.DateTimeScaleOptions.GridAlignment = DateTimeGridAlignment.Month
                    diag.AxisX.DateTimeScaleOptions.MeasureUnit = DateTimeMeasureUnit.Month
                    rpt.XrLabel10.Visible = False
                    rpt.XrLabel5.Visible = False
                    rpt.XrLabel12.Visible = False

            End Select

            XRChart2.SizeF = New SizeF(1125.0F, 735.2083F)
            series1.EndInit()

        End Sub

    End Class


    Public Overrides Sub SeTitlesandcustomise(rpt As rptCmezones, cmri As CountmeReportInfo, lstTitles As List(Of String))
        ' Needs at least three titles in the order GetTitles builds them: caption, date range,
        ' zone names. The chart must also have three titles.
        rpt.XrChart2.Titles(0).Text = lstTitles(0)
        rpt.XrChart2.Titles(1).Text = lstTitles(1)
        rpt.XrChart2.Titles(2).Text = lstTitles(2)
        Select Case cmri.ShowParts
            ' boths matches no assignment, so the sections keep their designed visibility.
            Case Reports.ReportParts.boths
            Case Reports.ReportParts.summary
                rpt.PageHeader.Visible = True
                rpt.Detail.Visible = False
                rpt.GroupFooter1.Visible = True

            Case Reports.ReportParts.details
                rpt.PageHeader.Visible = True
                rpt.Detail.Visible = True
                rpt.GroupFooter1.Visible = False

            Case Reports.ReportParts.none
                rpt.PageHeader.Visible = False
                rpt.Detail.Visible = False
                rpt.GroupFooter1.Visible = False

        End Select
        Dim diag As XYDiagram = DirectCast(rpt.XrChart2.Diagram, XYDiagram)
        ' Aims for about eight Y grid lines: a highest count of 45 gives 45/8 = 5.625, which
        ' rounds up to 6. When there is no data or every count is 0, the spacing falls back to 10.
        If _maxcount > 0 Then
            diag.AxisY.NumericScaleOptions.GridSpacing = Ceiling(_maxcount / 8)
        Else
            diag.AxisY.NumericScaleOptions.GridSpacing = 10
        End If

        Dim config As ChartConfig = ChartConfig.GetChartConfig(cmri)
        config.ConfigureChart(rpt, rpt.XrChart2, cmri)


        ' Summary rows are labelled with a short date, and per-day rows with a long date.
        Select Case cmri.SummaryPeriod
            Case Reports.CmeReportperiods.Weekly, Reports.CmeReportperiods.Monthly, Reports.CmeReportperiods.Daily
                rpt.XrLabel4.TextFormatString = GPI.Dates.Standard.DevExpressShortDate
            Case Reports.CmeReportperiods.OneDayeach
                rpt.XrLabel4.TextFormatString = GPI.Dates.Standard.DevExpressLongDate
        End Select
    End Sub

    Public Overrides Sub BuildDictionaries(si As CountmeReportInfo)
        ' Both this and Refresh reload the shared filler that later supplies zone names and
        ' parents; si is not used.
        DataSourceBuilding.MessageDataDirectFiller.Inst.Load(False)
    End Sub

    Public Overrides Sub Refresh()
        DataSourceBuilding.MessageDataDirectFiller.Inst.Load(False)
    End Sub

    Public Overrides Function BindingData(printable As rptCmezones) As BindingSource
        Return printable.CMeZoneDataBindingSource
    End Function

    Public Overrides Function GetTitles(si As CountmeReportInfo) As List(Of String)
        Dim lstTitles As New List(Of String)
        lstTitles.Add("People Counts")
        ' The second title is the report's start-to-end range, and the third is the zone names for
        ' the selected zone IDs.
        lstTitles.Add(Formatting.DateFMT.ReportRange(si.SE.ReportStart, si.SE.ReportEnd))
        lstTitles.Add(DataSourceBuilding.MessageDataDirectFiller.Inst.GetZoneNames(si.GetZoneInts))
        Return lstTitles
    End Function

    ''' <summary>
    ''' OneDayeach rows go to CountMeCSVBuilder, summary periods' rows to CountmeDeviceCSVBuilder.
    ''' Any exception returns Nothing, so callers must handle Nothing.
    ''' </summary>
    Protected Overrides Function GetCSVBuilder(si As CountmeReportInfo, Datalst As IList, lstTitles As List(Of String)) As Messaging.CSVAttachmentCreator.ICSVCreator
        Dim csvb As Messaging.CSVAttachmentCreator.ICSVCreator = Nothing
        Try

            ' The builder must match the list type GetData returned. A DirectCast mismatch throws
            ' and is caught, giving Nothing; a failed TryCast also leaves Nothing.
            If si.SummaryPeriod = Reports.CmeReportperiods.OneDayeach Then
                csvb = New CountMeCSVBuilder(DirectCast(Datalst, List(Of DAL.OBJ.CmeZoneData)), lstTitles)
            Else
                Dim lst = TryCast(Datalst, List(Of CmeDeviceRpt.CmePeriodSummary))
                If lst IsNot Nothing Then
                    csvb = New CmeDeviceRpt.CountmeDeviceCSVBuilder(lst, lstTitles)
                End If
            End If
        Catch ex As Exception

        End Try
        Return csvb
    End Function

    Public Function FilterSummaryData(data As IList)
    End Function

    Protected Overrides Function GetData(si As CountmeReportInfo) As IList
        Dim SE As DevReportSettings.IStartEndTimes = si.SE
        Dim datum As List(Of DAL.OBJ.CmeZoneData) = DAL.OBJ.CmeZoneData.DB.GetReportData(SE.ReportStart, SE.ReportEnd, si.GetZoneInts())
        ' Reset before either branch so a previous report's peak cannot carry over.
        _maxcount = 0
        If si.SummaryPeriod = Reports.CmeReportperiods.OneDayeach Then
            Dim dictz As New Dictionary(Of Integer, List(Of DAL.OBJ.CmeZoneData))
            For Each ccmezone As DAL.OBJ.CmeZoneData In datum
                ' The peak is taken from raw CurrentCount values before bucketing. dictz is keyed
                ' by Zone_ID, so each zone is bucketed separately below.
                _maxcount = Max(ccmezone.CurrentCount, _maxcount)
                DOL.Add(dictz, ccmezone.Zone_ID, ccmezone)
            Next
            Dim ret As New List(Of DAL.OBJ.CmeZoneData)
            For Each key As Integer In dictz.Keys
                ' A new builder per zone starts its buckets at ReportStart and uses the
                ' TimeGrouping size, so all zones share the same bucket boundaries.
                For Each zset As DAL.OBJ.CmeZoneData In New CmeZoneSummaryListBuilder(SE.ReportStart, si.TimeGrouping).BuildListDiscard(dictz(key))

                    ret.Add(zset)
                Next
            Next
            ' Zone parents are filled in after bucketing, so only the returned rows are touched.
            DataSourceBuilding.MessageDataDirectFiller.Inst.FillZoneParents(ret)
            Return ret
        Else
            Dim zpb As New CmeZonePeriodBuilder(SE.ReportStart, si.SummaryPeriod)
            Dim periods As List(Of CmeDeviceRpt.CmePeriodSummary) = zpb.BuildSummary(datum)
            For Each p As CmeDeviceRpt.CmePeriodSummary In periods
                ' Entries is converted with CInt, which rounds to the nearest integer, so 12.5
                ' becomes 12 (banker's rounding).
                _maxcount = Max(CInt(p.Entries), _maxcount)
            Next
            DataSourceBuilding.MessageDataDirectFiller.Inst.FillZoneParentsPeriod(periods)
            Return periods
        End If
    End Function

End Class
End Namespace
