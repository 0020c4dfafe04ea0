Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the Count Me device report: a chart of entries and exits, the rows, and a summary footer.
''' </summary>
Public Class rptCmeDevice
    Inherits XtraReport
    Friend XrChart2 As XRChart
    Friend PageHeader As PageHeaderBand
    Friend Detail As DetailBand
    Friend GroupFooter1 As GroupFooterBand
    Friend XrLabel4 As XRLabel
    ''' <summary>
    ''' Set as the report's data source in the constructor, so rows placed in this binding source
    ''' feed the detail band's curtime and CSVString labels.
    ''' </summary>
    Friend CmeCountDirectBindingSource As New BindingSource

    ''' <summary>
    ''' Both bar series take curtime as their argument, so each time slot gets an Entries bar beside
    ''' an Exits bar.
    ''' </summary>
    Public Sub New()
        XrChart2 = Chart("XrChart2")
        Dim sIn As New DevExpress.XtraCharts.Series("Entries", DevExpress.XtraCharts.ViewType.Bar)
        sIn.ArgumentDataMember = "curtime"
        sIn.ValueDataMembersSerializable = "Entries"
        Dim sOut As New DevExpress.XtraCharts.Series("Exits", DevExpress.XtraCharts.ViewType.Bar)
        sOut.ArgumentDataMember = "curtime"
        sOut.ValueDataMembersSerializable = "Exits"
        XrChart2.SeriesSerializable = {sIn, sOut}
        XrLabel4 = Label("XrLabel4", "curtime")
        ' xrlTotal and xrlColumns have no field binding and show only text given to them
        ' elsewhere.
        GroupFooter1 = NewBand(Of GroupFooterBand)("GroupFooter1", Label("xrlTotal"))
        PageHeader = NewBand(Of PageHeaderBand)("PageHeader", Label("xrlColumns"))
        Detail = NewBand(Of DetailBand)("Detail", XrLabel4, Label("xrlRow", "CSVString"))
        ' The chart sits in the report header, so it prints once above the column line and rows.
        Bands.AddRange({NewBand(Of ReportHeaderBand)("ReportHeader", XrChart2), PageHeader, Detail, GroupFooter1})
        DataSource = CmeCountDirectBindingSource
    End Sub
End Class
