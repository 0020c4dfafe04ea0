' Shows the current day's debug log in a list box and lets the user delete that file. On load, the
' list is filled only if the injected logger is a DebugBase. The path that LoadFile returns is
' kept in _spath, and the delete button acts on that path.
Imports WelneRia.ReportData
Imports DebugSettings

Public Class frmLogFile
    Dim _spath As String
    Dim _logger As IDebugWriter


    Public Sub New(ByVal logger As IDebugWriter)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _logger = logger
    End Sub
#Region "button clicks"

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmServiceLog_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' TryCast yields Nothing for any other writer, so the list stays empty and _spath stays
        ' Nothing.
        Dim debug = TryCast(_logger, ADebug.DebugBase)

        If debug IsNot Nothing Then
            _spath = LoadFile(debug.TodaysFile.FullName, lblog)
        End If

    End Sub

    ''' <summary>
    ''' Adds one list item per line and returns the path, or "" when the file is missing, so delete
    ''' then finds nothing.
    ''' </summary>
    Function LoadFile(sfile As String, LIstBox1 As ListBox) As String

        LIstBox1.Items.Clear()
        If System.IO.File.Exists(sfile) Then
            Dim g1 As New System.IO.StreamReader(sfile)

            Do While g1.EndOfStream = False
                Dim s1 = g1.ReadLine
                LIstBox1.Items.Add(s1)
            Loop
            g1.Close()

            Return sfile
        Else
            LIstBox1.Items.Add("File does not exist")
            Return ""
        End If

    End Function
#End Region

    Private Sub barDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick

        ' This check also covers a file that was already removed after it was loaded.
        If System.IO.File.Exists(_spath) Then
            If MsgBox("are you sure you wish to delete this file ?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Try
                    System.IO.File.Delete(_spath)
                    ' The list is cleared only after a successful delete, so a failed delete
                    ' leaves the lines shown.
                    lblog.Items.Clear()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub
End Class
