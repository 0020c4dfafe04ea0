' Once a day, purges database activity log entries older than a month and deletes log files whose
' names carry a date more than 30 days old. DeleteOldStuff can be called often, because it decides
' for itself whether to run.
Imports GPI
Imports System.IO

Namespace SubClasses.Misc

    Public Class LogClearer
        Dim _lastDate As Date = Dates.Standard.EMPTYDATE
        Public Sub DeleteOldStuff()
            ' Runs at most once per calendar day and not before 01:00. A call at 00:30 does
            ' nothing, one at 01:05 runs, and later calls that day are skipped because _lastDate
            ' now holds today.
            If _lastDate.Date < Now.Date And Now.Hour >= 1 Then
                DAL.OBJ.ActivityLog.DB.DeleteOldFrom(DateAdd(DateInterval.Month, -1, Now))
                _lastDate = Now
                DeleteLogfiles()
            End If
        End Sub
        ''' <summary>
        ''' Covers the log folder and its direct subfolders only; deeper folders are not visited.
        ''' </summary>
        Private Sub DeleteLogfiles()
            Dim sdir As String = New NMApp.Registry().LogFilePath
            If Directory.Exists(sdir) = True Then
                DeleteLogfiles(sdir)
                Dim sdirs As String() = Directory.GetDirectories(sdir)
                For Each s As String In sdirs
                    DeleteLogfiles(s)
                Next
            End If
        End Sub

        Private Sub DeleteLogfiles(sdir As String)
            If Directory.Exists(sdir) = True Then
                Dim sfiles As String() = Directory.GetFiles(sdir)
                For Each sf As String In sfiles
                    DeleteLogFileIfOld(sf)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Parses the text between the first underscore and the following dot as yyyy_MM_dd. A name
        ''' like app_yyyy_MM_dd.log is checked, but in my_app_yyyy_MM_dd.log the text starts at the
        ''' first underscore, fails to parse, and the file is kept. A file is deleted once its date
        ''' plus 30 days is before now, and deletion errors are ignored.
        ''' </summary>
        Private Sub DeleteLogFileIfOld(sfile As String)
            Dim sinfile As String = New FileInfo(sfile).Name
            Dim i As Integer = sinfile.IndexOf("_")
            If i > -1 Then
                Dim ss As String = sinfile.Substring(i, sinfile.Length - i)
                i = ss.IndexOf(".")
                If i > -1 Then
                    ss = ss.Substring(1, i - 1)
                    Dim d As Date
                    If Date.TryParseExact(ss, "yyyy_MM_dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) = True Then
                        If DateAdd(DateInterval.Day, 30, d) < Now Then
                            Try
                                System.IO.File.Delete(sfile)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If

            End If
        End Sub
        ''' <summary>
        ''' GetFiles throws if sdir does not exist, because there is no existence check here as
        ''' there is in DeleteLogfiles.
        ''' </summary>
        Private Sub DeleteTraceFiles(sdir As String)
            Dim sfiles As String() = System.IO.Directory.GetFiles(sdir)
            For Each sf As String In sfiles
                DeleteTraceFileIfOld(sf)
            Next
        End Sub
        ''' <summary>
        ''' Reads the date as the 10 characters from index 9 of the name. Names shorter than 19
        ''' characters make Substring throw, and an unparsable date keeps the file.
        ''' </summary>
        Private Sub DeleteTraceFileIfOld(sfile As String)
            Dim d As System.IO.FileInfo = New System.IO.FileInfo(sfile)
            Dim d2 As Date
            Dim sdate As String = d.Name.Substring(9, 10)
            Dim parsed As Boolean = Date.TryParseExact(sdate, "yyyy_MM_dd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, d2)
            If parsed = True Then
                If DateAdd(DateInterval.Day, 30, d2) < Now Then
                    Try
                        System.IO.File.Delete(sfile)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End Sub

    End Class
End Namespace
