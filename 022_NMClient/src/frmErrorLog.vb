' Shows a log file's lines in a list box and lets the user delete that file. The "today client"
' item asks ClientDebugger for today's file, stores its full path, loads it line by line, then
' enables delete from that path. Delete asks for confirmation and then removes the stored file.
Imports DevExpress.XtraBars
Imports System.IO
Imports NMApp

Public Class frmErrorLog
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by the load, enable and delete steps; an empty path keeps delete disabled.
    ''' </summary>
    Dim _currentlogFile As String = ""
    Private Sub BarTodayClient_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarTodayClient.ItemClick
        Dim infile As FileInfo
        infile = Debugging.ClientDebugger.This.TodaysFile
        ' This is kept even when the file is missing, so delete can be enabled; the delete
        ' handler's existence check covers that case.
        _currentlogFile = infile.FullName
        LoadFile(_currentlogFile, Me.ListBox1)

        enabledelete()
    End Sub
    ''' <summary>
    ''' Returns the path on success, or "" with a placeholder item when the file is absent.
    ''' </summary>
    Function LoadFile(ByVal sfile As String, ByVal LIstBox1 As ListBox) As String
        LIstBox1.Items.Clear()
        If File.Exists(sfile) Then
            Dim MyStream As New StreamReader(sfile)

            Do While Not MyStream.EndOfStream
                Dim s As String
                s = MyStream.ReadLine
                LIstBox1.Items.Add(s)
            Loop
            MyStream.Close()
            Return sfile
        Else
            LIstBox1.Items.Add("File does not exist")
            Return ""
        End If
    End Function

    Private Sub barTodayInstall_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTodayInstall.ItemClick

    End Sub

    Private Sub barFindLog_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barFindLog.ItemClick

    End Sub
    Private Sub enabledelete()
        barDelete.Enabled = _currentlogFile <> ""
    End Sub
    Private Sub barDelete_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        If MsgBox("Are you sure you wish to delete this file", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' The list keeps its lines when the file is already gone.
            If Not File.Exists(_currentlogFile) Then Exit Sub
            Try
                File.Delete(_currentlogFile)
                ListBox1.Items.Clear()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmErrorLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This hides the title-bar buttons, so barExit is the way to close the form.
        Me.ControlBox = False
    End Sub
End Class
