' Keeps the last SQL error, limits how often a repeating error is logged, and coordinates threads
' while SQL Server cannot be reached. HandleException records each exception message. A
' SqlException whose text marks a lost server is passed to the nested ServiceChecker. The checker
' polls either the Windows service status or a test connection through IConnectionTester, until
' the server answers or StopThread is set. A ManualResetEvent held by the checker lets one thread
' poll while the others block, and ConnectionOpenOK and SqlExecutedOK clear the recorded error
' after a success.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.ServiceProcess

Namespace Serv.Errors
    Public Class GarlaNoErrorHandler
        Implements Common.IErrorHandler
        Dim _IsServiceStopped As Boolean = False
        Public Const HANDLE_ERRS_IN_DEBUG As Boolean = False
        Property HANDLE_ERRORS_IN_RELEASE As Boolean = True
        Dim _ServiceChecker As ServiceChecker

        ''' <summary>
        ''' Maps to the checker's RunServiceCheck; when it is False, WaitForservice returns True at
        ''' once without polling.
        ''' </summary>
        Public Property StopAllOnSQLFail As Boolean
            Get
                Return _ServiceChecker.RunServiceCheck
            End Get
            Set(value As Boolean)
                _ServiceChecker.RunServiceCheck = value
            End Set
        End Property

        ''' <summary>
        ''' False from the start of a poll until the server answers, and it stays False after a poll
        ''' that ended on a stop request.
        ''' </summary>
        Public ReadOnly Property AllowOpenConnection As Boolean
            Get
                Return Not _ServiceChecker.IsServiceStopped
            End Get
        End Property

        ''' <summary>
        ''' A stopped service outranks a recorded error: a stopped service with an error pending
        ''' still reports SQL_Service_Not_Running.
        ''' </summary>
        Public ReadOnly Property ConStatus As ConnectionStatus
            Get
                If IsServiceStopped Then
                    Return ConnectionStatus.SQL_Service_Not_Running

                Else
                    If HasError Then
                        Return ConnectionStatus.Connected_WithErrors
                    Else
                        Return ConnectionStatus.Connection_Ok

                    End If
                End If

            End Get
        End Property

        ''' <summary>
        ''' Remembers the most recent exception message and how many times in a row it has repeated,
        ''' so HandleException can stop logging a message that keeps recurring.
        ''' </summary>
        Private Class LastErrsring
            Dim _lastErr As String = ""
            Dim _count As Integer

            ''' <summary>
            ''' The count starts at 1, and the Add that HandleException makes next with the same
            ''' message raises it to 2. A brand-new holder therefore logs seven occurrences before
            ''' going quiet, against nine for a message that replaces an earlier one.
            ''' </summary>
            Public Sub New(ByVal lastErr As String)
                _lastErr = lastErr
                _count += 1

            End Sub


            ''' <summary>
            ''' A different message resets the count to 0 and a repeat adds one. Logging is allowed
            ''' while the count is 8 or less, so for a replacing message occurrences one to nine log
            ''' and the tenth does not, until another message or clear resets the count.
            ''' </summary>
            Sub Add(ByVal err As String, ByRef shouldlog As Boolean)
                If err = _lastErr Then
                    _count += 1
                Else
                    _lastErr = err
                    _count = 0
                End If

                If _count > 8 Then
                    shouldlog = False
                Else
                    shouldlog = True

                End If
            End Sub

            ReadOnly Property LastErr As String
                Get
                    Return _lastErr

                End Get

            End Property
            ''' <summary>
            ''' An empty message stands for no error, which is the state clear leaves behind.
            ''' </summary>
            Public ReadOnly Property HaseErrors As Boolean
                Get
                    Return _lastErr <> ""

                End Get

            End Property

            Sub clear()
                _count = 0
                _lastErr = ""

            End Sub

        End Class

        ''' <summary>
        ''' Waits out a SQL Server outage by polling the named Windows service through a
        ''' ServiceController, or a test connection through the parent's tester when no controller
        ''' can be used. A ManualResetEvent makes sure only one thread polls while the rest block
        ''' until it signals.
        ''' </summary>
        Public Class ServiceChecker
            Dim _IDBConSQLSVName As GPI.Connections.IDBConSQLSVName
            ''' <summary>
            ''' Set when no poll is running, reset by the thread that starts polling, and set again
            ''' when the server answers or a stop is requested. Nothing until the first
            ''' WaitForservice.
            ''' </summary>
            Dim _rewaitConnect As ManualResetEvent
            Dim _sc As ServiceController
            ''' <summary>
            ''' Stop request, read by the polling loop between sleeps and set through StopThread.
            ''' </summary>
            Dim _runstop As Boolean
            Dim _waitLock As New Object

            Public Property RunServiceCheck As Boolean

            Public Property IsServiceStopped As Boolean

            Dim _parent As GarlaNoErrorHandler
            Public Sub New(ByVal parent As GarlaNoErrorHandler)
                IsServiceStopped = False
                _parent = parent
            End Sub
            ''' <summary>
            ''' Returns True at once when no poll is in progress or none has ever run. Otherwise it
            ''' blocks until the poll ends and returns False, which tells HandleSqlException that
            ''' another thread already waited out the outage.
            ''' </summary>
            Function Waitonevent() As Boolean
                If _rewaitConnect IsNot Nothing Then
                    Dim ret As Boolean = _rewaitConnect.WaitOne(0)
                    If Not ret Then
                        _rewaitConnect.WaitOne()

                    End If
                    Return ret
                Else
                    Return True

                End If

            End Function
            Public Property IDBConSQLSVName As GPI.Connections.IDBConSQLSVName
                Get
                    Return _IDBConSQLSVName
                End Get

                Set(value As GPI.Connections.IDBConSQLSVName)
                    ' Probing straight away creates the controller, or leaves it empty, before any
                    ' wait decides how to poll.
                    _IDBConSQLSVName = value
                    CheckServiceExits()

                End Set

            End Property

            ''' <summary>
            ''' True only when the service name is non-empty and its status can be read. The
            ''' controller is created once and reused, and whether it exists decides if
            ''' WaitForservice polls the service or tests connections.
            ''' </summary>
            Public Function CheckServiceExits() As Boolean
                If _IDBConSQLSVName IsNot Nothing Then
                    Dim sn As String = _IDBConSQLSVName.SQLServiceName

                    If sn = "" Then
                        Return False
                    Else
                        If _sc Is Nothing Then
                            _sc = New ServiceController(sn)

                        End If
                        Try
                            _sc.Refresh()
                            Dim status As ServiceControllerStatus = _sc.Status
                            Return True

                        Catch ex As Exception
                            ' Reading Status throws when the service cannot be queried, for example when
                            ' it is not installed on this machine. Dropping the controller
                            ' switches the wait loop to test connections.
                            _sc = Nothing
                            Return False

                        End Try

                    End If
                Else
                    Return False

                End If
            End Function

            ''' <summary>
            ''' Sleeps up to 101 times 100 ms, about 10 seconds, between poll attempts, and returns
            ''' within 100 ms of a stop request.
            ''' </summary>
            Private Sub WaitForMe()
                Dim i As Integer
                For i = 0 To 100
                    Thread.Sleep(100)
                    If _runstop Then
                        Exit Sub
                    End If

                Next

            End Sub
            ''' <summary>
            ''' Blocks until the server is reachable (True) or a stop is requested (False). The
            ''' first caller becomes the poller; a caller that arrives while a poll runs just waits
            ''' on the event and reports whether the poll ended without a stop.
            ''' </summary>
            Function WaitForservice() As Boolean
                If Not RunServiceCheck Then
                    Return True
                End If
                ' Clears any earlier stop request, so StopThread must be set during the wait, not
                ' before it, to end the wait.
                _runstop = False
                IsServiceStopped = True
                Dim otherPolling As Boolean = False
                ' The decision of who polls is made under the lock, so two threads cannot both
                ' find the event set and both start polling.
                SyncLock _waitLock
                    If _rewaitConnect IsNot Nothing Then
                        If Not _rewaitConnect.WaitOne(0) Then
                            otherPolling = True
                        Else
                            _rewaitConnect.Reset()
                        End If
                    Else
                        _rewaitConnect = New ManualResetEvent(False)

                    End If
                End SyncLock
                If otherPolling Then
                    _rewaitConnect.WaitOne()
                    Return Not _runstop
                End If
                ADebug.DebugBase.Current?.DebugWrite("Service Checker start checking service")
                Do

                    ' Polls the service status when a controller exists and otherwise tests a
                    ' connection. Either success sets the event, releasing blocked threads, before
                    ' IsServiceStopped is cleared.
                    If _sc IsNot Nothing Then
                        Try
                            _sc.Refresh()
                            If _sc.Status = ServiceControllerStatus.Running Then
                                _rewaitConnect.Set()
                                Thread.Sleep(100)
                                IsServiceStopped = False
                                ADebug.DebugBase.Current?.DebugWrite("Service Checker service is running")
                                Return True

                            End If

                        Catch ex As Exception
                            ' The status could not be read, so the loop continues and the next
                            ' pass tests a connection instead.
                            _sc = Nothing

                        End Try

                    Else
                        Dim serr As String = ""
                        ' Uses the parent's tester, which is the one passed to its constructor or
                        ' the first one given to Sb.
                        If _parent._sb.TestConnection(serr) Then
                            _rewaitConnect.Set()
                            Thread.Sleep(100)
                            IsServiceStopped = False
                            ADebug.DebugBase.Current?.DebugWrite("Service Checker service is running as connection is OK")
                            Return True
                        End If

                    End If

                    WaitForMe()
                    If _runstop Then
                        ' Setting the event wakes waiting threads, whose WaitForservice then
                        ' returns False through Not _runstop; IsServiceStopped stays True.
                        _rewaitConnect.Set()
                        Thread.Sleep(500)
                        IsServiceStopped = True
                        ADebug.DebugBase.Current?.DebugWrite("Service Checker exit on stop service")
                        Return False


                    End If
                Loop
            End Function
            Public Property StopThread As Boolean
                Get
                    Return _runstop
                End Get

                Set(value As Boolean)
                    _runstop = value
                End Set

            End Property
        End Class

        ''' <summary>
        ''' Nothing until the first HandleException, and every reader checks for that.
        ''' </summary>
        Private _lasterr As LastErrsring

        Private _sb As IConnectionTester

        ''' <summary>
        ''' Created on first use of Inst; the lock keeps two threads from each creating an instance.
        ''' </summary>
        Private Shared _inst As GarlaNoErrorHandler
        Private Shared ReadOnly _instLock As New Object

        Public Sub New(ByVal sb As IConnectionTester)
            MyBase.New
            _sb = sb
            _ServiceChecker = New ServiceChecker(Me)
        End Sub

        ''' <summary>
        ''' Used only by Inst, so the shared instance has no tester until Sb is set.
        ''' </summary>
        Private Sub New()
            MyBase.New
            _ServiceChecker = New ServiceChecker(Me)
        End Sub
        Public Shared ReadOnly Property Inst As GarlaNoErrorHandler
            Get
                SyncLock _instLock
                    If _inst Is Nothing Then
                        _inst = New GarlaNoErrorHandler()
                    End If
                    Return _inst
                End SyncLock
            End Get

        End Property
        ''' <summary>
        ''' Besides the probe done by the checker's own setter, this turns service checking on.
        ''' </summary>
        Public Property IDBConSQLSVName As GPI.Connections.IDBConSQLSVName
            Get
                Return _ServiceChecker.IDBConSQLSVName

            End Get
            Set(value As GPI.Connections.IDBConSQLSVName)
                _ServiceChecker.IDBConSQLSVName = value
                _ServiceChecker.RunServiceCheck = True

            End Set

        End Property


        ReadOnly Property LastErrorMessage As String
            Get
                If _lasterr IsNot Nothing Then
                    Return _lasterr.LastErr
                Else
                    Return ""
                End If

            End Get

        End Property

        Public Property Sb As IConnectionTester
            Get
                Return _sb
            End Get
            Set(value As IConnectionTester)
                ' Only the first tester is kept; later assignments, such as from further
                ' ServiceBase instances, are ignored.
                If _sb Is Nothing Then
                    _sb = value

                End If
            End Set
        End Property
        ''' <summary>
        ''' Records the message, passes SqlExceptions to HandleSqlException, then writes to the
        ''' debug log unless the message has repeated too often. If HandleSqlException rethrows, the
        ''' log step is skipped.
        ''' </summary>
        Sub HandleException(ByVal preamble As String, ByVal ex As Exception, Optional backcompat As Boolean = False)


            ' Created with the first message; the Add below then counts that same message again.
            If _lasterr Is Nothing Then
                _lasterr = New LastErrsring(ex.Message)
            End If


            Dim shouldlog As Boolean
            _lasterr.Add(ex.Message, shouldlog)
            Dim sqlx As SqlException = TryCast(ex, SqlException)
            If sqlx IsNot Nothing Then
                HandleSqlException(sqlx)


            End If

            If shouldlog Then
                ADebug.DebugBase.Current?.WriteEX(preamble, ex)
            End If


        End Sub
        ''' <summary>
        ''' Returns False, so HandleSqlException rethrows SqlExceptions that are not outages and
        ''' ServiceBase lets exceptions propagate.
        ''' </summary>
        Function ShouldHandleErrors() As Boolean
            Return False
        End Function
        ''' <summary>
        ''' An outage blocks this thread in WaitForservice and the exception is then dropped; other
        ''' SQL errors are rethrown. A False from Waitonevent means this thread waited out another
        ''' thread's poll, and the exception is dropped without being classified.
        ''' </summary>
        Sub HandleSqlException(ByVal sqlx As SqlException)


            If Not _ServiceChecker.Waitonevent() Then
                Exit Sub
            End If
            If IsServicefail(sqlx) Then
                _ServiceChecker.WaitForservice()
            Else
                If ShouldHandleErrors() Then
                    Return
                Else
                    Throw sqlx
                End If
            End If
        End Sub

        ''' <summary>
        ''' Blocks while another thread is polling for the server, then returns True boxed as Object
        ''' in every case; callers convert it to Boolean.
        ''' </summary>
        Public Function WaitFORSQlOnConnect() As Object

            _ServiceChecker.Waitonevent()

            Return True
        End Function
        ''' <summary>
        ''' A successful query clears the recorded error, so HasError turns False and the repeat
        ''' counter restarts.
        ''' </summary>
        Sub SqlExecutedOK()
            If _lasterr IsNot Nothing Then
                _lasterr.clear()
            End If
        End Sub
        ''' <summary>
        ''' Decides whether an error is an outage by matching substrings of its message text rather
        ''' than error numbers, so it depends on the wording the SQL client produces.
        ''' </summary>
        Protected Function IsServicefail(ByVal sqlx As System.Data.SqlClient.SqlException) As Boolean
            If sqlx.Message.Contains("error: 40 - Could not open a connection to SQL Server") Then
                Return True
            End If

            If sqlx.Message.Contains("error: 0 - No process is on the other end of the pipe") Then
                Return True
            End If

            If sqlx.Message.Contains("A network-related or instance-specific error occurred while establishing a connection to SQL Server. The server was not found or was not accessible") Then
                Return True
            End If
            Return False
        End Function


        ''' <summary>
        ''' Probes the service first, so WaitForservice knows whether to poll the status or test
        ''' connections, then blocks until the server answers or a stop is requested.
        ''' </summary>
        Function WaitFORSQlOnConnectonfailOrStartUp() As Boolean
            _ServiceChecker.CheckServiceExits()
            Return _ServiceChecker.WaitForservice()
        End Function


        ''' <summary>
        ''' Mirrors the checker's flag; setting it changes what ConStatus and AllowOpenConnection
        ''' report.
        ''' </summary>
        Public Property IsServiceStopped As Boolean Implements Common.IErrorHandler.IsServiceStopped
            Get
                Return _ServiceChecker.IsServiceStopped
            End Get
            Set(value As Boolean)

                _ServiceChecker.IsServiceStopped = value

            End Set
        End Property
        Public ReadOnly Property HasError As Boolean

            Get
                If _lasterr IsNot Nothing Then
                    Return _lasterr.HaseErrors
                Else
                    Return False
                End If
            End Get
        End Property
        ''' <summary>
        ''' Ends a running WaitForservice within about 100 ms. A value set before the wait starts is
        ''' cleared when WaitForservice begins.
        ''' </summary>
        Public Property StopThread As Boolean
            Get
                Return _ServiceChecker.StopThread
            End Get
            Set(value As Boolean)
                _ServiceChecker.StopThread = value
            End Set
        End Property

        ''' <summary>
        ''' Same reset as SqlExecutedOK, done after a connection opens.
        ''' </summary>
        Public Sub ConnectionOpenOK()
            If _lasterr IsNot Nothing Then
                _lasterr.clear()
            End If

        End Sub

        ''' <summary>
        ''' Returns True when a connection opens and closes, otherwise False with the error text in
        ''' serr.
        ''' </summary>
        Public Interface IConnectionTester
            Function TestConnection(ByRef serr As String) As Boolean
        End Interface
    End Class
End Namespace
