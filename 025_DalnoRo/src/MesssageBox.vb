''' <summary>
''' Shows a message in a modal frmTempMessage and disposes the form once the dialog closes.
''' </summary>
Public Class MesssageBox
    Public Shared Sub Show(ByVal msg As String)
        Dim frm As New frmTempMessage(msg)
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
