' Builds the attendant response times report. Getdatasource1 pulls message data for the report
' window from the shared Messagbuilder instance and condenses it into a summary combo. The
' summary's list feeds the report, and its overall average fills a report parameter. The same
' summary later supplies user names when the chart draws its X-axis labels. _sc is assigned only
' in Getdatasource1, so that method has to run before SetReportIPresentaion and before the chart
' is drawn. The persisted settings decide the title, whether the notification-group columns show,
' and the user-group filter text.
Imports Dev = DevExpress.XtraCharts
Imports DAL.OBJ
Imports DevExpress.XtraReports.UI
Imports DevReportSettings
Imports DevReports
Imports EmailReportLogic.ERLX
Imports GPI
Imports SQLLib
Imports CodeEx
Imports ADebug
Imports EmailReportLogic.ERLX.DataSource
Imports NMApp.WelneRia.EmailReportX
Imports WelneRia.ADBHelpers
Imports WelneRia.Report_Makers

Namespace NMReportX

Public Class AttendantTimesRMaker : Inherits RMakerBase(Of rptAttendantTimes)
    ''' <summary>
    ''' Report settings read from the ReportInfo; the CSV attachment creator copies them too.
    ''' </summary>
    Private _rps As RPersistInfo
    Public Sub New(ri As ReportInfo)
        _rps = New RPersistInfo(ri)
    End Sub


    ''' <summary>
    ''' Summary from the last Getdatasource1 call; it stays Nothing until that method has run with
    ''' settings present.
    ''' </summary>
    Private _sc As Messagbuilder.SummaryCombo

    Dim allXAxisValues As Object = New List(Of String)

    Public Overrides Sub Init()
        Messagbuilder.Inst.Init()
    End Sub


    Public Overrides Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator
        Return New CsvAttach(Me)
    End Function

    Public Overrides Property ReportPeriods As IStartEndTimes
        Get
            Return MyBase.ReportPeriods
        End Get
        Set(value As IStartEndTimes)
            MyBase.ReportPeriods = value
        End Set
    End Property

    Public Overrides Function Getdatasource1() As Object
        If _rps IsNot Nothing Then
            ' Messages in the report window, archived ones included, are fetched and then
            ' summarised using the persisted settings; only the summary's list goes to the report.
            Dim x = Messagbuilder.Inst.GetMessageDataandArchived(ReportPeriods.ReportStart, ReportPeriods.ReportEnd, ReportPeriods.ReportEnd)
            _sc = Messagbuilder.MDDSummary.GetsummaryList(x, _rps)
            Return _sc.lstms
        Else
            ' With no settings, an empty list is returned and _sc is left unset.
            Return New List(Of Messagbuilder.MDDSummary)
        End If
    End Function


    Protected Overrides Function GetReportname() As String
        If _rps.MessageGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group Then
            Return "Attendant Reponse Times"
        Else
            Return "Attendant Response Times By Notification Group"
        End If
    End Function
     

    Protected Overrides Function GetNewRptInfo() As IReportInfo(Of rptAttendantTimes)
        Return New rptAttendantTimes.ReportInfo
    End Function


    ''' <summary>
    ''' For plain, 3D and radar X axes, the label text is replaced by the user name that the summary
    ''' maps the axis value to; labels on other axes keep their text.
    ''' </summary>
    Private Sub chartControl1_CustomDrawAxisLabel(sender As Object, e As Dev.CustomDrawAxisLabelEventArgs)
        Dim axisX = TryCast(e.Item.Axis, Dev.AxisX)
        If (axisX IsNot Nothing) OrElse TypeOf e.Item.Axis Is Dev.AxisX3D OrElse TypeOf e.Item.Axis Is Dev.RadarAxisX Then


            Dim d = e.Item.AxisValue
            Dim dc = _sc.Getusername(d)
            e.Item.Text = dc
        End If

    End Sub


    Protected Overrides Sub SetReportIPresentaion(rpt As rptAttendantTimes)
        AddHandler rpt.XrChart1.CustomDrawAxisLabel, AddressOf chartControl1_CustomDrawAxisLabel

        ' The summary's overall average, formatted as text, becomes the value of the report
        ' parameter.
        rpt.Parameter1.Value = _sc.totaveragets.GetFormattedString


        ' When every notification is in one group, the group header and the notification-group
        ' cells are hidden and shrunk to zero width; otherwise they are shown.
        If _rps.MessageGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group Then
            rpt.lbHeader.Text = GetReportname()
            rpt.GroupHeader1.Visible = False
            rpt.tcNotgroupText.Visible = False
            rpt.tcNotgroupvalue.Visible = False
            rpt.tcNotgroupText.WidthF = 0
            rpt.tcNotgroupvalue.WidthF = 0
        Else
            rpt.lbHeader.Text = GetReportname()
            rpt.GroupHeader1.Visible = True
            rpt.tcNotgroupText.Visible = True
            rpt.tcNotgroupvalue.Visible = True
        End If


        rpt.xrlfilter.Text = Messagbuilder.Inst.GetGroupNames(_rps.UserGroups)
        MyBase.SetReportIPresentaion(rpt)
    End Sub


    Private Sub shwall(rpt As rptAttendantTimes)
        For Each s As Dev.Series In rpt.XrChart1.Series
            For Each pt In s.Points
            Next
        Next
    End Sub

    Public Overrides Sub SetDateTimeandOtherDetails(rpt As rptAttendantTimes)

        MyBase.SetDateTimeandOtherDetails(rpt)

    End Sub


    Private Class CsvAttach : Inherits CSVAttachCreator

        Public Sub New(rmaker As AttendantTimesRMaker)
            MyBase.New(rmaker)
            _rps = rmaker._rps
        End Sub
        Private ReadOnly Property ATR As AttendantTimesRMaker
            Get
                Return _rptmaker
            End Get
        End Property

        Private _rps As RPersistInfo
        Public Overrides Function GetCSVStringfromlst(lst As IList) As String
            Return MyBase.GetCSVStringfromlst(lst)
        End Function


        Protected Overrides Function GetColumnsCSV(lst As IList) As String
            Return MyBase.GetColumnsCSV(lst)
        End Function
    End Class

End Class

End Namespace
