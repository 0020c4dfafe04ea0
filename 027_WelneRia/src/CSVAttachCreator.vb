Imports DevReports

''' <summary>
''' The CSV attachment of a report maker: the rows of its report as a header line, then one line
''' per row. Makers override GetCSVStringfromlst for other layouts.
''' </summary>
Public Class CSVAttachCreator
    Implements GPI.Email.IAttachmentCreator

    Protected _rptmaker As IReportmaker

    Public Sub New(rmaker As IReportmaker)
        _rptmaker = rmaker
    End Sub

    ''' <summary>
    ''' The report's name and period start, e.g. "Cancelled Call Data_2024_03_01_00_00_00.csv".
    ''' </summary>
    Public ReadOnly Property Name As String Implements GPI.Email.IAttachmentCreator.Name
        Get
            Dim se = CType(_rptmaker, DevReportSettings.IReportmakerBase).ReportPeriods
            Dim str As String = CType(_rptmaker, Object).Getheader
            If se IsNot Nothing Then str &= "_" & GPI.Dates.Standard.GetFiledateTimeFull(se.ReportStart)
            Return str & ".csv"
        End Get
    End Property

    ''' <summary>
    ''' Builds the report first when it has not been built, then writes its first data source.
    ''' </summary>
    Public Function CreateAttachment() As Net.Mail.Attachment Implements GPI.Email.IAttachmentCreator.CreateAttachment
        If _rptmaker.ReportInfo Is Nothing Then _rptmaker.BuildReport()
        Dim lst As IList = TryCast(_rptmaker.ReportInfo.Datasource1, IList)
        If lst Is Nothing Then lst = New List(Of Object)
        Dim ms As New IO.MemoryStream(Text.Encoding.UTF8.GetBytes(GetCSVStringfromlst(lst)))
        Return New Net.Mail.Attachment(ms, Name, "text/csv")
    End Function

    Public Overridable Function GetCSVStringfromlst(lst As IList) As String
        Dim sb As New Text.StringBuilder
        sb.Append(GetColumnsCSV(lst) & vbCrLf)
        For Each o In lst
            sb.Append(GetCSVLine(o) & vbCrLf)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The rows' own column names, or the cells of the report's column-names row when the list
    ''' holds none.
    ''' </summary>
    Protected Overridable Function GetColumnsCSV(lst As IList) As String
        If lst.Count > 0 Then
            Dim o = lst(0)
            If TypeOf o Is DevReportSettings.ICSVObject Then Return CType(o, DevReportSettings.ICSVObject).Columns
            If TypeOf o Is CR.CSV.ICSVObject Then Return CType(o, CR.CSV.ICSVObject).Columns
        End If
        Return _rptmaker.GetColmunsCSV
    End Function

    Private Shared Function GetCSVLine(o As Object) As String
        If TypeOf o Is DevReportSettings.ICSVObject Then Return CType(o, DevReportSettings.ICSVObject).CSV
        If TypeOf o Is CR.CSV.ICSVObject Then Return CType(o, CR.CSV.ICSVObject).CSV
        Return CStr(o.CSV)
    End Function
End Class
