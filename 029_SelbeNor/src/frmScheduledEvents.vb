' A list window for the scheduled events that are not calendar events, plugged into a generic list
' framework through the interface properties below. The nested LFF supplies the add, edit and
' delete behaviour. New events get an empty notification event and image, edits open a modal form
' and then refresh the grid, and deletes ask the user when history exists. On load the form fills
' an image collection from the site image folder, sorted by file name, and offers those names in
' an image combo box; picking one stores the name and file bytes on the current event and saves
' it.
Imports CodeRepository
Imports CalviLio

Public Class frmScheduledEvents
    Implements IListForm(Of DAL.OBJ.ScheduledEvent)

    Private Class LFF
        Inherits ListFormFunctions(Of DAL.OBJ.ScheduledEvent, frmScheduledEventEdit)
        Public Sub New()
            ReloadOnFailAddEdit = True
        End Sub
        ''' <summary>
        ''' Builds the parent notification event and its image child, so a new event is never saved
        ''' with a missing parent; the save-to-file command silently skips events whose parent is
        ''' Nothing.
        ''' </summary>
        Protected Overrides Sub onAddObject(OBJ As DAL.OBJ.ScheduledEvent)
            OBJ.NotifyEvent_Parent = New DAL.OBJ.NotifyEvent()
            OBJ.NotifyEvent_Parent.NEImage_Child = New DAL.OBJ.NEImage()
        End Sub
        Protected Overrides Sub ShowEditFormfromObject(ByVal obj As DAL.OBJ.ScheduledEvent)
            Dim form As New frmScheduledEventEdit(obj)
            ' ShowDialog blocks, so the grid refresh runs only after the edit form closes, whether
            ' it was saved or cancelled.
            form.ShowDialog()
            gv.RefreshData()
        End Sub
        ''' <summary>
        ''' With no history the delete is allowed at once. With history, OK returns an allowing
        ''' result with no argument, and Cancel returns one carrying the reason text.
        ''' </summary>
        Protected Overrides Function ExtraAllowDelete(ByVal obj As DAL.OBJ.ScheduledEvent) As DORMERIX.Utilities.AllowDBDelete
            Dim historyCheck As DORMERIX.Utilities.ADBResult = DAL.OBJ.ScheduledEvent.DB.HasHistory(obj)
            If Not (historyCheck.Allow) Then
                If (MsgBox("This Scheduled Event has history items do you wish to delete them", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then Return New DORMERIX.Utilities.AllowDBDelete()
                Return New DORMERIX.Utilities.AllowDBDelete("Cancelled by User")
            End If
            Return New DORMERIX.Utilities.AllowDBDelete()
        End Function
    End Class

    Private lfb As New LFF
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lfb.ListForm = Me
    End Sub
    Private Sub frmScheduledEvents_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        NMLogic.Init.ImageInit.InitClientImages(NMApp.Debugging.ServerDebugger.This)
        InitImageList()
        ' With the control box hidden, the Exit bar button is the only way to close the window
        ' from the form itself.
        Me.ControlBox = False

    End Sub

    Private ReadOnly Property ListBarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of DAL.OBJ.ScheduledEvent).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property ListBarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of DAL.OBJ.ScheduledEvent).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Public ReadOnly Property BS As BindingSource Implements IBindingSource(Of DAL.OBJ.ScheduledEvent).BS
        Get
            Return ScheduledEventBindingSource
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements IFormControl.form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As IList Implements IGetDataSource.GetDatasource
        ' Only non-calendar events are listed, so calendar events never appear in this grid or in
        ' the save-to-file list.
        Return DAL.OBJ.ScheduledEvent.DB.GetNonCalendarEvents
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IGridView(Of DAL.OBJ.ScheduledEvent).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.ScheduledEvent) Implements IListFormBase(Of DAL.OBJ.ScheduledEvent).ISERV
        Get
            Return DAL.OBJ.ScheduledEvent.DB
        End Get
    End Property

    ''' <summary>
    ''' Edit follows whether a row is selected, save-to-file stays enabled either way, and the name
    ''' caption keeps its previous text when the selection is cleared.
    ''' </summary>
    Public Sub UpdateButtons(editobject As DAL.OBJ.ScheduledEvent, benable As Boolean) Implements IGridUIEvents(Of DAL.OBJ.ScheduledEvent).UpdateButtons
        If (editobject Is Nothing) Then
            BarEdit.Enabled = False
            BarSaveToFile.Enabled = True
        Else
            barName.Caption = editobject.NotName
            BarSaveToFile.Enabled = True
            BarEdit.Enabled = True
        End If

    End Sub

    Public ReadOnly Property EditOnCellChange() As Boolean Implements IListFormOptions(Of DAL.OBJ.ScheduledEvent).EditOnCellChange
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Returns the sError of the first invalid event, or an empty string when every event is valid,
    ''' including when the list is empty.
    ''' </summary>
    Private Function CanSaveall() As String
        Dim sTemp As String = ""
        For Each scheduled As DAL.OBJ.ScheduledEvent In lfb.GetList
            If Not (scheduled.IsValid) Then
                sTemp = scheduled.sError
                Exit For
            End If
        Next
        Return sTemp
    End Function

    ''' <summary>
    ''' Validates the whole list before saving anything, so one invalid event stops all saves; an
    ''' empty string means every event was passed to the service.
    ''' </summary>
    Private Function TrySaveall() As String
        Dim sTemp As String = ""

        For Each scheduled As DAL.OBJ.ScheduledEvent In lfb.GetList
            If Not (scheduled.IsValid) Then
                sTemp = scheduled.sError
                Exit For
            End If
        Next
        If (sTemp <> "") Then Return sTemp

        For Each scheduled As DAL.OBJ.ScheduledEvent In lfb.GetList
            ISERV.SaveObject(scheduled)
        Next
        Return ""

    End Function
    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Close()
    End Sub

    Private Sub BarSaveToFile_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSaveToFile.ItemClick
        ' A scheduled event keeps its settings on its notification event, which the list
        ' serialiser saves.
        Dim frm As New frmSerialiseLst(lfb.GetList.Select(Function(se) se.NotifyEvent_Parent).Where(Function(ne) ne IsNot Nothing).ToList)
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reloads every .png in the site image folder in file-name order. A file that fails to load
    ''' shows its message and the loop moves on to the next file, while a failure reading the folder
    ''' itself ends the whole load.
    ''' </summary>
    Private Sub InitImageList()
        Try
            ImageCollection1.Images.Clear()
            Dim sImageFolder As String = DAL.OBJ.SiteInfo.DB.GetSiteInfo.ImagePath
            Dim sList As New List(Of IO.FileInfo)
            For Each n In IO.Directory.GetFiles(sImageFolder, "*.png")
                Dim fiTemp As New IO.FileInfo(n)
                sList.Add(fiTemp)
            Next
            sList.Sort(New fisorter)

            For Each file As IO.FileInfo In sList
                ' Format File List Entry
                Try
                    Using FS As New IO.FileStream(file.FullName, IO.FileMode.Open)
                        FS.Seek(0, IO.SeekOrigin.Begin)
                        Using srcImage As Image = Image.FromStream(FS)
                            ' The copy into a new Bitmap is needed because an image from
                            ' Image.FromStream depends on its stream staying open, and the stream
                            ' is closed at the end of this block.
                            Dim nextimage As Image = New Bitmap(srcImage)
                            Dim index As Integer = ImageCollection1.Images.Add(nextimage)
                            ' The file name becomes the image's key, which the combo items below
                            ' and the lookup by name in the change handler rely on.
                            ImageCollection1.Images.InnerImages.Item(index).Name = file.Name
                        End Using
                        FS.Close()
                    End Using
                Catch e As Exception
                    MsgBox(e.Message)
                End Try

            Next
            Dim images As DevExpress.Utils.Images = ImageCollection1.Images
            ' Each key becomes a combo item with no caption, the file name as its value, and its
            ' position in the key list as its image index.
            For Each item As Object In images.Keys
                Dim newit As New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", item.ToString, images.Keys.IndexOf(item))
                RepositoryItemImageComboBox1.Items.Add(newit)
            Next
            ' One drop-down row per image, so the whole list shows without scrolling.
            RepositoryItemImageComboBox1.DropDownRows = ImageCollection1.Images.Count
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Class fisorter
        Implements IComparer(Of IO.FileInfo)

        ''' <summary>
        ''' Orders by Name with VB string operators, so "a.png" sorts before "b.png" and identical
        ''' names compare as 0.
        ''' </summary>
        Public Function Compare(x As IO.FileInfo, y As IO.FileInfo) As Integer Implements IComparer(Of IO.FileInfo).Compare
            If (x.Name > y.Name) Then
                Return 1
            ElseIf (x.Name < y.Name) Then
                Return -1
            End If
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' Does nothing when no row is current. The chosen file name is always stored on the event, but
    ''' the bytes are read and the event saved only when that file exists in the image folder.
    ''' </summary>
    Private Sub RepositoryItemImageComboBox1_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemImageComboBox1.EditValueChanged
        Dim current As DAL.OBJ.ScheduledEvent = lfb.GetCurrent
        If (current Is Nothing) Then Exit Sub
        Dim sImage As String = CStr(TryCast(sender, DevExpress.XtraEditors.ComboBoxEdit).EditValue)
        current.ImageName = sImage
        Dim sImageFolder As String = DAL.OBJ.SiteInfo.DB.GetSiteInfo.ImagePath
        Dim imageDirectoryInfo As IO.DirectoryInfo = New IO.DirectoryInfo(sImageFolder)
        Dim fi As New IO.FileInfo(IO.Path.Combine(sImageFolder, sImage))
        If (fi.Exists) Then
            ' read image from file
            Try
                Dim FS As New IO.FileStream(fi.FullName, IO.FileMode.Open)
                FS.Seek(0, IO.SeekOrigin.Begin)
                ' VB array bounds are upper indexes, so a 500-byte file gives imageData(499),
                ' which is 500 elements.
                Dim imageData(FS.Length - 1) As Byte
                FS.Read(imageData, 0, FS.Length)
                current.EventImage = imageData
                FS.Close()
                ' The save runs only after the bytes are stored, so a read failure skips it and
                ' only the message is shown.
                DAL.OBJ.ScheduledEvent.DB.SaveParentsandEvent(current)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        Dim sn As Image = ImageCollection1.Images(sImage)
    End Sub

    Public ReadOnly Property BarEdit As DevExpress.XtraBars.BarButtonItem Implements IListForm(Of DAL.OBJ.ScheduledEvent).BarEdit
        Get
            Return barEditSch
        End Get
    End Property

    Private Sub BarAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick

    End Sub

    Private Sub BarDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick

    End Sub
End Class
