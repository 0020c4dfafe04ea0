' Asks Windows for the configured message service's status. It returns an empty string when the
' service is running and a message otherwise. Any exception counts as not running, and the
' controller is always disposed.
Imports System.ServiceProcess
Imports System.Management

Public Class ServiceStatus

    Public Shared Function CheckMessageServiceRunning() As String

        Dim ss As New ServiceController(NMApp.Settings.SelbeNorServiceName)
        Try
            ss.Refresh()
            Select Case ss.Status
                Case ServiceControllerStatus.Running
                    Return ""
                Case Else
                    Return "The Message Service is not Running"
            End Select
        Catch ex As Exception
            Return "The Message Service is not Running"
        Finally
            ss.Dispose()
        End Try


    End Function

End Class
