Imports System.IO
Imports DebugSettings
Namespace Global.ADebug

    ''' <summary>
    ''' A day-by-day log file: each line goes to BasePath\BaseFile_yyyy-MM-dd.txt for the day it is
    ''' written, and to the DelegateForm when one is set. Subclasses set BasePath and BaseFile in
    ''' Init. Current is the process-wide debugger that code without its own logger writes to.
    ''' </summary>
    Public MustInherit Class DebugBase
        Implements IDebugWriter

        Public Shared Property Current As IDebugWriter

        Private ReadOnly _lock As New Object

        Public Property BasePath As String = "" Implements IDebugWriter.BasePath
        Public Property BaseFile As String = "" Implements IDebugWriter.BaseFile
        Public Property DelegateForm As IDelegateForm Implements IDebugWriter.DelegateForm

        Public Overridable Sub Init()
        End Sub

        ''' <summary>
        ''' The file the lines of today go to.
        ''' </summary>
        Public ReadOnly Property TodaysFile As FileInfo
            Get
                Return New FileInfo(Path.Combine(BasePath, BaseFile & "_" & Format(Now, "yyyy-MM-dd") & ".txt"))
            End Get
        End Property

        ''' <summary>
        ''' Appends one time-stamped line. A log that cannot be written must not stop the caller,
        ''' so file errors are swallowed.
        ''' </summary>
        Public Overridable Sub DebugWrite(msg As String) Implements IDebugBase.DebugWrite
            SyncLock _lock
                Try
                    Dim fi = TodaysFile
                    fi.Directory.Create()
                    File.AppendAllText(fi.FullName, Format(Now, "HH:mm:ss.fff") & " " & msg & Environment.NewLine)
                Catch ex As Exception
                End Try
            End SyncLock
            DelegateForm?.LogMyMessage(msg)
        End Sub

        Public Overridable Sub WriteEX(preamble As String, ex As Exception) Implements IDebugBase.WriteEX
            DebugWrite(preamble & " " & ex.ToString)
        End Sub

        Public Sub WriteEX(ex As Exception) Implements IDebugBase.WriteEX
            WriteEX("", ex)
        End Sub
    End Class

End Namespace
