''' <summary>
''' Starts the upgrader program (the installer, "Prirobex Upgrader.exe") for one application: its
''' command line names the application, whether the upgrader shows its dialog, and the service to
''' start again once the files are in place.
''' </summary>
Public Class ProcessStarter

    Public Class StartupArguments
        Public Property ApplicationName As String = ""
        Public Property ShowDialog As Boolean
        Public Property ServiceRestartName As String = ""

        Public Sub New()
        End Sub

        Public Sub New(applicationName As String, showDialog As Boolean, serviceRestartName As String)
            Me.ApplicationName = applicationName
            Me.ShowDialog = showDialog
            Me.ServiceRestartName = serviceRestartName
        End Sub

        ''' <summary>
        ''' The three values, each quoted: "App" True "Service".
        ''' </summary>
        Public Function GetCommandLine() As String
            Return """" & ApplicationName & """ " & ShowDialog.ToString & " """ & ServiceRestartName & """"
        End Function
    End Class

    Public Class InstallArguments
        Public Property InstallerPath As String = ""
        Public Property StartupArguments As New StartupArguments
    End Class

    Public Sub StartInstaller(args As InstallArguments)
        Dim psi As New ProcessStartInfo(args.InstallerPath, args.StartupArguments.GetCommandLine)
        psi.UseShellExecute = False
        Process.Start(psi)
    End Sub
End Class
