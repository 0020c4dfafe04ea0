''' <summary>
''' The client's start: a small splash window shown while the main window is built
''' (AStartupFunc.Startup). It stays the application's main form, hidden, and frmMain closes it
''' when it closes, which ends the message loop.
''' </summary>
Public Class nmSplash
    Inherits Form

    <System.STAThread()>
    Public Shared Sub Main()
        Application.Run(New nmSplash)
        ' The screens' data getters run on their own threads: stop them, so the program ends.
        NMApp.AppLogging.SafeShutdown.RunStep("nmSplash", "UserAvailableListGetter2", Sub() CalviLio.UserView.UserAvailableListGetter2.Inst.StopMe())
        NMApp.AppLogging.SafeShutdown.RunStep("nmSplash", "CurrentMessageGetter3", Sub() NMLogic.Client.CurrentMessageGetter3.Inst.StopMe())
    End Sub

    Public Sub New()
        Me.Text = "SelbeNor Client"
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(400, 150)
        Me.ShowInTaskbar = False
        Dim lb As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
            .Font = New Font("Microsoft Sans Serif", 14.0!), .Text = "SelbeNor Client" & vbCrLf & "Loading..."}
        Me.Controls.Add(lb)
    End Sub

    Private Sub nmSplash_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Refresh()
        AStartupFunc.Startup(Me)
    End Sub
End Class
