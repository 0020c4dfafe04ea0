' Lets the user pick a date range, then either preview and print the walkthrough report for it or
' open the scheduling editor for walkthrough reports. The date control is initialised and loaded
' when the form loads, before any button reads its value.
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Reports
Imports DalnoRo
Imports WelneRia
Imports DevReports
Imports WelneRia.DevReportControls
Imports WelneRia.DevReportStuff.ReportMakers
Imports DevReportSettings

Public Class frmWalkthroughReport

    Private Sub frmWalkthroughReport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Removes the title-bar buttons, so the Exit bar item is the way to close the form.
        Me.ControlBox = False
        Me.DevdateControl1.Init()
        Me.DevdateControl1.LoadMe()
    End Sub

    Private Sub BarPrint_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick
        Me.DevdateControl1.Serialise()

        Dim rptMaker As New WalkthroughReportMaker()
        ' DirectCast passes Nothing through unchanged, which the check below catches, but throws
        ' if EditValue holds any other type.
        rptMaker.ReportPeriods = DirectCast(Me.DevdateControl1.EditValue, IStartEndTimes)
        If rptMaker.ReportPeriods Is Nothing Then
            MsgBox("Choose a date range first.", MsgBoxStyle.Information, "Walkthroughs")
            Exit Sub
        End If

        ' Lets create a report preview form - feed the report maker to it to create this report and print
        Dim frm As New frmPrintPreview(rptMaker)
        frm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        frm.Dispose()
    End Sub

    Private Sub BarScheduleEmail_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarScheduleEmail.ItemClick

        Using frm As New frmReportInfoEdit(ReportTypes.Walkthroughs, Nothing)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
End Class
