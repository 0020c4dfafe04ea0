' Declares the contracts for report makers: build a report, get it as a PDF stream or HTTP
' content, list its column names as CSV, and build or send it by email to one user or a list. The
' report-info interfaces expose the generated report, its header and date labels, two data sources
' and the row that holds column names.
Imports DORMERIX
Imports System.Net.Mail
Imports DevExpress.XtraReports.UI
Imports System.Net.Http
Imports System.IO
Imports DevReportSettings

Public Interface IReportmaker
    Inherits IEmaiReportmaker

    Sub BuildReport()
    Overloads Sub BuildEmailSend(user As GPI.Email.IEmailUser, ec As GPI.Email.IEmailCreator, ByRef serr As String)

    Function BuildGetReportMessage(Of t As GPI.Email.IEmailUser)(userlist As IList(Of t)) As DORMERIX.Email.EmailCreator.Message

    Function BuildandGetMemoryStream() As MemoryStream

    Function BuildHttpContent() As HttpContent

    ''' <summary>
    ''' The non-generic overload accepts any list, and ReportMaker uses only the items that are
    ''' email users.
    ''' </summary>
    Overloads Sub BuildEmailSend(userlist As System.Collections.IList, ec As GPI.Email.IEmailCreator, ByRef serr As String)
    Function GetColmunsCSV() As String


End Interface
Public Interface IHTTPContentandEmailAtachementCreator
    Inherits GPI.Email.IAttachmentCreator
    Function BuildHttpContent() As HttpContent
End Interface

Public Interface IReportInfoBase
    ReadOnly Property Header As XRLabel
    ReadOnly Property DateTimeHeader As XRLabel
    Property Datasource1 As Object
    Property Datasource2 As Object
End Interface

Public Interface IReportInfo(Of t As XtraReport)
    Inherits IReportInfoBase
    ReadOnly Property Rpt As t
    Function InitRpt() As t
    ReadOnly Property ColumnNamesTablerow As XRTableRow
End Interface
