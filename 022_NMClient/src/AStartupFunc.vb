''' <summary>
''' Creates the main form with the splash, hides the splash, then shows the main form.
''' </summary>
Public Class AStartupFunc

    Public Shared Sub Startup(frmspl As nmSplash)

        Dim mainForm = New frmMain(frmspl)

        frmspl.Hide()

        mainForm.Show()

    End Sub

End Class
