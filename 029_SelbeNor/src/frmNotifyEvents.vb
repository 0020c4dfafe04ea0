' Edits the list of notification events in a grid and defers removal of stored events until the
' user saves. A nested LFF object holds the list logic: it queues deleted rows, asks about
' history, and sets the Server event type on new rows and before an edit is saved. The form gives
' that logic its grid, bar items, binding source, data source and service through the list-form
' interface. Saving runs a fixed chain: per-object validation, a duplicate identifier check, a
' prompt for blank identifiers, a handset button check, deletion of queued items, and then saving
' each remaining item. Event images come from PNG files in the site's image folder and feed an
' image combo box.
Imports System.IO
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports NMApp.service
Imports NMApp

Public Class frmNotifyEvents
    Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent)

#Region "Declarations"
    ''' <summary>
    ''' List logic for this form. Events removed from the grid are held in DeleteList, so nothing is
    ''' deleted from the database until DeleteOldItemsOk runs during Save.
    ''' </summary>
    Private Class LFF
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.NotifyEvent)
        ''' <summary>
        ''' New, unsaved objects are never queued here because they have nothing stored to delete.
        ''' </summary>
        Public Property DeleteList() As List(Of DAL.OBJ.NotifyEvent) = New List(Of DAL.OBJ.NotifyEvent)
        Public Sub New()
            ' Registers NELookupBuilder for the ReverseNotType column, so that column's editor
            ' takes its choices from other notification events.
            MyBase.SetLookupBuilder(DAL.OBJ.NotifyEvent.Prop.ReverseNotType.ToString, New NELookupBuilder)
        End Sub
        ''' <summary>
        ''' Removal is local to the form: the row leaves the list and the grid, and only a stored
        ''' object is queued for later deletion. If ExtraAllowDelete refuses, the row stays.
        ''' </summary>
        Protected Overrides Sub DeleteObject(obj As DAL.OBJ.NotifyEvent)
            If Me.ExtraAllowDelete(obj).Allow Then
                If Not obj.IsNew Then
                    DeleteList.Add(obj)
                End If
                Me.GetList.Remove(obj)
                Me.OnDelete(obj)
                gv.RefreshData()
            End If
        End Sub
        ''' <summary>
        ''' HasHistory returns Allow = False when the event has history. OK turns that into a
        ''' permitting result. Cancel returns a refusal with a reason, so DeleteObject leaves the
        ''' row in place.
        ''' </summary>
        Protected Overrides Function ExtraAllowDelete(obj As DAL.OBJ.NotifyEvent) As DORMERIX.Utilities.AllowDBDelete
            If Not DAL.OBJ.NotifyEvent.DB.HasHistory(obj).Allow Then
                If MsgBox("This Notification type has history items do you wish to delete them", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    Return New DORMERIX.Utilities.AllowDBDelete
                Else
                    Return New DORMERIX.Utilities.AllowDBDelete("Cancelled by User")
                End If
            Else
                Return New DORMERIX.Utilities.AllowDBDelete
            End If
        End Function
        ''' <summary>
        ''' Every newly added row starts as a Server event.
        ''' </summary>
        Protected Overrides Sub onAddObject(OBJ As DAL.OBJ.NotifyEvent)
            OBJ.EventType = EventTypes.Server
        End Sub

        Public Overrides Sub BeforeSave(editobject As DAL.OBJ.NotifyEvent)
            editobject.EventType = EventTypes.Server
        End Sub
    End Class
    Private lfb As New LFF
    Private _bwasFileImport As Boolean
#End Region
    ''' <summary>
    ''' Supplies lookup data only for ReverseNotType and returns Nothing for any other property. The
    ''' list holds the events fetched with emOn, shows NotName, and leaves ValueMember empty.
    ''' </summary>
    Private Class NELookupBuilder
        Implements AldaZa.EditorBuilder.IListDataBuilder
        Public Sub New()
        End Sub
        Public Function BuildListData(Of t)(sproperty As String) As AldaZa.EditorBuilder.ListData Implements AldaZa.EditorBuilder.IListDataBuilder.BuildListData
            If sproperty = DAL.OBJ.NotifyEvent.Prop.ReverseNotType.ToString Then
                Return New AldaZa.EditorBuilder.ListData With {.DisplayMember = DAL.OBJ.NotifyEvent.Prop.NotName.ToString, .Lst = DAL.OBJ.NotifyEvent.DB.GetNotifyEvents(NMApp.MessageParts.ServiceONOFF.emOn), .ValueMember = ""}
            Else
                Return Nothing
            End If
        End Function
    End Class

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' This must follow InitializeComponent, because the interface properties the list logic
        ' reads return designer-created controls.
        lfb.ListForm = Me
        ' Add any initialization after the InitializeComponent() call.
    End Sub


#Region "NComponent"
    ''' <summary>
    ''' Binds the MobileApp.MessageTypes names as plain strings, loads the image list, and hides the
    ''' control box. The form is then closed through the Exit or Save bar buttons.
    ''' </summary>
    Private Sub frmNotifyEvents_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim s = [Enum].GetNames(GetType(MobileApp.MessageTypes))
        stringBindingSource.DataSource = s

        NMLogic.Init.ImageInit.InitClientImages(NMApp.Debugging.ServerDebugger.This)
        Me.InitImageList()
        Me.ControlBox = False
    End Sub

    Private ReadOnly Property IListFormBase_BarAdd As BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property
    Private ReadOnly Property IListFormBase_BarDelete As BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property

    Public ReadOnly Property BS As BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).BS
        Get
            Return Me.NotifyEventBindingSource
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).form
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Reloads from the database each time, asking for ClientApp events with their reverse ids
    ''' filled in for editing.
    ''' </summary>
    Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).GetDatasource
        Return DAL.OBJ.NotifyEvent.DB.GetAllNotifyEventsFillReverseIdForEditForm(NMApp.Notifications.ApplicationTypes.ClientApp)
    End Function


    Public ReadOnly Property GV As GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).GV
        Get
            Return Me.GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.NotifyEvent) Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).ISERV
        Get
            Return DAL.OBJ.NotifyEvent.DB
        End Get
    End Property
    ''' <summary>
    ''' With no focused object nothing changes. Otherwise the bar shows the event's name, and
    ''' MachineGroups is enabled only when Dispath_Complete is emOn.
    ''' </summary>
    Public Sub UpdateButtons(editobject As DAL.OBJ.NotifyEvent, benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).UpdateButtons
        If Not editobject Is Nothing Then
            Me.barName.Caption = editobject.NotName
            Me.BarSaveToFile.Enabled = True
            Me.BarMachineGroups.Enabled = If(editobject.Dispath_Complete = NMApp.MessageParts.ServiceONOFF.emOn, True, False)
            Me.BarSaveToFile.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' False: editing is not started on each cell change.
    ''' </summary>
    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.NotifyEvent).EditOnCellChange
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Returns the error text of the first invalid object, or an empty string when all are valid.
    ''' Save treats the empty string as permission to go on.
    ''' </summary>
    Private Function CanSaveall() As String
        Dim ce As DAL.OBJ.NotifyEvent
        For Each ce In Me.lfb.GetList
            If Not ce.IsValid Then
                Return ce.sError
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Validates the whole list before saving anything, so one invalid object stops every save and
    ''' returns its error.
    ''' </summary>
    Private Function TrySaveall() As String
        Dim ce As DAL.OBJ.NotifyEvent
        For Each ce In Me.lfb.GetList
            If Not ce.IsValid Then
                Return ce.sError
            End If
        Next
        For Each ce In Me.lfb.GetList
            Me.ISERV.SaveObject(ce)
        Next
        Return ""
    End Function
#End Region


    ''' <summary>
    ''' With unsaved edits, Yes closes only if Save succeeds, so a refused save keeps the form open.
    ''' No closes and drops the edits.
    ''' </summary>
    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        If lfb.BWASEdited Then
            Dim answer = MsgBox("Do you wish to save your changes ?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                If Me.Save() Then
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' For an event whose Dispath_Complete is emOn, the four columns listed are read-only.
    ''' Cancelling ShowingEditor stops the editor from opening on them.
    ''' </summary>
    Private Sub GridView1_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridView1.ShowingEditor
        Dim gv As GridView = DirectCast(sender, GridView)
        Dim dc = CType(gv.GetRow(gv.FocusedRowHandle), DAL.OBJ.NotifyEvent)
        With DAL.OBJ.NotifyEvent.Prop
            If Not dc Is Nothing AndAlso dc.Dispath_Complete = NMApp.MessageParts.ServiceONOFF.emOn Then
                Select Case gv.FocusedColumn.FieldName
                    Case .EscalationGroup_Parent.ToString, .NotifyGroup_Parent.ToString, .AllowDelete.ToString, .ReverseNotType.ToString
                        e.Cancel = True
                End Select
            End If
        End With

    End Sub

    ''' <summary>
    ''' Hands the current in-memory list, including unsaved edits, to the serialising dialog.
    ''' </summary>
    Private Sub BarSaveToFile_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSaveToFile.ItemClick
        Dim frmSave As New frmSerialiseLst(lfb.GetList)
        frmSave.ShowDialog()
    End Sub
    ''' <summary>
    ''' On OK, every currently bound event is queued for deletion and the imported list replaces the
    ''' data source. A later Save therefore deletes the old set and stores the imported one.
    ''' BWASEdited makes Exit prompt first.
    ''' </summary>
    Private Sub barRestore_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRestore.ItemClick
        Dim frmRestore As New frmDesrialise(GetType(DAL.OBJ.NotifyEvent))
        Dim dialog_result = frmRestore.ShowDialog
        If dialog_result = System.Windows.Forms.DialogResult.OK Then

            lfb.DeleteList.AddRange(CType(Me.NotifyEventBindingSource.DataSource, List(Of DAL.OBJ.NotifyEvent)))
            Me._bwasFileImport = True
            lfb.BWASEdited = True
            Dim nerslt = CType(frmRestore.SerialLst, List(Of DAL.OBJ.NotifyEvent))
            For Each ner In nerslt
                ' Imported items are forced to the Server type, the same as newly added rows.
                ner.EventType = EventTypes.Server
            Next
            Me.BS.DataSource = nerslt
            Me._bwasFileImport = True
            Me.GridView1.RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Nothing counts as blank, and so does an identifier of only spaces, because it is trimmed. If
    ''' every identifier has text, this returns True with no prompt. One blank raises a Yes/No
    ''' question, and No stops the save.
    ''' </summary>
    Private Function ConfirmMissingIdentifiers() As Boolean
        Dim neList = Me.lfb.GetList
        If Not neList.Any(Function(ne) If(ne.Identifier, "").Trim = "") Then
            Return True
        Else
            Return MsgBox("No identifier entered, are you sure you want to save?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Notify Events") = MsgBoxResult.Yes
        End If
    End Function

    ''' <summary>
    ''' Compares trimmed identifiers ordinally, so "ABC" and "abc" both pass, while " ABC" and "ABC"
    ''' clash. Blank identifiers are skipped because ConfirmMissingIdentifiers handles them. Only
    ''' the first clashing pair in list order is reported.
    ''' </summary>
    Private Function DuplicateIdentifierMessage() As String
        Dim seen As New Dictionary(Of String, DAL.OBJ.NotifyEvent)(StringComparer.Ordinal)
        For Each ne In Me.lfb.GetList
            Dim ident = If(ne.Identifier, "").Trim
            If ident <> "" Then
                If seen.ContainsKey(ident) Then
                    Return "Two notification events share the identifier '" & ident & "':" & vbCrLf & "   - " & seen(ident).NotName & vbCrLf & "   - " & ne.NotName & vbCrLf & vbCrLf & "Each identifier must be unique. A duplicate means incoming calls for it are routed to only one of these events and the other is ignored, so those calls never reach an attendant. Please change one of the identifiers."
                End If
                seen.Add(ident, ne)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Finds events whose MobileEventType is not actionable and lists up to 12 of them, showing the
    ''' current and coerced descriptions. With 15 such events, 12 lines appear plus "... and 3
    ''' more". Yes writes the coerced values back, No keeps them, and Cancel returns False.
    ''' </summary>
    Private Function ConfirmHandsetActionable() As Boolean
        Dim neList = Me.lfb.GetList
        Dim notActionable = neList.Where(Function(ne) Not MobileApp.MobileEventTypeRules.IsActionable(CInt(ne.MobileEventType))).ToList
        If notActionable.Count = 0 Then
            Return True
        Else
            Dim sb As New System.Text.StringBuilder
            For Each ne In notActionable.Take(12)
                sb.AppendLine("   - " & ne.NotName & ":  " & MobileApp.MobileEventTypeRules.Describe(CInt(ne.MobileEventType)) & "  ->  " & MobileApp.MobileEventTypeRules.Describe(MobileApp.MobileEventTypeRules.Coerce(CInt(ne.MobileEventType))))
            Next
            If notActionable.Count > 12 Then
                sb.AppendLine("   - ... and " & CStr(notActionable.Count - 12) & " more")
            End If
            Dim answer = MsgBox(CStr(notActionable.Count) & " notification event(s) have a mobile app button combination the handset cannot action. The operator would see the alert but be unable to accept it, and no acknowledgement would ever come back." & vbCrLf & vbCrLf & sb.ToString & vbCrLf & "Correct them now?" & vbCrLf & vbCrLf & "Yes - change them as shown above and save." & vbCrLf & "No - save them as they are." & vbCrLf & "Cancel - go back without saving.", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, "Notify Events")
            Select Case answer
                Case MsgBoxResult.Yes
                    For Each ne In notActionable
                        ' The rules work on Integer values, so the coerced result is narrowed back
                        ' to Short to match the property.
                        ne.MobileEventType = CShort(MobileApp.MobileEventTypeRules.Coerce(CInt(ne.MobileEventType)))
                    Next
                    Me.GridView1.RefreshData()
                    Return True
                Case MsgBoxResult.No
                    Return True
            End Select
            Return False
        End If
    End Function

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        If Me.Save Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' All checks run before any database change, so a refusal at any step leaves stored data
    ''' untouched. Queued deletions run before the remaining items are saved. The result is True
    ''' only when every step completes, and an invalid object shows its error and returns False.
    ''' </summary>
    Private Function Save() As Boolean

        Dim csa = CanSaveall()
        If csa = "" Then
            Dim dupMsg = DuplicateIdentifierMessage()
            If dupMsg <> "" Then
                MsgBox(dupMsg, MsgBoxStyle.Exclamation, "Notify Events")
                Return False
            End If
            If Not ConfirmMissingIdentifiers() Then
                Return False
            End If
            If Not ConfirmHandsetActionable() Then
                Return False
            End If
            If Me.DeleteOldItemsOk Then
                For Each ner In Me.lfb.GetList
                    Me.ISERV.SaveObject(ner)
                Next
                Return True
            Else
                Return False

            End If
        Else
            MsgBox(csa)
        End If
        Return False
    End Function
    ''' <summary>
    ''' An empty or Nothing queue returns True at once. The whole queue is checked for history in
    ''' one call. If any item has history, OK deletes them all and Cancel stops the save with
    ''' nothing deleted.
    ''' </summary>
    Public Function DeleteOldItemsOk() As Boolean
        If Me.lfb.DeleteList IsNot Nothing AndAlso Me.lfb.DeleteList.Count > 0 Then
            Dim historyCheck = DAL.OBJ.NotifyEvent.DB.HasHistory(lfb.DeleteList)
            If Not historyCheck.Allow Then
                If MsgBox("The previous " & NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.NotifyEvent) & " to be deleted have history items do you wish to delete them", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    DAL.OBJ.NotifyEvent.DB.DeleteFromList(lfb.DeleteList)
                    Return True
                Else
                    Return False
                End If
            Else
                DAL.OBJ.NotifyEvent.DB.DeleteFromList(lfb.DeleteList)
                Return True
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clears the collection, then loads every PNG in the site's image folder, sorted by file name.
    ''' If one file fails, its message is shown and it is skipped. If listing the folder fails, the
    ''' whole load stops with a message.
    ''' </summary>
    Private Sub InitImageList()
        Dim fi As FileInfo
        Try
            ImageCollection1.Images.Clear()
            Dim directoryPath As String = DAL.OBJ.SiteInfo.DB.GetSiteInfo().ImagePath
            Dim fileiPath As String
            Dim flst As New List(Of FileInfo)
            For Each fileiPath In Directory.GetFiles(directoryPath, "*.png")
                fi = New FileInfo(fileiPath)
                flst.Add(fi)
            Next
            flst.Sort(New fisorter)
            For Each fi In flst
                Try
                    Dim loadedImage As Image
                    Using fs As New FileStream(fi.FullName, FileMode.Open)
                        fs.Seek(0, SeekOrigin.Begin)
                        Using streamImage As Image = Image.FromStream(fs)
                            ' Copying into a new Bitmap separates the image from the stream. GDI+
                            ' needs the source stream kept open for an image made by FromStream,
                            ' so the copy is what lets the file be closed here.
                            loadedImage = New Bitmap(streamImage)
                        End Using
                    End Using
                    Dim index As Integer = ImageCollection1.Images.Add(loadedImage)
                    ' Naming each image after its file name gives it a key, and the loop below
                    ' reads those keys back as the combo values.
                    ImageCollection1.Images.InnerImages(index).Name = fi.Name
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
            Dim imagecol = ImageCollection1.Images
            For Each key As Object In imagecol.Keys
                ' Each item has an empty description, the file name as its value and the key's
                ' position as its image index. Choosing an item therefore yields a file name.
                Dim imi As New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", key.ToString, imagecol.Keys.IndexOf(CStr(key)))
                Me.RepositoryItemImageComboBox1.Items.Add(imi)
            Next
            ' Sets the drop-down height to one row per loaded image.
            Me.RepositoryItemImageComboBox1.DropDownRows = ImageCollection1.Images.Count
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Orders files by name using the VB string operators, so the order follows the project's
    ''' Option Compare setting.
    ''' </summary>
    Private Class fisorter
        Implements System.Collections.Generic.IComparer(Of FileInfo)

        Public Function Compare(x As FileInfo, y As FileInfo) As Integer Implements IComparer(Of FileInfo).Compare
            If x.Name > y.Name Then
                Return 1
            ElseIf x.Name < y.Name Then
                Return -1
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Stores the chosen file name on the current event. If the file exists, its full content goes
    ''' into ImageBytes. If it is missing, ImageName changes but ImageBytes keeps its earlier value.
    ''' </summary>
    Private Sub RepositoryItemImageComboBox1_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemImageComboBox1.EditValueChanged
        Dim ne = Me.lfb.GetCurrent
        If Not ne Is Nothing Then
            Dim fileName As String = CStr(TryCast(sender, DevExpress.XtraEditors.ComboBoxEdit).EditValue)
            ne.ImageName = fileName
            Dim directoryPath As String = DAL.OBJ.SiteInfo.DB.GetSiteInfo().ImagePath
            Dim di As New DirectoryInfo(directoryPath)
            Dim fi As New FileInfo(IO.Path.Combine(directoryPath, fileName))
            If fi.Exists Then
                Try
                    Dim fs As New FileStream(fi.FullName, FileMode.Open)
                    fs.Seek(0, SeekOrigin.Begin)
                    ' The upper bound is Length - 1, so the array holds exactly Length bytes: a
                    ' 2,048-byte file gives indexes 0 to 2047.
                    Dim loadedImage(CInt(fs.Length - 1)) As Byte
                    fs.Read(loadedImage, 0, CInt(fs.Length))
                    ne.ImageBytes = loadedImage
                    fs.Close()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub BarMachineGroups_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarMachineGroups.ItemClick

    End Sub
End Class
