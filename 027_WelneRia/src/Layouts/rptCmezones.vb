Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the people-count report: a chart of entries over time, the rows, and a summary footer.
''' </summary>
Public Class rptCmezones
    Inherits XtraReport
    Friend XrChart2 As XRChart
    Friend PageHeader As PageHeaderBand
    Friend Detail As DetailBand
    Friend GroupFooter1 As GroupFooterBand
    Friend XrLabel4 As XRLabel
    Friend XrLabel5 As XRLabel
    Friend XrLabel10 As XRLabel
    Friend XrLabel12 As XRLabel
    ''' <summary>
    ''' Becomes the report's data source, so the labels below bind to the fields of the rows it
    ''' holds.
    ''' </summary>
    Friend CMeZoneDataBindingSource As New BindingSource

    Public Sub New()
        XrChart2 = Chart("XrChart2")
        ' SeriesDataMember makes one series per distinct ZoneName, and each series plots
        ' CurrentCount against currentdate.
        XrChart2.SeriesDataMember = "ZoneName"
        XrChart2.SeriesTemplate.ArgumentDataMember = "currentdate"
        XrChart2.SeriesTemplate.ValueDataMembersSerializable = "CurrentCount"
        XrLabel4 = Label("XrLabel4", "currentdate")
        XrLabel5 = Label("XrLabel5", "ZoneName")
        XrLabel10 = Label("XrLabel10", "innum")
        XrLabel12 = Label("XrLabel12", "outnum")
        ' The footer shows innum and outnum from the current row's fields.
        GroupFooter1 = NewBand(Of GroupFooterBand)("GroupFooter1", XrLabel10, XrLabel12)
        PageHeader = NewBand(Of PageHeaderBand)("PageHeader", Label("xrlColumns"))
        Detail = NewBand(Of DetailBand)("Detail", XrLabel4, XrLabel5, Label("xrlRow", "CSVString"))
        ' The chart is in the report header and prints once, before the column line and rows.
        Bands.AddRange({NewBand(Of ReportHeaderBand)("ReportHeader", XrChart2), PageHeader, Detail, GroupFooter1})
        DataSource = CMeZoneDataBindingSource
    End Sub
End Class
