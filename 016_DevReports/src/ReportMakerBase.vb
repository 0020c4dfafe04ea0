' Turns a DevExpress report into a PDF stream, HTTP content or an email with a PDF and an optional
' CSV attachment. A subclass supplies the report wrapper through GetNewRptInfo, the data through
' Getdatasource1 and Getdatasource2, plus the name and Init. BuildReport assembles these and sets
' WasBuilt, and each output path builds on demand while WasBuilt is False. ReportMessage and
' ReportAttachmentCreator keep a reference back to the maker and read its name, subject, footer
' and report when they run.
Imports DORMERIX
Imports DevReportSettings
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports CR.Serialisation


Public MustInherit Class ReportMaker(Of t As XtraReport)
    Inherits ReportMakerBase
    Implements IReportmaker

    ''' <summary>
    ''' Each BuildReport replaces this and ClearAttachments clears it. RPT and the PDF export read
    ''' it without a null check, so a report must be built first.
    ''' </summary>
    Protected _rptInfo As IReportInfo(Of t)
    ''' <summary>
    ''' This guards only the Init call inside BuildReport. The on-demand paths call Init themselves
    ''' before BuildReport, so on a first build Init runs twice and must tolerate repeated calls.
    ''' </summary>
    Protected _wasIitialised As Boolean

    Public Overridable ReadOnly Property RPT As DevExpress.XtraReports.UI.XtraReport Implements IEmaiReportmaker.RPT
        Get
            Return _rptInfo.Rpt
        End Get
    End Property

    Public ReadOnly Property ReportInfo As IReportInfoBase Implements IEmaiReportmaker.ReportInfo
        Get
            Return _rptInfo
        End Get
    End Property

    ''' <summary>
    ''' Joins the texts of the column-name cells with commas, without quoting. It returns an empty
    ''' string before a build or when there is no column row. Example: cells Date and Qty give
    ''' Date,Qty.
    ''' </summary>
    Public Overridable Function GetColmunsCSV() As String Implements IReportmaker.GetColmunsCSV

        Dim str As String = ""
        Dim colcount As Integer = 0
        If _rptInfo IsNot Nothing Then
            If _rptInfo.ColumnNamesTablerow IsNot Nothing Then
                With _rptInfo.ColumnNamesTablerow
                    Dim cel As DevExpress.XtraReports.UI.XRTableCell
                    For Each cel In .Cells
                        If colcount <> 0 Then str += ","
                        str += cel.Text
                        colcount += 1
                    Next
                End With
            End If
        End If
        Return str
    End Function

    ''' <summary>
    ''' Returning Nothing leaves the message with only the PDF attachment.
    ''' </summary>
    Public MustOverride Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator

    Public Overridable Function GetReportattachmentCreator() As GPI.Email.IAttachmentCreator
        Return New ReportAttachmentCreator(Me)
    End Function

    ''' <summary>
    ''' Disposes the report and resets WasBuilt so the next output rebuilds. _wasIitialised stays
    ''' set, so BuildReport itself will not call Init again.
    ''' </summary>
    Public Overridable Sub ClearAttachments()
        If _rptInfo IsNot Nothing Then
            _rptInfo.Rpt.Dispose()
            _rptInfo = Nothing
            WasBuilt = False
        End If
    End Sub

    ''' <summary>
    ''' Rewinds after the export so readers start at the first byte. The caller owns the returned
    ''' stream.
    ''' </summary>
    Private Function GetMemoryStream() As IO.MemoryStream
        Dim newstream As New IO.MemoryStream
        _rptInfo.Rpt.ExportToPdf(newstream)
        newstream.Seek(0, IO.SeekOrigin.Begin)
        Return newstream
    End Function

    Public ReadOnly Property rptInfo() As IReportInfo(Of t)
        Get
            Return _rptInfo
        End Get
    End Property

    Public Overridable ReadOnly Property Getheader As String

        Get
            Return GetReportname()

        End Get
    End Property

    Public Overridable ReadOnly Property EmailSubject As String Implements IEmaiReportmaker.EmailSubject
        Get
            Return My.Application.Info.AssemblyName & " " & GetReportname()
        End Get
    End Property

    ''' <summary>
    ''' Used as the message body: the report name, then the date range when a period is set.
    ''' </summary>
    Public Overridable ReadOnly Property EmailFooter As String Implements IEmaiReportmaker.EmailFooter
        Get
            Dim str As String = GetReportname() & " "
            If ReportPeriods IsNot Nothing Then
                str += ReportRangeText()
            End If
            Return str
        End Get
    End Property

    Public ReadOnly Property Filter As String
        Get
            Return ""
        End Get
    End Property


    Public Overridable Function Getdatasource2() As Object
        Return Nothing
    End Function

    Public MustOverride Function Getdatasource1() As Object

    Public Property WasBuilt As Boolean

    ''' <summary>
    ''' The wrapper creates the report before anything touches it, and labels are filled after the
    ''' data is bound. WasBuilt is set last, so an exception part-way leaves it False and the next
    ''' output tries again.
    ''' </summary>
    Public Overridable Sub BuildReport() Implements IReportmaker.BuildReport
        _rptInfo = GetNewRptInfo()
        _rptInfo.InitRpt()
        If Not _wasIitialised Then
            Init()
            _wasIitialised = True
        End If
        If Filter <> "" Then
            _rptInfo.Rpt.FilterString = Filter
        End If
        _rptInfo.Datasource1 = Getdatasource1()
        _rptInfo.Datasource2 = Getdatasource2()
        SetDateTimeandOtherDetails(_rptInfo.Rpt)
        If _rptInfo.Header IsNot Nothing Then
            _rptInfo.Header.Text = Getheader
        End If
        ' Empty hook for subclasses, run after the data and labels are in place.
        SetReportIPresentaion(_rptInfo.Rpt)
        WasBuilt = True
    End Sub

    Protected Overridable Sub SetReportIPresentaion(rpt As t)


    End Sub

    ''' <summary>
    ''' Writes to the label held by _rptInfo, not to the rpt argument.
    ''' </summary>
    Public Overridable Sub SetDateTimeandOtherDetails(rpt As t)
        If ReportPeriods IsNot Nothing Then
            If _rptInfo.DateTimeHeader IsNot Nothing Then
                _rptInfo.DateTimeHeader.Text = ReportRangeText()
            End If
        End If

    End Sub

    Protected Function ReportRangeText() As String
        ' Format code F gives the culture's full date and long time pattern.
        Return "From " & Format(ReportPeriods.ReportStart, "F") & " to " & Format(ReportPeriods.ReportEnd, "F")
    End Function



    ''' <summary>
    ''' Builds if needed and wraps the PDF. The custom filePath header carries the suggested file
    ''' name, and disposing the content also disposes the stream.
    ''' </summary>
    Public Function BuildHttpContent() As Net.Http.HttpContent Implements IReportmaker.BuildHttpContent
        Dim [ctype] As String = "application/pdf"


        Dim mimestream As IO.MemoryStream = BuildandGetMemoryStream()
        Dim sc As New Net.Http.StreamContent(mimestream)

        sc.Headers.Add("filePath", getFileNameNoExtension() & ".pdf")
        sc.Headers.ContentType = New System.Net.Http.Headers.MediaTypeHeaderValue([ctype])
        Return sc
    End Function

    ''' <summary>
    ''' Base for various naming of report files
    ''' </summary>            
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable ReadOnly Property ReportStartDate As Date
        Get
            ' EMPTYDATE is the no-period marker that getFileNameNoExtension tests for.
            If ReportPeriods IsNot Nothing Then
                Return ReportPeriods.ReportStart
            Else
                Return GPI.Dates.Standard.EMPTYDATE
            End If

        End Get
    End Property

    ''' <summary>
    ''' For calling by other classes for file naming
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function getFileNameNoExtension() As String

        ' Example: a report named Sales with a set period gives Sales_ followed by the start date
        ' as formatted by GetFiledateTimeFull.
        If ReportStartDate <> GPI.Dates.Standard.EMPTYDATE Then
            Return GetReportname() & "_" & GPI.Dates.Standard.GetFiledateTimeFull(ReportStartDate)
        Else
            Return GetReportname()
        End If
    End Function


    ''' <summary>
    ''' ec reports any problems with sending through serr.
    ''' </summary>
    Public Overloads Sub BuildEmailSend(user As GPI.Email.IEmailUser, ec As GPI.Email.IEmailCreator, ByRef serr As String) Implements IReportmaker.BuildEmailSend
        If Not WasBuilt Then
            Init()
            BuildReport()
        End If
        Dim msg = New ReportMessage(Me)

        msg.AddDestination(user)

        ec.Send(msg, serr)
    End Sub


    Public Overloads Sub BuildEmailSend(userlist As System.Collections.IList, ec As GPI.Email.IEmailCreator, ByRef serr As String) Implements IReportmaker.BuildEmailSend
        If Not WasBuilt Then
            Init()
            BuildReport()
        End If
        Dim msg = New ReportMessage(Me)


        ' Items that are not IEmailUser are skipped silently, so a list of the wrong type yields a
        ' message with no destinations.
        For Each u In userlist
            Dim cmpuser As GPI.Email.IEmailUser = TryCast(u, GPI.Email.IEmailUser)
            If cmpuser IsNot Nothing Then
                msg.AddDestination(cmpuser)
            End If
        Next
        ec.Send(msg, serr)
    End Sub


    ''' <summary>
    ''' Unlike the other paths, this always runs Init and BuildReport, so data is fetched again even
    ''' after a build. It returns the message without sending it.
    ''' </summary>
    Public Function BuildGetReportMessage(Of t1 As GPI.Email.IEmailUser)(userlist As IList(Of t1)) As Email.EmailCreator.Message Implements IReportmaker.BuildGetReportMessage

        Init()
        BuildReport()
        Dim msg = New ReportMessage(Me)

        ' The loop variable's type converts each element to IEmailUser.
        For Each cmpuser As GPI.Email.IEmailUser In userlist

            msg.AddDestination(cmpuser)
        Next

        Return msg
    End Function

    ''' <summary>
    ''' Builds on demand and returns a new, rewound PDF stream on each call.
    ''' </summary>
    Public Shadows Function BuildandGetMemoryStream() As IO.MemoryStream Implements IReportmaker.BuildandGetMemoryStream
        If Not WasBuilt Then
            Init()
            BuildReport()
        End If
        Return GetMemoryStream()
    End Function

    ''' <summary>
    ''' Email message whose attachment creators, subject and body come from a maker when it is
    ''' attached. The creators produce the PDF and CSV only when they are asked for attachments.
    ''' </summary>
    Public Class ReportMessage
        Inherits Email.EmailCreator.Message


        Protected _rpttmaker As ReportMaker(Of t)

        ''' <summary>
        ''' Write-only so that GetNewReportMessage can attach a maker after the parameterless
        ''' constructor. Each assignment runs Createdata again.
        ''' </summary>
        Public WriteOnly Property Rpttmaker() As ReportMaker(Of t)
            Set(value As ReportMaker(Of t))
                _rpttmaker = value
                Createdata()
            End Set
        End Property

        Sub New()

        End Sub

        Sub New(rpttmaker As ReportMaker(Of t))
            _rpttmaker = rpttmaker
            Createdata()
        End Sub

        ''' <summary>
        ''' Subject and body are copied now, so later changes to the maker's period do not reach
        ''' this message.
        ''' </summary>
        Protected Sub Createdata()

            AddAttachment(_rpttmaker.GetReportattachmentCreator)
            Dim crea = _rpttmaker.GetCSVAttachmentCreator
            If crea IsNot Nothing Then
                AddAttachment(crea)
            End If
            With _rpttmaker
                Subject = .EmailSubject
                Body = .EmailFooter
            End With

        End Sub

        ''' <summary>
        ''' Builds the maker if it has not been built yet. The attachments already point at it.
        ''' </summary>
        Public Overloads Sub Build()
            With _rpttmaker

                If Not .WasBuilt Then
                    .Init()
                    .BuildReport()
                End If
            End With
        End Sub

    End Class

    ''' <summary>
    ''' Creates any message subclass that has a parameterless constructor and connects it to this
    ''' maker through Rpttmaker.
    ''' </summary>
    Public Function GetNewReportMessage(Of C As {New, ReportMessage})() As ReportMessage

        Dim newmsg As C = New C
        newmsg.Rpttmaker = Me
        Return newmsg

    End Function


    Public MustOverride Sub Init()

    ''' <summary>
    ''' The report's name: header, mail subject and attachment file names.
    ''' </summary>
    Protected MustOverride Function GetReportname() As String
    ''' <summary>
    ''' Called on every BuildReport, so it should return a new wrapper whose InitRpt creates the
    ''' report.
    ''' </summary>
    Protected MustOverride Function GetNewRptInfo() As IReportInfo(Of t)

    ''' <summary>
    ''' Attachment creator that defers the build: CreateAttachment builds the maker if needed, then
    ''' exports its report to PDF.
    ''' </summary>
    Public Class ReportAttachmentCreator
        Implements GPI.Email.IAttachmentCreator
        Private _repmaker As ReportMaker(Of t)
        Public ReadOnly Property Name As String Implements GPI.Email.IAttachmentCreator.Name
            Get
                Return _repmaker.GetReportname()
            End Get
        End Property
        Friend Sub New(repmaker As ReportMaker(Of t))
            _repmaker = repmaker
        End Sub


        ''' <summary>
        ''' Exports whatever report the maker currently holds, without building it.
        ''' </summary>
        Public Function GetMemoryStream() As IO.MemoryStream
            Dim newstream As New IO.MemoryStream
            _repmaker.rptInfo.Rpt.ExportToPdf(newstream)
            newstream.Seek(0, IO.SeekOrigin.Begin)
            Return newstream
        End Function
        Public Function CreateAttachment() As Net.Mail.Attachment Implements GPI.Email.IAttachmentCreator.CreateAttachment

            If Not _repmaker.WasBuilt Then
                _repmaker.Init()
                _repmaker.BuildReport()
            End If
            Dim newstream As IO.MemoryStream = _repmaker.GetMemoryStream
            Return New Net.Mail.Attachment(newstream, _repmaker.getFileNameNoExtension & ".pdf", "application/pdf")

        End Function

        ''' <summary>
        ''' Uses the same name rule as getFileNameNoExtension plus .pdf, but chooses on whether
        ''' ReportPeriods is set instead of testing the start date against the marker.
        ''' </summary>
        Protected Shared Function GetFilenamewithextension(_repmaker As ReportMaker(Of t)) As String
            If _repmaker.ReportPeriods IsNot Nothing Then
                Return _repmaker.GetReportname() & "_" & GPI.Dates.Standard.GetFiledateTimeFull(_repmaker.ReportPeriods.ReportStart) & ".pdf"
            Else
                Return _repmaker.GetReportname() & ".pdf"
            End If
        End Function

    End Class

End Class


''' <summary>
''' Holds the period used by the labels, footer and file names. The schedule methods replace it with
''' a new DevStartEndDates on each call and return that same object.
''' </summary>
Public MustInherit Class ReportMakerBase
    Implements IReportmakerBase


    Public Overridable Property ReportPeriods As IStartEndTimes Implements IReportmakerBase.ReportPeriods


    Public Overridable Function SetCurrentScheduledDates(dtnow As Date, reportperiod As DateInterval, startdate As Date) As IStartEndTimes Implements IReportmakerBase.SetCurrentScheduledDates
        Dim periods As DevStartEndDates = New DevStartEndDates
        periods.GetCurrentScheduledDates(dtnow, reportperiod, startdate)
        ReportPeriods = periods
        Return periods
    End Function

    Public Overridable Function SetCurrentWeeklyScheduledDates(dtnow As Date, dow As DayOfWeek, StartTime As TimeSpan) As IStartEndTimes Implements IReportmakerBase.SetCurrentWeeklyScheduledDates
        Dim periods As DevStartEndDates = New DevStartEndDates
        periods.GetCurrentScheduledDates(dtnow, dow, StartTime)
        ReportPeriods = periods
        Return periods
    End Function

    ''' <summary>
    ''' Passes the interval to RetardDates only when the period is a DevStartEndDates. Any other
    ''' IStartEndTimes, or Nothing, is left unchanged.
    ''' </summary>
    Public Sub retardDates(interval As DateInterval)
        Dim dte As DevStartEndDates = TryCast(ReportPeriods, DevStartEndDates)
        If dte IsNot Nothing Then
            dte.RetardDates(interval)
        End If
    End Sub

End Class
