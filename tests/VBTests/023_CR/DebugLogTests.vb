Imports System.IO
Imports System.Threading
Imports ADebug
Imports CR.ThreadClasses
Imports Xunit

''' <summary>
''' The log library: a debugger writes each line to today's file and to the form registered as
''' its DelegateForm; worker threads log through it with their name in front.
''' </summary>
Public Class DebugLogTests
    Implements IDisposable

    ''' <summary>
    ''' Set up the way the NMApp debuggers are: Init names the file and folder.
    ''' </summary>
    Private Class TestDebugger
        Inherits DebugBase
        ''' <summary>
        ''' Set by the test before Init, so each test class instance logs into its own temporary
        ''' folder.
        ''' </summary>
        Public Folder As String
        Public Overrides Sub Init()
            ' With these values, today's file is the folder plus TestDebug_yyyy-MM-dd.txt, as the
            ' first test asserts.
            BaseFile = "TestDebug"
            BasePath = Folder
        End Sub
    End Class

    Private Class LogForm
        Inherits DelegateForm
        ''' <summary>
        ''' ShowMessage receives each line the debugger hands to its DelegateForm. Keeping the lines
        ''' in a ListBox lets the test count what reached the form.
        ''' </summary>
        Public ReadOnly Lines As New ListBox
        Protected Overrides Sub ShowMessage(msg As String)
            Lines.Items.Add(msg)
        End Sub
    End Class

    Private Class Worker
        Inherits SafeNewThread
        Public Runs As Integer
        Protected Overrides ReadOnly Property Name As String
            Get
                Return "Worker1"
            End Get
        End Property
        Protected Overrides ReadOnly Property ReadTimeMS As Integer
            Get
                Return 500
            End Get
        End Property
        ''' <summary>
        ''' With FailOnce set, the first WorkerFunction call clears the flag and throws. The loop
        ''' fails once, and a later start runs normally.
        ''' </summary>
        Public FailOnce As Boolean
        Protected Overrides Sub WorkerFunction()
            If FailOnce Then
                FailOnce = False
                Throw New InvalidOperationException("lost connection")
            End If
            ' Interlocked is used because the test thread reads Runs while the worker thread
            ' increments it.
            Interlocked.Increment(Runs)
        End Sub
        Public ReadOnly Stopped As New ManualResetEventSlim
        ''' <summary>
        ''' Stopped is set only after the base OnStop has returned, so a wait on it ends once the
        ''' base stop handling is done.
        ''' </summary>
        Protected Overrides Sub OnStop()
            MyBase.OnStop()
            Stopped.Set()
        End Sub
    End Class

    ''' <summary>
    ''' A GUID in the folder name keeps repeated or parallel runs apart. Dispose deletes the folder
    ''' with everything in it.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "debuglogtest_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _dbg As TestDebugger

    Public Sub New()
        _dbg = New TestDebugger With {.Folder = _folder}
        _dbg.Init()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
    End Sub

    <Fact>
    Public Sub DebugWrite_AppendsToTodaysFile()
        ' DebugWrite puts a prefix before the text, so the line ends in " first". WriteEX writes
        ' the caller text, then the exception's type and message.
        _dbg.DebugWrite("first")
        _dbg.WriteEX("Load", New InvalidOperationException("bad state"))

        Dim fi = _dbg.TodaysFile
        ' The expected name is built from BasePath, BaseFile and the current date in yyyy-MM-dd
        ' form.
        Assert.Equal(Path.Combine(_folder, "TestDebug_" & Format(Now, "yyyy-MM-dd") & ".txt"), fi.FullName)
        Dim lines = File.ReadAllLines(fi.FullName)
        Assert.EndsWith(" first", lines(0))
        Assert.Contains("Load System.InvalidOperationException: bad state", lines(1))
    End Sub

    <Fact>
    Public Sub SafeNewThread_LogsThroughItsWriterWithItsName()
        ' Writer sends the thread's own log lines, each starting with its Name, to this debugger's
        ' file.
        Dim w As New Worker With {.Writer = _dbg, .UseSyncronousClose = True}
        w.start()
        ' Waits up to 10 s for at least one WorkerFunction run before stopping, so the log has the
        ' start and the finish lines.
        Dim until = Now.AddSeconds(10)
        While w.Runs = 0 AndAlso Now < until
            Thread.Sleep(20)
        End While
        w.StopMe()
        ' StopMe returns once the loop has signalled its end; the thread logs its finish just after.
        w.Stopped.Wait(5000)

        Dim text = File.ReadAllText(_dbg.TodaysFile.FullName)
        Assert.Contains("Worker1 thread started", text)
        Assert.Contains("Worker1 worker func thread finished", text)
        Assert.False(w.IsRunning)
    End Sub

    <Fact>
    Public Sub SafeNewThread_StartsAgainAfterItsLoopFailed()
        ' The first start throws inside WorkerFunction. The thread stops by itself, so Stopped is
        ' set and IsRunning is false without any StopMe call.
        Dim w As New Worker With {.Writer = _dbg, .UseSyncronousClose = True, .FailOnce = True}
        w.start()
        Assert.True(w.Stopped.Wait(5000))
        Assert.False(w.IsRunning)

        ' Stopped is reset so a second stop could be awaited, then the same object is started
        ' again. This shows that a loop that failed can be restarted.
        w.Stopped.Reset()
        w.start()
        Dim until = Now.AddSeconds(10)
        While w.Runs = 0 AndAlso Now < until
            Thread.Sleep(20)
        End While
        w.StopMe()
        Assert.True(w.Runs > 0)
    End Sub

    <Fact>
    Public Sub DelegateForm_ShowsLinesLoggedFromAnotherThread()
        Using frm As New LogForm
            frm.Show()
            _dbg.DelegateForm = frm
            ' The line is written from another thread. The form shows it only while messages are
            ' pumped, so DoEvents runs for up to 5 s until it arrives.
            Dim t As New Thread(Sub() _dbg.DebugWrite("from worker"))
            t.Start()
            t.Join()
            Dim until = Now.AddSeconds(5)
            While frm.Lines.Items.Count = 0 AndAlso Now < until
                Application.DoEvents()
            End While
            ' The form shows only the message text, without the prefix that the file lines carry.
            Assert.Equal({"from worker"}, frm.Lines.Items.Cast(Of String).ToArray)

            ' With AllowLog off, the form adds nothing new, but the line is still written to the
            ' file.
            frm.AllowLog = False
            _dbg.DebugWrite("hidden")
            Application.DoEvents()
            Assert.Equal(1, frm.Lines.Items.Count)
            Assert.Contains("hidden", File.ReadAllText(_dbg.TodaysFile.FullName))
        End Using
    End Sub
End Class
