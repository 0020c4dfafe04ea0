' Lists the lines of a log file, whose path is given to the constructor, in a list box, and lets
' the user delete that file after confirming.
Imports System.IO

Public Class frmServiceLog

    Private _spath As String
    ''' <summary>
    ''' show the service log with the given path
    ''' </summary>
    ''' <param name="spath"></param>
    ''' <remarks></remarks>
    Public Sub New(spath As String)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _spath = spath
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()

    End Sub

    Private Sub frmServiceLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A missing or unreadable file throws here, out of Load; the control box is then removed,
        ' so the form closes only through the Exit bar item.
        Dim stream As StreamReader = New StreamReader(_spath)

        While stream.EndOfStream = False
            Dim sread As String = stream.ReadLine()
            lblog.Items.Add(sread)
        End While

        stream.Close()

        Me.ControlBox = False
    End Sub

    Private Sub barDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        ' Nothing happens if the file is already gone; the list is cleared only after a successful
        ' delete, and a failed delete keeps the lines and shows the error.
        If File.Exists(_spath) Then
            Dim res = MsgBox("are you sure you wish to delete this file ?", MsgBoxStyle.OkCancel)
            If res = MsgBoxResult.Ok Then
                Try
                    File.Delete(_spath)
                    lblog.Items.Clear()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

    End Sub
End Class
