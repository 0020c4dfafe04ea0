' Before each event label prints, its text colour is set from the NotifyColour column of the
' report's current data row.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class rptCancelledCalls
    Private Sub xrlEvent_BeforePrint(sender As Object, e As CancelEventArgs) Handles xrlEvent.BeforePrint
        Dim lblTemp As DevExpress.XtraReports.UI.XRLabel
        lblTemp = CType(sender, DevExpress.XtraReports.UI.XRLabel)
        ' The column value must already be a System.Drawing.Color, because it is cast directly.
        lblTemp.ForeColor = CType(Me.GetCurrentColumnValue("NotifyColour"), System.Drawing.Color)


    End Sub
End Class
