' Supplies the device entries-and-exits report to the shared report maker base. It loads the
' device's flow areas, fetches their counts for the session report range and shapes them into
' daily or interval rows, which feed both the printed report and its CSV. GetData takes its flow
' area ids and the device from the dictionary filled by BuildDictionaries. GetTitles reads the
' device that GetData found, so its third title is blank before that. SeTitlesandcustomise applies
' the titles and switches sections and chart axes according to the report settings.
Imports DAL.OBJ

Namespace NewStuff.CmeDeviceRpt

Public Class cmeDeviceDataMaker

    Inherits ReportMakerBase(Of rptCmeDevice, CMDReportInfo)
    Private _maxcount As Integer
    Private _dict As New Dictionary(Of Integer, CMeFlowArea)
    Private _cmedevice As CMeDevice


    Public Overrides Sub SeTitlesandcustomise(rpt As rptCmeDevice, ri As CMDReportInfo, lstTitles As List(Of String))
        ' Three titles are expected here, as GetTitles produces.
        rpt.XrChart2.Titles.Item(0).Text = lstTitles(0)
        rpt.XrChart2.Titles.Item(1).Text = lstTitles(1)
        rpt.XrChart2.Titles.Item(2).Text = lstTitles(2)
        ' A value outside 1 to 4, like 1, leaves section visibility as designed.
        Select Case ri.ShowParts
            Case 1 'All
            'do nothing for the moment
            Case 3 'Summary
                rpt.PageHeader.Visible = True
                rpt.Detail.Visible = False
                rpt.GroupFooter1.Visible = True

            Case 2 ' Detail

                rpt.PageHeader.Visible = True
                rpt.Detail.Visible = True
                rpt.GroupFooter1.Visible = False

            Case 4 'Blank Template for manual pasting
                rpt.PageHeader.Visible = False
                rpt.Detail.Visible = False
                rpt.GroupFooter1.Visible = False
        End Select

        rpt.XrChart2.Series(0).LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        rpt.XrChart2.Series(1).LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        Dim diag As DevExpress.XtraCharts.XYDiagram = rpt.XrChart2.Diagram
        If _maxcount > 0 Then
            ' There is one gridline per eighth of the largest count, rounded up, so 100 gives 13.
            ' Without a positive count the spacing is 10.
            diag.AxisY.NumericScaleOptions.GridSpacing = Math.Ceiling(_maxcount / 8)
        Else
            diag.AxisY.NumericScaleOptions.GridSpacing = 10
        End If

        ' Daily reports use a day axis with bars, and the rest use a minute axis with 30-minute
        ' gridlines and splines.
        If ri.IsDaily = CMDReportInfo.DailyOrNonDaily.Daily Then
            rpt.XrLabel4.TextFormatString = GPI.Dates.Standard.DevExpressShortDate
            diag.AxisX.DateTimeScaleOptions.GridAlignment = DevExpress.XtraCharts.DateTimeGridAlignment.Day
            diag.AxisX.DateTimeScaleOptions.GridSpacing = 1
            diag.AxisX.DateTimeScaleOptions.MeasureUnit = DevExpress.XtraCharts.DateTimeMeasureUnit.Day
            rpt.XrChart2.Series(0).ChangeView(DevExpress.XtraCharts.ViewType.Bar)
            rpt.XrChart2.Series(1).ChangeView(DevExpress.XtraCharts.ViewType.Bar)
        Else
            rpt.XrLabel4.TextFormatString = GPI.Dates.Standard.DevExpressLongDate
            diag.AxisX.DateTimeScaleOptions.GridAlignment = DevExpress.XtraCharts.DateTimeGridAlignment.Minute
            diag.AxisX.DateTimeScaleOptions.GridSpacing = 30
            diag.AxisX.DateTimeScaleOptions.MeasureUnit = DevExpress.XtraCharts.DateTimeMeasureUnit.Minute
            rpt.XrChart2.Series(0).ChangeView(DevExpress.XtraCharts.ViewType.Spline)
            rpt.XrChart2.Series(1).ChangeView(DevExpress.XtraCharts.ViewType.Spline)
        End If
    End Sub
    Public Overrides Sub BuildDictionaries(ri As CMDReportInfo)
        Refresh() ' Just to make sure dictionaries are refreshed
        ' Clearing first avoids keeping areas from an earlier run. Dictionary.Add throws if a
        ' primary key repeats.
        _dict.Clear()
        Dim lst As List(Of CMeFlowArea) = CMeFlowArea.DB.GetfromDevicewithZone(ri.DevicePK)
        For Each fa As CMeFlowArea In lst
            _dict.Add(fa.PrimaryKey, fa)

        Next
    End Sub
    Public Overrides Sub Refresh()

    End Sub

    Public Overrides Function BindingData(printable As rptCmeDevice) As System.Windows.Forms.BindingSource
        Return printable.CmeCountDirectBindingSource
    End Function

    Public Overrides Function GetTitles(ri As CMDReportInfo) As System.Collections.Generic.List(Of String)
        Dim lst As New List(Of String)
        lst.Add("Device Entries and Exits")
        ' The range comes from the session's report start and end, not from ri.
        lst.Add(NMApp.Formatting.DateFMT.ReportRange(SI.SE.ReportStart, SI.SE.ReportEnd))
        If _cmedevice IsNot Nothing Then
            lst.Add(_cmedevice.DeviceName)
        Else
            lst.Add("")
        End If
        Return lst
    End Function

    Protected Overrides Function GetCSVBuilder(ri As CMDReportInfo, Datalst As System.Collections.IList, lstTitles As System.Collections.Generic.List(Of String)) As Messaging.CSVAttachmentCreator.ICSVCreator
        Return New CountmeDeviceCSVBuilder(Datalst, lstTitles)
    End Function

    Protected Overrides Function GetData(ri As CMDReportInfo) As System.Collections.IList
        Dim se = SI.SE
        Dim lstids As New List(Of Integer)
        ' The device is taken from the last area enumerated. An empty dictionary leaves it
        ' Nothing, and it is then loaded by primary key.
        For Each fa As CMeFlowArea In _dict.Values
            lstids.Add(fa.PrimaryKey)
            _cmedevice = fa.CMeDevice_Parent
        Next
        Dim lst = CmeCountDirect.DB.GetReportCountsFromDevicePk(lstids, se.ReportStart, se.ReportEnd)
        If _cmedevice Is Nothing Then
            _cmedevice = CMeDevice.DB.GetOneandZone(ri.DevicePK)
        End If
        For Each cmd As CmeCountDirect In lst

            ' Records whose flow area is not in the dictionary keep their parent as loaded.
            If _dict.ContainsKey(cmd.CMeFlowArea_ID) Then
                cmd.CMeFlowarea_Parent = _dict(cmd.CMeFlowArea_ID)
                cmd.CMeFlowarea_Parent.CMeDevice_Parent = _cmedevice

            End If
        Next
        ' Daily reports are summarised by CmeDeviceDailyBuilder. The others use windows of
        ' ri.TimeGrouping minutes, where zero or less gives one row per record.
        If ri.IsDaily = CMDReportInfo.DailyOrNonDaily.Daily Then
            Return CmeDeviceDailyBuilder.BuildSummary(lst)
        Else
            Dim clb As New CmeDeviceSummaryListBuilder(se.ReportStart, ri.TimeGrouping, se.ReportEnd, _cmedevice)
            Return clb.BuildSummary(lst)
        End If
    End Function

End Class
End Namespace
