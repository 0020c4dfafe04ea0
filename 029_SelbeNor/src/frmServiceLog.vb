' Shows the text file whose path the constructor receives, one line per list entry, and lets the
' user delete that file after confirming; the stored path is the only state the load and delete
' handlers share.
Imports System.IO
Imports System
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars

Public Class frmServiceLog

    ''' <summary>
    ''' Path of the file to show and delete, set once by the constructor.
    ''' </summary>
    Private _spath As String


    Public Sub New(ByVal spath As String)
        InitializeComponent()
        _spath = spath
    End Sub


    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmServiceLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim filename As String = _spath

        If File.Exists(_spath) Then

            Dim Reader As New StreamReader(filename)
            ' BeginUpdate and EndUpdate hold back list redraws until every line is added.
            lblog.BeginUpdate()
            While Not Reader.EndOfStream
                Dim str As String = Reader.ReadLine()
                lblog.Items.Add(str)
            End While
            lblog.EndUpdate()
            Reader.Close()
        Else
            ' A missing file shows as a single message entry in the list.
            lblog.Items.Add("File does not exist")
        End If

    End Sub

    Private Sub barDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        If File.Exists(_spath) Then
            ' Deletion happens only on OK.
            If (MsgBox("are you sure you wish to delete this file ?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
                Try
                    File.Delete(_spath)
                Catch ex As Exception
                    MsgBox(ex.Message)

                End Try
            End If
        End If
    End Sub
End Class
