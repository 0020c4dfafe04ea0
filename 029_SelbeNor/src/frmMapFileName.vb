Imports DevExpress.XtraBars
Imports System.IO
Public Class frmMapFileName
    Private _filename As String
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Until Save runs, FileName returns this bare name, not a full path.
    ''' </summary>
    Public Sub New(ByVal fileName As String)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _filename = fileName
        Me.txtFileName.Text = fileName
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public ReadOnly Property FileName As String
        Get
            Return _filename
        End Get
    End Property
    Private Sub BarSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        If Me.txtFileName.TextLength > 0 Then
            _filename = txtFileName.Text

            ' The extension is always appended, so typing "plan1" gives
            ' MapFileDirectory\plan1.mpf.
            Dim fname As String = System.IO.Path.Combine(DAL.OBJ.SiteInfo.DB.GetSiteInfo.MapFileDirectory, txtFileName.Text + ".mpf")
            ' FileName holds this full path from here on, even if the replace prompt below is
            ' cancelled and the dialog stays open.
            _filename = fname
            'Is in there such a file 
            If File.Exists(fname) Then
                'store message to check with user if he does want to overwritethe file?
                Dim ans = MsgBox("Map file already exists. do you whish to replace it ?", MsgBoxStyle.OkCancel)
                ' On Cancel the dialog stays open with the typed name so the user can pick
                ' another.
                If ans = MsgBoxResult.Ok Then

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If


        Else
            MsgBox("Please enter as file name")
        End If
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmMapFileName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadMapFiles()
    End Sub
    Private Sub LoadMapFiles()
        'map file path is keerd in DB
        Dim files As List(Of String) = CR.FileUtility.GetallShortFileNames(DAL.OBJ.SiteInfo.DB.GetSiteInfo.MapFileDirectory, ".mpf", True)
        Dim f As String
        For Each f In files
            Me.ListBox1.Items.Add(f)
        Next
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Picking a listed map copies its name into the text box for Save to use.
        If Me.ListBox1.Items.Count > 0 Then
            Dim item As String = CStr(ListBox1.SelectedItem)
            Me.txtFileName.Text = item

        End If
    End Sub

End Class
