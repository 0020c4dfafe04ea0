' Dialog that lists the .mpf map files in the site's map-file directory. The user picks a file and
' either opens it or deletes it from disk. The selected name is kept in _fileName, and SetEnables
' uses it to enable or disable the Open and Delete buttons. Open closes the dialog with OK, after
' which the caller reads FileName and Directory. Exit closes it with Cancel.
Imports DevExpress.XtraBars
Imports CR.FileUtility
Imports NMLogic
Imports System.IO
Public Class frmOpenMapFile
    ''' <summary>
    ''' This is set only when site info exists, otherwise it stays Nothing, and the Directory
    ''' property returns it unchanged.
    ''' </summary>
    Dim direct As String
    Private Sub frmOpenMapFile_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadMapFiles()
        SetEnables()

    End Sub
    Private Sub LoadMapFiles()
        Dim si = DAL.OBJ.SiteInfo.DB.GetSiteInfo
        If Not si Is Nothing Then
            direct = si.MapFileDirectory
            ' Delete later appends .mpf to the selected item to rebuild the file path.
            Dim lst = CR.FileUtility.GetallShortFileNames(direct, ".mpf", True)
            For Each fle In lst
                ListBox1.Items.Add(fle)

            Next
        End If
    End Sub
    Private _fileName As String
    ReadOnly Property FileName As String
        Get
            Return _fileName
        End Get
    End Property
    ReadOnly Property Directory As String
        Get
            Return direct
        End Get
    End Property

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        lbFileName.Text = ListBox1.SelectedItem
        ' SelectedItem is Nothing when the selection is cleared, and SetEnables treats that the
        ' same as no file.
        _fileName = ListBox1.SelectedItem
        SetEnables()

    End Sub
    Private Sub SetEnables()
        ' In VB a Nothing string compares equal to "", so both buttons stay disabled until a file
        ' is selected.
        barDelete.Enabled = _fileName <> ""
        broOpen.Enabled = _fileName <> ""
    End Sub

    Private Sub sbSave_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub broOpen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles broOpen.ItemClick
        If _fileName <> "" Then
            ' OK tells the code that called ShowDialog that a file was chosen, so it can read
            ' FileName and Directory.
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Please choose a file name")
        End If
    End Sub

    Private Sub barDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        If _fileName <> "" Then
            ' For example, directory Maps and selection road give Maps\road.mpf.
            Dim fln = Path.Combine(Directory, _fileName & ".mpf")
            If File.Exists(fln) Then
                File.Delete(fln)
                ' The entry is removed from the list only when the file existed on disk. If the
                ' file was already gone, the list still shows it.
                ListBox1.Items.Remove(_fileName)

            End If

            SetEnables()
        End If

    End Sub

    Private Sub barexit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        ' Cancel tells the caller that no file was chosen.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
