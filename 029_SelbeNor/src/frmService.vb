' Hosts a set of service-control panels, one per background service, and keeps their status
' current. The constructor gives four panels the service names held in application settings. On
' load, each panel gets a logging source or registry login details, and this form as the opener
' for its log view. A 700 ms timer then refreshes every panel until the form closes. Any panel can
' call back into OpenLoggingForm to show a log file in a modal viewer.
Imports DebugSettings
Public Class frmService
    Implements AldaZa.ServiceControl.ILogFormOpener
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' These names are set right after InitializeComponent, so they are in place before the
        ' first refresh in Load.
        Me.svcNotifiMe.ServiceName = NMApp.Settings.SelbeNorServiceName
        Me.svcReport.ServiceName = NMApp.Settings.ReportServiceName
        Me.svcSensor.ServiceName = NMApp.Settings.NMSensorServiceName
        Me.svcNet2.ServiceName = NMApp.Settings.Net2ServiceName

    End Sub

    Public Sub OpenLoggingForm(ByVal spath As String, ByVal loggingclass As IDebugWriter) Implements AldaZa.ServiceControl.ILogFormOpener.OpenLoggingForm
        ' The viewer runs modally, and Using disposes it once the user closes it.
        Using frm As New frmServiceLog(spath)
            frm.ShowDialog()
        End Using

    End Sub

    Private Sub frmService_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stopping the timer keeps ticks from refreshing panels while the form is closing.
        Timer1.Stop()
    End Sub

    Private Sub frmService_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Timer1.Interval = 700
        Me.Timer1.Start()

        Me.svcCountMe.refreshService()
        ' Registry login details and the log opener are attached only if the first refresh
        ' succeeded.
        If (Me.svcCountMe.Refreshfail = False) Then
            Dim net2Registry As New NMApp.Net2Registry
            net2Registry.ReadAll()
            Me.svcCountMe.SetLoginfo(net2Registry)
            Me.svcCountMe.LogFormOpener = Me
        End If

        Me.svcNet2.refreshService()
        If (Me.svcNet2.Refreshfail = False) Then
            Dim net2Registry As New NMApp.Net2Registry
            net2Registry.ReadAll()
            Me.svcNet2.SetLoginfo(net2Registry)
            Me.svcNet2.LogFormOpener = Me
        End If

        ' The upgrader and notification panels share the same debugger instance.
        Me.svcUpgrader.LoggingClass = NMApp.Debugging.MessageServiceDebugger.This
        Me.svcUpgrader.LogFormOpener = Me

        Me.scArchiving.LoggingClass = NMApp.Debugging.ArchiveDebugger.This
        Me.scArchiving.LogFormOpener = Me

        Me.svcReport.LoggingClass = NMApp.Debugging.ReportServiceDebugger.This
        Me.svcReport.LogFormOpener = Me

        Me.svcSensor.LoggingClass = NMApp.Debugging.SensorDebugger.This
        Me.svcSensor.LogFormOpener = Me

        Me.svcNotifiMe.LoggingClass = NMApp.Debugging.MessageServiceDebugger.This
        Me.svcNotifiMe.LogFormOpener = Me
        ' With no control box, the title bar has no close button, so the window is closed through
        ' baExit.
        Me.ControlBox = False
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick refreshes all seven panels one after another on the UI thread.
        Me.svcNotifiMe.refreshService()
        Me.svcReport.refreshService()
        Me.scArchiving.refreshService()
        Me.svcSensor.refreshService()
        Me.svcNet2.refreshService()
        Me.svcUpgrader.refreshService()
        Me.svcCountMe.refreshService()
    End Sub

    Private Sub baExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles baExit.ItemClick
        Me.Close()
    End Sub

End Class
