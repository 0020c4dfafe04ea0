' Captures a typed message and destination when Save is clicked and hands them to the caller
' through TestDetails, setting DialogResult to OK on save or Cancel on exit so a modal dialog
' closes.
Option Explicit On

Imports DevExpress.XtraBars

Public Class frmtestDesination

    Friend Class TestMessage
        Public Sub New(ByVal message As String, ByVal destination As String)
            Me.Message = message
            Me.Destination = destination
        End Sub

        Public Property Message As String
        Public Property Destination As String

    End Class
    ''' <summary>
    ''' Stays Nothing unless Save was clicked, so callers should read it only after an OK result.
    ''' </summary>
    Friend Property TestDetails As TestMessage

    Private Sub barSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barSave.ItemClick
        TestDetails = New TestMessage(txtMessage.Text, txtDestination.Text)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub BarExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
