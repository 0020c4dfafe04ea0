' Checks the SQL service at startup and polls it on a background thread until it is running.
' StartandWait checks once and, if the service exists but is not running, starts the thread. Each
' cycle, WorkerFunction refreshes and records the status. Once the service is running, it waits
' three seconds, stops the thread and signals the reset event. StopMenow ends the waiting early by
' reporting Running.
Imports ServiceFuncs.SubClasses
Public Class StartupSQLServiceChecker
    Inherits CR.ThreadClasses.SafeNewThread
    Private sc As System.ServiceProcess.ServiceController
    Private _re As System.Threading.ManualResetEvent
    Private _serviceName As String = ""

''' <summary>
''' Starts as Running, so readers see Running until a check replaces it.
''' </summary>
Private _CurrentStatus As System.ServiceProcess.ServiceControllerStatus = System.ServiceProcess.ServiceControllerStatus.Running
Public Property CurrentStatus As System.ServiceProcess.ServiceControllerStatus
Get
Return _CurrentStatus
End Get
Set(ByVal value As System.ServiceProcess.ServiceControllerStatus)
_CurrentStatus = value
End Set
End Property

Public Sub New()
_serviceName = NMApp.Registry.Inst.SQLServiceName
sc = New System.ServiceProcess.ServiceController(_serviceName)

End Sub
    Protected Overridable Sub setre()
        _re.Set()
    End Sub
    Protected Overrides ReadOnly Property ReadTimeMS As Integer
        Get
            Return 5000
        End Get
    End Property


    Public Overloads Sub StartandWait(ByVal parent As ServiceBase)
        Dim bisinstalled As Boolean
        ' A missing service gives Stopped with bisinstalled False, and no polling thread is
        ' started.
        CurrentStatus = CheckServiceStatus(bisinstalled)
        If bisinstalled = True AndAlso CurrentStatus <> System.ServiceProcess.ServiceControllerStatus.Running Then
            DF.DebugWrite("Sql service not running on startup starting checking thread ")
            start()

        End If
    End Sub
    ''' <summary>
    ''' Any exception from the controller, such as the service not existing, is taken to mean not
    ''' installed, and the method returns Stopped.
    ''' </summary>
    Private Function CheckServiceStatus(ByRef bisinstalled As Boolean) As System.ServiceProcess.ServiceControllerStatus

        Dim ss As System.ServiceProcess.ServiceControllerStatus = System.ServiceProcess.ServiceControllerStatus.Stopped
        Try

            sc.Refresh()

            ss = sc.Status
            bisinstalled = True
            Return ss
        Catch ex As Exception
            bisinstalled = False
            Exit Try
        End Try


        Return ss
    End Function
    Protected Overrides Sub WorkerFunction()
        Try

            sc.Refresh()
            Dim ss As System.ServiceProcess.ServiceControllerStatus = sc.Status
            If ss = System.ServiceProcess.ServiceControllerStatus.Running Then
                DF.DebugWrite("Stopping Checking thread and commencing startup initialisation")
                ' Waits 3 s before stopping and signalling, so waiters resume only after this
                ' delay.
                Threading.Thread.Sleep(3000)
                Me.StopInternal()
	CurrentStatus = ss
                setre()
            Else

	CurrentStatus = ss
            End If

        Catch ex As Exception
            DF.WriteEX("", ex)
            DF.DebugWrite("SQL Service Probably does not exit on machine")
            setre()
            Me.StopInternal()
        End Try
    End Sub
    Public Sub StopMenow()
        ' Forcing Running lets callers carry on as if the service were up.
        Me.CurrentStatus = System.ServiceProcess.ServiceControllerStatus.Running
        If Me.IsStoppedorShuttingDown = False Then
            StopMe()
            setre()

        End If
    End Sub
    Protected Overrides ReadOnly Property Name As String
        Get
            Return "Startup Service Checker"
        End Get
    End Property
End Class
