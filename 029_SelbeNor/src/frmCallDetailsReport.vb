' Shows the call details report form, which shares one RILogic object with the date control, the
' filter control, the options dialog and the report maker. The constructor used sets the mode. The
' parameterless and report-type constructors give a form that can print and schedule but has no
' Save. The RILogic constructor gives a form that only saves settings and hides printing,
' scheduling and the date controls. Filter choices are copied into the RILogic just before
' printing or saving, and the date control is serialised before its periods are read.
Imports NMApp
Imports WelneRia.DevReportStuff
Imports DevReports
Imports GPI

Public Class frmCallDetailsReport

    ''' <summary>
    ''' Settings object that every handler reads and writes; each constructor sets it before Load
    ''' runs.
    ''' </summary>
    Dim _ri As WelneRia.OverrideObjects.RILogic


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _ri = New WelneRia.OverrideObjects.RILogic
        _ri.ReportType = Reports.ReportTypes.CallDetailsReport
        barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        ' Underscores in the enum name become spaces, so a value named A_B shows as "A B".
        Me.Text = _ri.ReportType.ToString.Replace("_", " ")
    End Sub

    ''' <summary>
    ''' Edits the passed RILogic in place, so changes reach the caller's object and Save persists
    ''' them.
    ''' </summary>
    Public Sub New(ri As WelneRia.OverrideObjects.RILogic)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _ri = ri
        _ri.ReportType = Reports.ReportTypes.CallDetailsReport
        barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        BarScheduleEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        DevdateControl1.Visible = False
        BarStartDay.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        BarPeriodTimes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.Text = _ri.ReportType.ToString.Replace("_", " ")
    End Sub

    Public Sub New(rtype As Reports.ReportTypes)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _ri = New WelneRia.OverrideObjects.RILogic
        _ri.ReportType = rtype
        barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.Text = _ri.ReportType.ToString.Replace("_", " ")
    End Sub
    ''' <summary>
    ''' The date control must be initialised before LoadMe, and the filter is loaded with _ri before
    ''' the checkbox is set.
    ''' </summary>
    Private Sub frmTestReport_Load(sender As Object, e As EventArgs) Handles Me.Load

        barDescription.Caption = _ri.ReportType.ToString.Replace("_", " ")

        Me.DevdateControl1.Init()
        Me.DevdateControl1.LoadMe()
        Me.TestReportFilter1.Loadme(Reports.ReportTypes.CallDetailsReport, _ri)

        If _ri IsNot Nothing Then
            ' Setting Checked here raises CheckedChanged when the value differs, which writes the
            ' same value back to _ri and refreshes the filter builders.
            ChkIncliuudeonlyMembers.Checked = _ri.IncludeOnlyMembers
        End If

        ' These buttons are added at run time, so they appear in every constructor mode.
        Dim barDataAudit As New DevExpress.XtraBars.BarButtonItem(Me.BarManager1, "Data Audit")
        Me.Bar1.AddItem(barDataAudit)
        AddHandler barDataAudit.ItemClick, AddressOf RunDataAudit

        Dim barReportOptions As New DevExpress.XtraBars.BarButtonItem(Me.BarManager1, "Report Options")
        Me.Bar1.AddItem(barReportOptions)
        AddHandler barReportOptions.ItemClick, AddressOf OpenReportOptions

    End Sub

    Private Sub OpenReportOptions(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Using f As New frmReportOptions(Me._ri)
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub RunDataAudit(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Serialise moves the control's selection into EditValue; without it, the periods read
        ' below could be stale.
        DevdateControl1.Serialise()
        Dim maker As New WelneRia.DevReportStuff.ReportMakers.CalDetailsReportMaker(Me._ri) With {.ReportPeriods = CType(DevdateControl1.EditValue, DevReportSettings.IStartEndTimes)}
        ' If no periods are chosen, the audit is skipped and nothing is shown.
        If maker.ReportPeriods IsNot Nothing Then
            Dim result As WelneRia.DevReportStuff.CallDataAudit.AuditResult = New WelneRia.DevReportStuff.CallDataAudit().Run(CType(maker.ReportPeriods, GPI.ReportDates.IStartEndDT).ReportStart, CType(maker.ReportPeriods, GPI.ReportDates.IStartEndDT).ReportEnd)

            ' The timestamp in the name stops runs in different seconds from overwriting each
            ' other. The CSV gets the same base name with a .csv extension.
            Dim reportPath As String = IO.Path.Combine(IO.Path.GetTempPath, "CallDataAudit_" & Now.ToString("yyyyMMdd_HHmmss") & ".txt")
            IO.File.WriteAllText(reportPath, result.Text)

            Dim csvMessage As String = ""
            If result.Csv <> "" Then
                Dim csvPath As String = IO.Path.ChangeExtension(reportPath, ".csv")
                IO.File.WriteAllText(csvPath, result.Csv)
                csvMessage = vbCrLf & "CSV:      " & csvPath
            End If

            ' Opening the file is best-effort, as in the e-mail test: Mono with no program for .txt files can't, and the summary still shows.
            Try
                Process.Start(reportPath)
            Catch ex As System.ComponentModel.Win32Exception
            End Try
            DevExpress.XtraEditors.XtraMessageBox.Show(result.Summary & vbCrLf & vbCrLf &
                "Saved to: " & reportPath & csvMessage, "Call Data Audit")
        End If
    End Sub


    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Filter selections are copied into _ri before saving; otherwise SaveMe would store the
        ' earlier choices.
        TestReportFilter1.GetItemsChosen(_ri)
        _ri.SaveMe()
        Me.Close()
    End Sub

    Private Sub BarPrint_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick
        Me.DevdateControl1.Serialise()

        ' Resets the type to the call details report whichever constructor ran, so the maker
        ' always builds this report.
        _ri.ReportType = Reports.ReportTypes.CallDetailsReport
        TestReportFilter1.GetItemsChosen(_ri)

        Dim maker As New WelneRia.DevReportStuff.ReportMakers.CalDetailsReportMaker(_ri) With {.ReportPeriods = CType(DevdateControl1.EditValue, DevReportSettings.IStartEndTimes)}
        Using frmprint As New WelneRia.frmPrintPreview(maker)
            frmprint.ShowDialog(Me)
        End Using
    End Sub


    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIncliuudeonlyMembers.CheckedChanged
        ' Refreshes the filter controls so they match the members-only choice.
        _ri.IncludeOnlyMembers = ChkIncliuudeonlyMembers.Checked
        TestReportFilter1.ShowctlsUpdateBuilders(_ri.ReportType, _ri)
    End Sub

    Private Sub BarSceduleEmail_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarScheduleEmail.ItemClick
        ' Same reset as for printing, made before the scheduling dialog edits _ri.
        _ri.ReportType = Reports.ReportTypes.CallDetailsReport
        Using frm As New DalnoRo.frmReportInfoEdit(_ri)
            frm.ShowDialog()
        End Using
    End Sub


End Class
