' Blocks callers until SQL Server can be reached. A background thread repeats a polling step until
' the step returns False, then signals a ManualResetEvent that waiting threads block on.
' SQLServTester polls a Windows service's status every two seconds, while RemoteServTester tries
' to open a connection with its parent's connection string every twenty seconds.
' CheckrunningandWait starts the thread and spins until the event exists before waiting on it.
Imports DebugSettings
Imports ADebug
Imports System.Data.SqlClient
Imports System.ServiceProcess

Namespace Serv
Public MustInherit Class SQLServTesterBase


    Protected _re As Threading.ManualResetEvent

    Protected Sub New()

    End Sub

#Region "Propeties"


    Public ReadOnly Property RE As Threading.ManualResetEvent
        Get
            Return _re
        End Get
    End Property

#End Region
    Private _WaitingThreadCount As Int32

    Public Sub CheckrunningandWait()
        Dim t As New Threading.Thread(AddressOf RunThread)
        t.Start()

        ' The event is created on the worker thread, so the caller polls every 200 ms until it
        ' exists instead of waiting on Nothing.
        While _re Is Nothing
            Threading.Thread.Sleep(200)
        End While
        WaitForservice()

    End Sub
    Private Sub RunThread()

        _re = New Threading.ManualResetEvent(False)


        While True
            If Not Workerfunction() Then Exit While


        End While
        ' A ManualResetEvent stays signalled once set, so later WaitForservice calls return at
        ' once.
        _re.Set()
    End Sub

    Protected MustOverride Function Workerfunction() As Boolean


    Public Function WaitForservice() As Boolean
        DebugBase.Current?.DebugWrite("waiting for sql to start from thread " & _WaitingThreadCount)
        _WaitingThreadCount += 1
        _re.WaitOne()
        _WaitingThreadCount -= 1
        DebugBase.Current?.DebugWrite("sql service started allowing thread " & _WaitingThreadCount & " to keep going")


        Return True


    End Function
End Class
Public Class SQLServTester
    Inherits SQLServTesterBase
    Private _sc As ServiceController

    Public Property CurrentStatus As ServiceProcess.ServiceControllerStatus = ServiceControllerStatus.Running

    Public Sub New(ByVal serviceName As String)

        _sc = New ServiceController(serviceName)

    End Sub
    Protected Overrides Function Workerfunction() As Boolean
        Try

            Threading.Thread.Sleep(2000)
            _sc.Refresh()

            ' Any other status returns True, so RunThread polls again after another two-second
            ' sleep.
            If _sc.Status = ServiceControllerStatus.Running Then


                _re.Set()

                Return False
            End If

        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
            ' A failed query also releases the waiters and stops polling, so callers are not left
            ' blocked.
            _re.Set()
            Return False

        End Try

        Return True
    End Function


    ''' <summary>
    ''' Any exception from Refresh or from reading Status reports the service as missing.
    ''' </summary>
    Public Shared Function DoesServiceExist(serviceName As String) As Boolean

        Dim _sc As New ServiceController(serviceName)

        Try

            _sc.Refresh()
            Dim status As ServiceControllerStatus = _sc.Status

        Catch ex As Exception


            Return False

        End Try

        Return True


    End Function


End Class

Public Class RemoteServTester
    Inherits SQLServTesterBase
    Private _Servicebase As ServiceBase

    Public Sub New(ByVal parent As ServiceBase)
        _Servicebase = parent

    End Sub
    Private Sub LocalCheckservice(ByVal binternal As Boolean)

    End Sub
    Protected Overrides Function Workerfunction() As Boolean
        Threading.Thread.Sleep(20000)

        Dim concom As String = _Servicebase.GetConString

        Using sqlcon = New SqlConnection(concom)

            ' A successful open stops polling; a failed open gives False, so polling continues.
            If OpenConnection(sqlcon) Then
                Return False

            Else
                Return True


            End If
        End Using
        Return True


    End Function
    ''' <summary>
    ''' Returns True only when Open succeeds; after a caught exception, control leaves the function
    ''' with the default False.
    ''' </summary>
    Private Function OpenConnection(sqlcon As SqlConnection) As Boolean
        Try
            sqlcon.Open()
            Return True
        Catch ex As SqlException
            If ex.Message.Contains("error: 40 - Could not open a connection to SQL Server") Then
            ElseIf ex.Message.Contains("error: 0 - No process is on the other end of the pipe") Then

            End If
        Catch ex As Exception
            DebugBase.Current?.WriteEX("OpenConnection", ex)


        End Try

    End Function

End Class

End Namespace
