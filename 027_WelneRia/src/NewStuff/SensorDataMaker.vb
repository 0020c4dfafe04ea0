Imports System.Windows.Forms
Imports DAL.ArchOld.Objects.SqlDirect
Imports DevExpress.XtraCharts
Imports DevExpress.XtraReports.UI
Imports DevReportSettings
Imports GPI.ReportDates
Imports NMApp.Formatting

Namespace NewStuff
''' <summary>
''' Supplies the sensor-data report to ReportMakerBase. Titles are three strings: a fixed name, the
''' date range and the chosen sensor categories. Data is read for the whole date range for every
''' sensor, then filtered in memory to the chosen sensor ids. Lookups come from the two shared
''' singletons, loaded once and reloaded by Refresh.
''' </summary>
Public Class SensorDataMaker
    Inherits ReportMakerBase(Of rptSensors, SensorReportInfo)

    Public Overrides Sub SeTitlesandcustomise(rpt As rptSensors, si As SensorReportInfo, lstTitles As List(Of String))


        ' Needs at least three titles and three chart titles; GetTitles always returns three.
        rpt.XrChart2.Titles.Item(0).Text = lstTitles(0)

        rpt.XrChart2.Titles.Item(1).Text = lstTitles(1)

        rpt.XrChart2.Titles.Item(2).Text = lstTitles(2)

        ' With ShowDetails off, the header and detail bands are hidden, so only the chart prints.
        rpt.PageHeader.Visible = si.ShowDetails

        rpt.Detail.Visible = si.ShowDetails

    End Sub


    Public Overrides Sub BuildDictionaries(si As SensorReportInfo)

        ' Init loads each cache only once; Refresh forces a reload.
        SensorTableHolder.Inst.Init()
        SensorReportDictionaries.Inst.Init()
    End Sub
    Public Overrides Sub Refresh()
        SensorTableHolder.Inst.refresh()
        SensorReportDictionaries.Inst.refresh()
    End Sub

    Public Overrides Function BindingData(printable As rptSensors) As BindingSource
        Return printable.SensorDataDirectBindingSource
    End Function

    Public Overrides Function GetTitles(si As SensorReportInfo) As List(Of String)
        Dim lstTitles As New List(Of String)
        lstTitles.Add("Sensor Data")

        lstTitles.Add(DateFMT.ReportRange(si.SE.ReportStart, si.SE.ReportEnd))

        lstTitles.Add(SensorReportDictionaries.Inst.GetanaNames(si.GetAnaInts()))
        Return lstTitles
    End Function

    Protected Overrides Function GetCSVBuilder(si As SensorReportInfo, Datalst As IList, lstTitles As List(Of String)) As Messaging.CSVAttachmentCreator.ICSVCreator
        ' The list from GetData, built as a List(Of SensorDataDirect), is converted to the
        ' constructor's type at run time.
        Return New SensorCSVBuilder(Datalst, lstTitles)
    End Function

    Protected Overrides Function GetData(si As SensorReportInfo) As IList

        Dim iste As IStartEndTimes = si.SE
        ' Nothing as the id list requests all sensors; the filter on the next line narrows them.
        Dim lst As List(Of SensorDataDirect) = SensorTableHolder.Inst.GetSensorDataandArchived(iste.ReportStart, iste.ReportEnd, Nothing)
        Return SensorReportDictionaries.Inst.UpdateSensorNamesFilter(lst, si.GetAnaInts())

    End Function

End Class
End Namespace
