' Shows cancellation data in a grid for a chosen date period, loading it through one report maker
' created in the constructor. On load the maker is initialised, then the date control restores its
' period and passes it to SetDataSource. SetDataSource also handles every later date change. The
' machine-group checkbox sets the maker's filter and reloads the grid, while printing and
' scheduling reuse the maker or the checkbox state.
Imports DevExpress.XtraBars
Public Class frmCloseCallData

    Private _rptmaker As WelneRia.DevReportStuff.ReportMakers.CancelDataReportMaker
    Public Sub New()
        InitializeComponent()
        _rptmaker = New WelneRia.DevReportStuff.ReportMakers.CancelDataReportMaker
    End Sub
    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick

        Me.Close()

    End Sub
    Public Sub Hideschedule()
        barScheduleReport.Visibility = BarItemVisibility.Never

    End Sub
    Private Sub frmCloseCallData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Init must run before InitDateContol, because the date setup immediately calls
        ' SetDataSource, which queries the maker.
        _rptmaker.Init()
        InitDateContol()
        Me.ControlBox = False
    End Sub

    Protected Overridable Sub InitDateContol()
        DateControl1.Enabled = True
        DateControl1.ShouldSerialiseOndateChange = True
        DateControl1.Init()
        DateControl1.desrialise()
        DateControl1.SetNearestPeriod()
        DateControl1.AddPeriodButtonhandlers() 'sets periods and start day buttons
        SetDataSource(DateControl1.GetSET)

        ' Later period changes reload the grid through the same method used for the first load.
        AddHandler DateControl1.DateChanged, AddressOf SetDataSource

    End Sub
    Public Sub SetDataSource(ByVal se As DevReports.DevStartEndDates)
        _rptmaker.ReportPeriods = se
        CMCancelDataDirectBindingSource.DataSource = _rptmaker.Getdatasource1()
        GridView1.RefreshData()
    End Sub

    Private Sub barPrint_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barPrint.ItemClick

        ' The preview gets the same maker, so it prints the period and filter currently on screen.
        Dim f As New WelneRia.frmPrintPreview(_rptmaker)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub barScheduleReport_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barScheduleReport.ItemClick
        Dim f As New frmReportInfoEdit(NMApp.Reports.ReportTypes.CancelReport, Sub(ri As DAL.OBJ.ReportInfo)
                                                                                      ' The callback copies the checkbox state into the
                                                                                      ' ReportInfo, so the scheduled report uses the same
                                                                                      ' machine-group filter.
                                                                                      ri.ShowOnlyMachineGroupCancellations = Me.ceShowOnlyMG.Checked
                                                                                  End Sub)
        f.ShowDialog()
    End Sub

    Private Sub ceShowOnlyMG_CheckedChanged(sender As Object, e As EventArgs) Handles ceShowOnlyMG.CheckedChanged
        ' CheckedChanged can fire during InitializeComponent, before the constructor assigns
        ' _rptmaker.
        If Not (_rptmaker Is Nothing) Then
            _rptmaker.ShowOnlyMachineGroupCancellations = Me.ceShowOnlyMG.Checked
            SetDataSource(DateControl1.GetSET)
        End If

    End Sub
End Class
