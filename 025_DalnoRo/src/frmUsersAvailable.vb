''' <summary>
''' Stops Timer1 when the form closes; its three bar item click handlers have empty bodies.
''' </summary>
Public Class frmUsersavailable
    Dim _Uv As UserViewHandler
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmUsersavailable_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stopping the timer here keeps its Tick events from running while the form closes.
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Runs for barLogin clicks, as the Handles clause sets, not for a setup item.
    ''' </summary>
    Private Sub BarSetup_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogin.ItemClick

    End Sub

    Private Sub barLogout_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogout.ItemClick

    End Sub

    Private Sub barSaveLayout_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSaveLayout.ItemClick

    End Sub

End Class
