' Builds a printable report and its CSV text for any report type and settings type. Build calls
' the hooks in a fixed order: BuildDictionaries first, so lookup data is ready for GetData and
' GetTitles. Then the data list is bound to the report's binding source and titles are applied.
' The same list and titles go to the CSV builder, and both results return in one PrintOBJCSVB.
Imports System.Windows.Forms
Imports DevExpress.XtraReports.UI

Namespace NewStuff
Public MustInherit Class ReportMakerBase(Of t As {XtraReport, New}, c As IReportInfo)
    Implements IReportMaker

    Public Function Build(si As IReportInfo) As ReportBuilder.PrintOBJCSVB Implements IReportMaker.Build
        ' Keeps the last settings passed in.
        Me.SI = si
        BuildDictionaries(si)

        Dim po As New ReportBuilder.PrintOBJCSVB


        Dim Datalst As IList = GetData(si)
        Dim lstTitles = GetTitles(si)
        ' Needs the New constraint on t to create the report.
        Dim printable = New t

        Dim bhn = BindingData(printable)
        bhn.DataSource = Datalst

        SeTitlesandcustomise(printable, si, lstTitles)


        Dim _CsvBuilder As WelneRia.Messaging.CSVAttachmentCreator.ICSVCreator = GetCSVBuilder(si, Datalst, lstTitles)

        po.CsvBuilder = _CsvBuilder
        po.PrintObject = printable


        Return po
    End Function

    Public MustOverride Sub BuildDictionaries(si As c)

    Public MustOverride Sub SeTitlesandcustomise(printable As t, si As c, titles As List(Of String))

    Public MustOverride Function BindingData(printable As t) As BindingSource

    Protected MustOverride Function GetCSVBuilder(si As c, Datalst As IList, lstTitles As List(Of String)) As Messaging.CSVAttachmentCreator.ICSVCreator

    Protected MustOverride Function GetData(si As c) As IList


    Public MustOverride Function GetTitles(si As c) As List(Of String)

    Public MustOverride Sub Refresh() Implements IReportMaker.Refresh

    Public Property SI As IReportInfo

    ''' <summary>
    ''' Converts the interface to c at run time; settings of another type fail with a cast error.
    ''' </summary>
    Protected Function GetReinfo(ri As IReportInfo) As c
        Return ri
    End Function
End Class
End Namespace
