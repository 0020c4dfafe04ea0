' Runs a Windows service's startup sequence on a background thread and lets a stop request cut it
' short. WinServiceInit calls the supplied IWinServFunctions in a fixed order: an overridable
' pre-start hook, optional init, connect, then startup complete. WinServiceWithSqlInit uses that
' hook to block until SQL Server is reachable through the service's error handler. StopMe both
' flags the startup thread and tells the shared handler to stop polling.
Imports System.Threading
Imports SQLLib.Serv.Errors
Namespace Serv.Init

    Public Class startupinfo
        Public Logger As DebugSettings.IDebugBase
        Public Serv As ISerWithdbconnect
        Public Sub New(logger As DebugSettings.IDebugBase, Serv As ISerWithdbconnect)
            MyBase.New
            Me.Logger = logger
            Me.Serv = Serv
        End Sub

        ''' <summary>
        ''' Nothing when the connection details do not expose a SQL service name.
        ''' </summary>
        ReadOnly Property DBConSQLSVName As GPI.Connections.IDBConSQLSVName
            Get
                Return TryCast(Serv.dbdetails, GPI.Connections.IDBConSQLSVName)


            End Get
        End Property


    End Class

    Public Class WinServiceInit


        Protected _startupinfo As startupinfo

        Protected _WinServFunctions As IWinServFunctions

        ''' <summary>
        ''' Registers itself with the functions object and makes the logger the process-wide debug
        ''' writer, so later DebugWrite calls go to it.
        ''' </summary>
        Sub New(Serv As ISerWithdbconnect, Logger As DebugSettings.IDebugWriter, istart As IWinServFunctions, Optional frm As DebugSettings.IDelegateForm = Nothing)
            MyBase.new
            _startupinfo = New startupinfo(Logger, Serv)

            _WinServFunctions = istart
            _WinServFunctions.WinServiceInit = Me
            ADebug.DebugBase.Current = Logger
            If frm IsNot Nothing Then
                Logger.DelegateForm = frm
            End If
        End Sub
        Private _th As Thread

        ''' <summary>
        ''' Written by StopMe and read on the startup thread, hence the Volatile access.
        ''' </summary>
        Private _stopRequested As Boolean

        Property WidowsService As ServiceProcess.ServiceBase

        Public ReadOnly Property WinServiceFunctions() As IWinServFunctions


            Get

                Return _WinServFunctions

            End Get

        End Property
        Public ReadOnly Property isConnectedorRunning() As Boolean


            Get

                Return _WinServFunctions.isConnectedorRunning

            End Get

        End Property

        Sub Init()

            _WinServFunctions.InitFunctions()

        End Sub

        ''' <summary>
        ''' The boxed True makes RunStartupFunctions run InitFunctions before connecting;
        ''' StartServicenoInit passes False to skip that step.
        ''' </summary>
        Sub StartServiceWithInit()

            Volatile.Write(_stopRequested, False)
            _th = New Thread(AddressOf RunStartupFunctions)
            _th.Start(True)

        End Sub
        Sub StartServicenoInit()

            Volatile.Write(_stopRequested, False)
            _th = New Thread(AddressOf RunStartupFunctions)
            _th.Start(False)

        End Sub

        Protected Overridable Sub OnStartupRun()

        End Sub
        ''' <summary>
        ''' The hook may block for a long time, so a stop request is checked after it and before any
        ''' functions run. The Finally clears IsStarting on every exit, including an early return or
        ''' an exception.
        ''' </summary>
        Sub RunStartupFunctions(balsoinit As Object)

            Try

                OnStartupRun()

                If Volatile.Read(_stopRequested) Then
                    Return
                End If


                If _WinServFunctions IsNot Nothing Then

                    If CBool(balsoinit) Then

                        _WinServFunctions.InitFunctions()

                        ADebug.DebugBase.Current?.DebugWrite("Init functions complete")

                    End If

                    _WinServFunctions.ConnectFunctions()

                    ADebug.DebugBase.Current?.DebugWrite("Connect functions complete")

                    _WinServFunctions.StartupComplete()
                    _WinServFunctions.IsStarting = False

                    ADebug.DebugBase.Current?.DebugWrite("Startup functions complete")
                Else

                    ADebug.DebugBase.Current?.DebugWrite("No Startup functions set")

                End If

            Catch th As ThreadAbortException

            Finally

                If _WinServFunctions IsNot Nothing Then
                    _WinServFunctions.IsStarting = False
                End If

            End Try

        End Sub


        ''' <summary>
        ''' Sets the flag first, so a startup thread leaving the hook returns at once, then stops
        ''' the functions and ends any poll on the shared handler.
        ''' </summary>
        Sub StopMe()

            Volatile.Write(_stopRequested, True)
            _WinServFunctions.StopMe()
            GarlaNoErrorHandler.Inst.StopThread = True


        End Sub


    End Class

    Public Class WinServiceWithSqlInit
        Inherits WinServiceInit

        Sub New(Serv As ISerWithdbconnect, Logger As DebugSettings.IDebugWriter, istart As IWinServFunctions, Optional frm As DebugSettings.IDelegateForm = Nothing)
            MyBase.new(Serv, Logger, istart, frm)

            ' Turns on service checking and passes the name source, whose setter probes the
            ' service. A Nothing source leaves no controller, so waits fall back to test
            ' connections.
            Serv.eh.StopAllOnSQLFail = True
            Serv.eh.IDBConSQLSVName = _startupinfo.DBConSQLSVName

        End Sub


        Private _th As Thread

        ''' <summary>
        ''' Falls back to a default instance name when the details carry none, so the name is empty
        ''' only when the details themselves return an empty one.
        ''' </summary>
        Protected Overridable ReadOnly Property SQLServiceName As String
            Get

                Dim IDBConSQLSVName As GPI.Connections.IDBConSQLSVName = TryCast(_startupinfo.Serv.dbdetails, GPI.Connections.IDBConSQLSVName)
                If IDBConSQLSVName IsNot Nothing Then
                    Return IDBConSQLSVName.SQLServiceName

                End If
                Return "MSSQL$SQLEXPRESS"
            End Get
        End Property

        Protected Overrides Sub OnStartupRun()

            ' An empty name skips the wait and the pause.
            If SQLServiceName() <> "" Then

                ' Blocks startup until the SQL service or a connection is available. The result is
                ' not checked here; RunStartupFunctions ends startup after a stop request.
                _startupinfo.Serv.eh.WaitFORSQlOnConnectonfailOrStartUp()
                Thread.Sleep(300)
            End If

        End Sub


    End Class

End Namespace
