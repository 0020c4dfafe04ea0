Imports System.IO
Imports NMApp
Imports NMApp.AppLogging
Imports Xunit

''' <summary>
''' The application log: entries written by AppLogger are read back by AppLogReader for a date
''' range, and Purge removes the daily files older than the retention setting.
''' </summary>
<CollectionDefinition("AppLog", DisableParallelization:=True)>
Public Class AppLogCollection
End Class

''' <summary>
''' Parallel runs are disabled for this collection because AppLogger.Inst and Registry.Inst are
''' shared, and each test repoints the logger's folder.
''' </summary>
<Collection("AppLog")>
Public Class AppLogTests
    Implements IDisposable

    ''' <summary>
    ''' A new temp folder for each test instance, so each test's log files start empty. Dispose
    ''' deletes the folder.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "applogtest_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Points the shared logger at this instance's folder. This must happen before any Log call
        ' in the test.
        AppLogger.Inst.Folder = _folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
    End Sub

    <Fact>
    Public Sub Log_EntriesReadBackByDateWithTagsAndDetail()
        ' The final False marks the entry as foreground, and Nothing gives it no detail.
        AppLogger.Inst.Log(AppLogLevel.Info, "UserLogin", "User 'a' signed in.", {"Login", "User"}, Nothing, False)
        ' The detail contains CR LF, a tab and a literal backslash, and must read back exactly as
        ' written.
        AppLogger.Inst.Log(AppLogLevel.Error, "ServiceBase", "Crash", {"Service"}, "line1" & vbCrLf & vbTab & "line2\x")

        ' The range covers all of today, ending one second before midnight. The False argument
        ' leaves out background entries.
        Dim today = AppLogReader.GetEntries(Date.Today, Date.Today.AddDays(1).AddSeconds(-1), False)
        Assert.Equal(2, today.Count)
        Assert.Equal("UserLogin", today(0).Source)
        Assert.Equal({"Login", "User"}, today(0).Tags)
        Assert.Equal("Info", today(0).LevelString)
        Assert.Null(today(0).Detail)
        Assert.Equal(AppLogLevel.Error, today(1).Level)
        Assert.Equal("line1" & vbCrLf & vbTab & "line2\x", today(1).Detail)
        ' FileIndex grows in write order, so the error entry comes after the login entry.
        Assert.True(today(1).FileIndex > today(0).FileIndex)

        ' No files exist for the three days before today in the new folder, so nothing is read
        ' even with background entries included.
        Assert.Empty(AppLogReader.GetEntries(Date.Today.AddDays(-3), Date.Today.AddSeconds(-1), True))
    End Sub

    <Fact>
    Public Sub Log_BackgroundEntriesOnlyWhenAsked()
        ' Logged with background set to True, the entry reads back with level Background rather
        ' than Warning.
        AppLogger.Inst.Log(AppLogLevel.Warning, "Escalation", "for a background event", {"Call"}, Nothing, True)
        Dim dtTo = Date.Today.AddDays(1).AddSeconds(-1)
        Assert.Empty(AppLogReader.GetEntries(Date.Today, dtTo, False))
        Dim all = AppLogReader.GetEntries(Date.Today, dtTo, True)
        Assert.Equal(AppLogLevel.Background, Assert.Single(all).Level)
    End Sub

    <Fact>
    Public Sub Purge_DeletesFilesOlderThanRetention()
        ' The folder is created by hand because files are written into it before the logger has
        ' logged anything.
        Directory.CreateDirectory(_folder)
        ' FileNameFor gives the daily file path for a date. Six days and four days back fall on
        ' either side of the five-day retention set below.
        Dim old = AppLogger.Inst.FileNameFor(Date.Today.AddDays(-6))
        Dim kept = AppLogger.Inst.FileNameFor(Date.Today.AddDays(-4))
        File.WriteAllText(old, "")
        File.WriteAllText(kept, "")
        AppLogger.Inst.Log(AppLogLevel.Info, "t", "today", {"Startup"})
        ' The retention setting is shared, so it is restored in Finally.
        Dim saved = Registry.Inst.AppLogRetentionDays
        Try
            Registry.Inst.AppLogRetentionDays = 5
            AppLogger.Inst.Purge()
        Finally
            Registry.Inst.AppLogRetentionDays = saved
        End Try
        Assert.False(File.Exists(old))
        Assert.True(File.Exists(kept))
        ' Today's file, written by the Log call above, survives the purge.
        Assert.True(File.Exists(AppLogger.Inst.FileNameFor(Date.Today)))
    End Sub

    <Fact>
    Public Sub SafeShutdown_FailedStepIsLoggedAndNextStepRuns()
        Dim ran As Boolean
        ' This step throws. RunStep is expected to catch the exception and log it as a Warning
        ' tagged Shutdown, so the next step still runs.
        SafeShutdown.RunStep("frmServerLogin", "Stop getter", Sub() Throw New InvalidOperationException("boom"))
        SafeShutdown.RunStep("frmServerLogin", "Next", Sub() ran = True)
        Assert.True(ran)
        ' Only the failed step's warning is logged; the step that succeeds writes no entry.
        Dim en = Assert.Single(AppLogReader.GetEntries(Date.Today, Date.Today.AddDays(1), False))
        Assert.Equal(AppLogLevel.Warning, en.Level)
        Assert.Contains("Shutdown", en.Tags)
        Assert.Contains("boom", en.Message)
    End Sub
End Class
