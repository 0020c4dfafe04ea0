Imports System.IO
Imports System.Text

Namespace AppLogging
    ''' <summary>
    ''' Writes the application log: one text file per day, AppLog_yyyyMMdd.log, one entry per line,
    ''' in the AppLog folder under Registry.LogFilePath (or under the application folder when no log
    ''' path is set). The service and the programs append to the same files.
    ''' </summary>
    Public Class AppLogger
        Public Const FilePrefix As String = "AppLog_"
        Public Const FileExtension As String = ".log"
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"

        ''' <summary>
        ''' The tags the program logs under, offered as filters in the log viewer.
        ''' </summary>
        Public Shared ReadOnly AllTags As String() = {"APK", "Assignment", "Attendant", "Call", "CancelSource", "Cancelled",
            "Closed", "Config", "ConnTrace", "Database", "Device", "Email", "Escalation", "Expired", "Finalised", "Login", "Message",
            "Mobile", "New", "Push", "Report", "Reports", "Scheduled", "Service", "Shutdown", "SMTP", "Software", "Startup", "Test",
            "User", "Walkthrough"}

        Private Shared _inst As AppLogger
        Private Shared ReadOnly _lock As New Object

        Public Shared ReadOnly Property Inst As AppLogger
            Get
                SyncLock _lock
                    If _inst Is Nothing Then _inst = New AppLogger
                    Return _inst
                End SyncLock
            End Get
        End Property

        Private _folder As String
        ''' <summary>
        ''' The folder of the daily files; taken from the registry on first use unless set.
        ''' </summary>
        Public Property Folder As String
            Get
                If String.IsNullOrEmpty(_folder) Then
                    Dim basepath As String = Registry.Inst.LogFilePath
                    If String.IsNullOrEmpty(basepath) Then basepath = Registry.Inst.ApplicationPath
                    _folder = Path.Combine(basepath, "AppLog")
                End If
                Return _folder
            End Get
            Set(value As String)
                _folder = value
            End Set
        End Property

        Public Function FileNameFor(day As Date) As String
            Return Path.Combine(Folder, FilePrefix & day.ToString("yyyyMMdd") & FileExtension)
        End Function

        ''' <summary>
        ''' Appends one entry to today's file. An entry for a background notify event is stored at
        ''' level Background, which the viewer shows only on request.
        ''' </summary>
        Public Sub Log(level As AppLogLevel, source As String, message As String, tags As String(),
                       Optional detail As String = Nothing, Optional background As Boolean = False)
            If background Then level = AppLogLevel.Background
            Dim now As Date = Date.Now
            Dim line As String = String.Join(vbTab, {now.ToString(DateFormat), AppLogEntry.GetLevelName(level), Escape(source),
                Escape(String.Join(",", If(tags, New String() {}))), Escape(message), Escape(detail)})
            SyncLock _lock
                Directory.CreateDirectory(Folder)
                Using fs As New FileStream(FileNameFor(now), FileMode.Append, FileAccess.Write, FileShare.ReadWrite),
                      sw As New StreamWriter(fs, New UTF8Encoding(False))
                    sw.WriteLine(line)
                End Using
            End SyncLock
        End Sub

        ''' <summary>
        ''' Deletes the daily files older than Registry.AppLogRetentionDays (14 when none is stored).
        ''' </summary>
        Public Sub Purge()
            Dim days As Integer = Registry.Inst.AppLogRetentionDays
            If days < 1 Then days = 14
            Dim oldest As Date = Date.Today.AddDays(-days)
            If Not Directory.Exists(Folder) Then Exit Sub
            SyncLock _lock
                For Each f In Directory.GetFiles(Folder, FilePrefix & "*" & FileExtension)
                    Dim day As Date
                    If TryGetFileDate(f, day) AndAlso day < oldest Then File.Delete(f)
                Next
            End SyncLock
        End Sub

        Friend Shared Function TryGetFileDate(filename As String, ByRef day As Date) As Boolean
            Dim s As String = Path.GetFileNameWithoutExtension(filename)
            If Not s.StartsWith(FilePrefix) Then Return False
            Return Date.TryParseExact(s.Substring(FilePrefix.Length), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture,
                                      Globalization.DateTimeStyles.None, day)
        End Function

        Friend Shared Function Escape(s As String) As String
            If s Is Nothing Then Return ""
            Return s.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function

        Friend Shared Function Unescape(s As String) As String
            Dim sb As New StringBuilder(s.Length)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                If c = "\"c AndAlso i + 1 < s.Length Then
                    i += 1
                    Select Case s(i)
                        Case "t"c : sb.Append(vbTab)
                        Case "r"c : sb.Append(vbCr)
                        Case "n"c : sb.Append(vbLf)
                        Case Else : sb.Append(s(i))
                    End Select
                Else
                    sb.Append(c)
                End If
                i += 1
            End While
            Return sb.ToString()
        End Function
    End Class
End Namespace
