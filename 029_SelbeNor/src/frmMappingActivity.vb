' Shows the activity log in a grid that polls a shared log builder every two seconds and lets the
' user change its time window or viewing mode. It also hosts a mapping control, shown only on
' request, and can break a focused incoming message down into a mapping result dialog. While that
' dialog is open, `_frm` points to it, so `ShowMessage` text reaches it; once the dialog closes,
' such text is dropped. A CSV export remembers its last folder in a small file written by the
' nested `SerialiseHelper`.
Imports NMApp
Imports NMLogic
Imports CalviLio
Imports AldaZa
Imports DAL.OBJ
Imports NMControls.DbMappControl
Imports DAL.Decoding
Imports NMLogic.ActivityLogBuilder
Imports MsgDecoding.Decoding
Imports NMLogic.Loggers
Imports System.IO.File
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.IO


Public Class frmMappingActivity : Inherits ADebug.DelegateForm : Implements  ILoggerandMessage

    ''' <summary>
    ''' Holds the result dialog only while it is shown; both display paths set it before showing and
    ''' clear it after disposing it.
    ''' </summary>
    Private _frm As frmMappingResult
    ''' <summary>
    ''' Order matters: the saved time window is restored and the grid filled before the mapping
    ''' control is handed this form and a decoder built on the shared debugger instance.
    ''' </summary>
    Private Sub frmMappingActivity_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ControlBox = False
        loadActivityStuff()
        setvis(False)
        DbMappControl1.Loadme(Me)
        DbMappControl1.InitDecoder(Debugging.MessageServiceDebugger.This)
        DbMappControl1.LoadnonDBMapitems()

        BarbreakDown.Enabled = False
        ' Only levels strictly above Administrator see the mapping toggle; Administrator itself
        ' gets `Never`.
        If UserStatController.Inst.CurrentUserAccessLevel > NMApp.AccessLevels.Administrator Then
            BarShowHideMapping.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            BarShowHideMapping.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        AllowLog = False
    End Sub

    Private Sub BarShowHideMapping_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarShowHideMapping.ItemClick
        ' The caption is the toggle state: "Show Mapping" means the panel is hidden, so passing
        ' True reveals it.
        setvis(BarShowHideMapping.Caption = "Show Mapping")
    End Sub

    ''' <summary>
    ''' Sets the caption to the opposite action and shows or hides the toolbar dock, splitter and
    ''' panel together, so they never get out of step.
    ''' </summary>
    Private Sub setvis(vis As Boolean)
        If vis = True Then
            BarShowHideMapping.Caption = "Hide Mapping"
        Else
            BarShowHideMapping.Caption = "Show Mapping"
        End If
        StandaloneBarDockControl1.Visible = vis
        Splitter1.Visible = vis
        Panel1.Visible = vis
    End Sub

    Private Sub loadActivityStuff()
        ' Deserialising first means the four spinners below read the saved window rather than
        ' defaults.
        ActivityLogBuilder.Inst.Deserialise()
        Timer1.Interval = 2000
        Timer1.Start()

        BarDays.EditValue = ActivityLogBuilder.Inst.TimeInDays
        BarHours.EditValue = ActivityLogBuilder.Inst.TimeInHours
        Barminutes.EditValue = ActivityLogBuilder.Inst.TimeInMinutes
        BarSeconds.EditValue = ActivityLogBuilder.Inst.TimeInSeconds

        ' Spin limits follow clock fields, 23 for hours and 59 for minutes and seconds, with 10
        ' for days and 0 as the other bound of each.
        SpinBuilder.BuildDefaultSpinRE(RepositoryItemSpinHours, 23, 0)
        SpinBuilder.BuildDefaultSpinRE(RepositoryItemSpinMinutes, 59, 0)
        SpinBuilder.BuildDefaultSpinRE(RepositoryItemSpinSeconds, 59, 0)
        SpinBuilder.BuildDefaultSpinRE(RepositoryItemSpinDays, 10, 0)

        ActivityLogBindingSource.DataSource = ActivityLogBuilder.Inst.Refresh(Now)
        GridView1.RefreshData()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        RunUpdate()
    End Sub
    ''' <summary>
    ''' The builder reports through `newdata` whether anything changed, and the grid is rebound only
    ''' then, so quiet ticks cause no rebinding.
    ''' </summary>
    Private Sub RunUpdate()
        Dim newdata As Boolean

        Dim data = ActivityLogBuilder.Inst.RunUpdate(Now, newdata)
        Dim cnt = data.Count
        If newdata = True Then
            ActivityLogBindingSource.DataSource = data
            GridView1.RefreshData()
        End If



    End Sub

    ''' <summary>
    ''' The focused row's Message cell is drawn white on navy; every other cell goes through
    ''' `shownormal`. `e.Handled = True` stops the grid drawing the cell again over it.
    ''' </summary>
    Private Sub gvUserAvailable_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim act As ActivityLog = CType(view.GetRow(e.RowHandle), ActivityLog)

        'Set the color when the row is focused
        If e.RowHandle = view.FocusedRowHandle Then

            If e.Column Is colMessage Then
                e.Cache.FillRectangle(Brushes.Navy, e.Bounds)
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds, Brushes.White)
                e.Handled = True
            Else
                shownormal(act, e)
            End If
        Else
            shownormal(act, e)
        End If

    End Sub

    ''' <summary>
    ''' Incoming rows get a light cyan fill (200,255,255) and all other types light yellow
    ''' (255,255,200). If no row object is found, `Handled` stays False and the grid draws the cell
    ''' itself.
    ''' </summary>
    Private Sub shownormal(act As ActivityLog, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs)
        If Not act Is Nothing Then
            If act.MessageType = ActivityLogType.Incoming Then
                Dim myColor = Color.FromArgb(200, 255, 255)
                ' The brush made here is disposed by `Using`, unlike `Brushes.Black`, which is a
                ' shared system brush.
                Using fillBrush As New SolidBrush(myColor)
                    e.Cache.FillRectangle(fillBrush, e.Bounds)
                End Using
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds, Brushes.Black)
            Else
                Dim myColor = Color.FromArgb(255, 255, 200)
                Using fillBrush As New SolidBrush(myColor)
                    e.Cache.FillRectangle(fillBrush, e.Bounds)
                End Using
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds, Brushes.Black)
            End If
            e.Handled = True

        End If
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        AllowLog = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of the four time-window handlers writes its own field to the builder and reloads at
    ''' once. `CInt` turns an empty edit value (Nothing) into 0.
    ''' </summary>
    Private Sub BarDays_EditValueChanged(sender As Object, e As EventArgs) Handles BarDays.EditValueChanged
        ActivityLogBuilder.Inst.TimeInDays = CInt(BarDays.EditValue)
        ActivityLogBindingSource.DataSource = ActivityLogBuilder.Inst.Refresh(Now)
        GridView1.RefreshData()
    End Sub
    Private Sub BarHours_EditValueChanged(sender As Object, e As EventArgs) Handles BarHours.EditValueChanged
        ActivityLogBuilder.Inst.TimeInHours = CInt(BarHours.EditValue)
        ActivityLogBindingSource.DataSource = ActivityLogBuilder.Inst.Refresh(Now)
        GridView1.RefreshData()
    End Sub

    Private Sub Barminutes_EditValueChanged(sender As Object, e As EventArgs) Handles Barminutes.EditValueChanged
        ActivityLogBuilder.Inst.TimeInMinutes = CInt(Barminutes.EditValue)
        ActivityLogBindingSource.DataSource = ActivityLogBuilder.Inst.Refresh(Now)
        GridView1.RefreshData()
    End Sub

    Private Sub BarSeconds_EditValueChanged(sender As Object, e As EventArgs) Handles BarSeconds.EditValueChanged
        ActivityLogBuilder.Inst.TimeInSeconds = CInt(BarSeconds.EditValue)
        ActivityLogBindingSource.DataSource = ActivityLogBuilder.Inst.Refresh(Now)
        GridView1.RefreshData()
    End Sub

    Private Sub barAddMapItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddMapItem.ItemClick
        DbMappControl1.AddmapItem(Nothing)
    End Sub

    Private Sub BarDeleteItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDeleteItem.ItemClick

        ' Deletion goes ahead only when the confirmation returns True.
        If NMConfirm.Delete Then DbMappControl1.Deleteselected()
    End Sub

    Private Sub BarSaveDB_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSaveDB.ItemClick
        DbMappControl1.SaveToDatabase()
    End Sub

    Private Sub BarAddTop_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAddTop.ItemClick
        ' A top item is added only if the connection dialog closes with OK; the chosen connection
        ' comes from `Nmconnection`.
        Dim frmc As New frmChooseConnection(ConnectionTargets.MapItem, ConnectionType.none)
        If frmc.ShowDialog = DialogResult.OK Then
            DbMappControl1.AddTopItem(frmc.Nmconnection)
        End If

    End Sub

    Private Sub barInsertMapItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barInsertMapItem.ItemClick
        DbMappControl1.InsertmapItem(Nothing)
    End Sub

    ''' <summary>
    ''' Breakdown is allowed only on an incoming row; a handle with no row object, such as an empty
    ''' grid, disables it.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim act As ActivityLog = CType(view.GetRow(e.FocusedRowHandle), ActivityLog)
        If Not act Is Nothing AndAlso act.MessageType = ActivityLogType.Incoming Then
            BarbreakDown.Enabled = True
        Else
            BarbreakDown.Enabled = False
        End If

    End Sub

    Private Sub BarbreakDown_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarbreakDown.ItemClick

        ' The focused row is read again here, so the type check does not depend on the button
        ' state alone.
        Dim act As ActivityLog = CType(GridView1.GetRow(GridView1.FocusedRowHandle), ActivityLog)
        If Not act Is Nothing Then
            If act.MessageType = ActivityLogType.Incoming Then

                Dim nmc As NMConnection = act.NMConnection_Parent
                ' Decoding needs map items, so with none the user is told and nothing is created.
                If DbMappControl1.ItemCount = 0 Then
                    MsgBox("No Map Items")
                    Return
                End If
                ' `_frm` exists before decoding, so `ShowMessage` calls made while decoding,
                ' including the null-result note below, reach the dialog.
                _frm = New frmMappingResult()
                ' The stored message is first turned into its display form, then decoded against
                ' the row's parent connection.
                Dim msg = ActivityCreator.Inst.DecodeDisplayMessage(act.Message)
                Dim cm As DAL.OBJ.CurrentMessage = DbMappControl1.Decode(msg, GetLogger, nmc, Nothing)

                _frm.setcm(cm)
                If Not cm Is Nothing Then
                    CustomMapper2.Inst.SetCustomInfo(cm)
                Else
                    ShowMessage("Decode returned Null current message")
                End If
                ' A local copy is shown and disposed. `_frm` is cleared only if it still points to
                ' that form, so a dialog opened meanwhile by `SetDatasource` is not lost.
                Dim shownFrm = _frm
                shownFrm.ShowDialog()
                shownFrm.Dispose()
                If _frm Is shownFrm Then _frm = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' The debugger is one shared instance, so its `DelegateForm` is pointed back at this form on
    ''' every request.
    ''' </summary>
    Private Function GetLogger() As DebugSettings.IDebugWriter
        Debugging.MessageServiceDebugger.This.DelegateForm = Me
        Return Debugging.MessageServiceDebugger.This
    End Function

    ''' <summary>
    ''' Returns an empty string, not Nothing, when no row is focused.
    ''' </summary>
    Public ReadOnly Property Message() As String Implements ILoggerandMessage.Message
        Get
            Dim act As ActivityLog = CType(GridView1.GetRow(GridView1.FocusedRowHandle), ActivityLog)
            If Not act Is Nothing Then
                Return act.Message
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property Logger() As DebugSettings.IDebugBase Implements ILoggerandMessage.Logger
        Get
            Return Debugging.MessageServiceDebugger.This

        End Get
    End Property

    ''' <summary>
    ''' Text arriving while no result dialog is open is discarded.
    ''' </summary>
    Protected Overrides Sub ShowMessage(msg As String)

        If _frm IsNot Nothing Then _frm.AddLogMsg(msg)


    End Sub

    ''' <summary>
    ''' Switches between the time-window mode and the last-ten-items mode. The caption and hint then
    ''' describe the mode the next click would select, and the grid reloads at once.
    ''' </summary>
    Private Sub BarViewLast_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarViewLast.ItemClick

        If ActivityLogBuilder.Inst.ViewingMode = Mode.NormalFromTime Then
            ActivityLogBuilder.Inst.ViewingMode = Mode.Last_Ten_Items
            BarViewLast.Caption = "View Current Activity"
            BarViewLast.Hint = "View Only Current Activity"
        Else
            ActivityLogBuilder.Inst.ViewingMode = Mode.NormalFromTime
            BarViewLast.Caption = "View Last 10 Items"
            BarViewLast.Hint = "View the most recently created data if there is no current activity"
        End If
        Dim data = ActivityLogBuilder.Inst.Refresh(Now)
        Dim cnt = data.Count
        ActivityLogBindingSource.DataSource = data
        GridView1.RefreshData()

    End Sub


    Private Sub barcopy3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barcopy3.ItemClick
        With GridView1
            Dim act As ActivityLog = CType(.GetRow(.FocusedRowHandle), ActivityLog)
            If Not act Is Nothing Then
                ' Copies the raw message text of the focused row as plain text; with no row, the
                ' clipboard is untouched.
                Clipboard.SetData(DataFormats.Text, act.Message)
            End If
        End With
    End Sub

    Private Sub BarHours_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarHours.ItemClick

    End Sub
    Public Class SerialiseHelper

        ''' <summary>
        ''' First writes over the file with `OpenOrCreate`; if that throws `SerializationException`,
        ''' it writes again with `Create`, which starts from an empty file. Other exceptions pass to
        ''' the caller.
        ''' </summary>
        Public Shared Sub SerailizetoFileCreatNew(Of t)(ByVal path As String, ByVal obj As t)
            Try
                SerailizetoFileCreateOrUpdate(Of t)(path, obj, FileMode.OpenOrCreate)
            Catch ex As SerializationException
                SerailizetoFileCreateOrUpdate(Of t)(path, obj, FileMode.Create)
            End Try
        End Sub
        Private Shared Sub SerailizetoFileCreateOrUpdate(Of t)(ByVal path As String, ByVal obj As t, ByVal mode As FileMode)
            Using writeStream As New FileStream(path, mode)
                Dim serializer As BinaryFormatter
                ' A null surrogate selector and a `File` streaming context are used both here and
                ' when reading, so the two sides match.
                serializer = New BinaryFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
                serializer.Serialize(writeStream, obj)
            End Using
        End Sub

        ''' <summary>
        ''' Throws if the file is missing, because it opens with `FileMode.Open`; callers check
        ''' `File.Exists` first.
        ''' </summary>
        Public Shared Function DeSerailizeFromFile(Of t)(ByVal path As String) As t
            Dim result As t
            Using readStream As New FileStream(path, FileMode.Open)
                Dim formatter As IFormatter = New BinaryFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
                ' The binder limits which type names in the stream may be resolved to the
                ' requested type `t`.
                formatter.Binder = New SingleTypeBinder(GetType(t))
                result = CType(formatter.Deserialize(readStream), t)
            End Using
            Return result
        End Function

        'Only lets the expected type be created when reading a file back.
        Private Class SingleTypeBinder
            Inherits SerializationBinder

            Private ReadOnly _allowed As Type

            Public Sub New(allowed As Type)
                _allowed = allowed
            End Sub

            ''' <summary>
            ''' Matches on full type name only and ignores the assembly name; any other name throws.
            ''' </summary>
            Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
                If typeName = _allowed.FullName Then Return _allowed
                Throw New SerializationException("Unexpected type in file: " & typeName)
            End Function
        End Class

    End Class

    ''' <summary>
    ''' Relative name, so the file is resolved against the current working directory. It stores only
    ''' the folder of the last CSV export.
    ''' </summary>
    Private _sfileName As String = "ActivityTarget.dat"
    ''' <summary>
    ''' Any failure, including an unreadable folder file, ends in a message box, and the export is
    ''' not written.
    ''' </summary>
    Private Sub barCsv_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCsv.ItemClick

        Try
            With SaveFileDialog1
                If File.Exists(_sfileName) Then
                    .InitialDirectory = SerialiseHelper.DeSerailizeFromFile(Of String)(_sfileName)
                End If

                ' The default name uses the `yyyy-MMM-dd` pattern: year, abbreviated month name,
                ' then day.
                .FileName = "ActivityLog_" & Format(Now, "yyyy-MMM-dd")
                .Filter = "CSV File |*.csv"
                If .ShowDialog() = DialogResult.OK Then
                    ' The folder is saved only after the CSV is written, so a failed export does
                    ' not change the remembered folder.
                    ActivityLogBuilder.Inst.CreatyeLastActivityFile(.FileName)
                    Dim sfileInfo As New FileInfo(.FileName)
                    Dim sfolderName = sfileInfo.DirectoryName
                    SerialiseHelper.SerailizetoFileCreatNew(_sfileName, sfolderName)
                End If

            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same show, dispose and clear steps as the breakdown, for a caller that already has
    ''' a decoded message; a null message is still shown, with a note.
    ''' </summary>
    Public Sub SetDatasource(cm As CurrentMessage) Implements ILoggerandMessage.SetDatasource
        _frm = New frmMappingResult()
        _frm.setcm(cm)
        If Not cm Is Nothing Then
            CustomMapper2.Inst.SetCustomInfo(cm)
        Else
            ShowMessage("Decode returned Null current message")
        End If
        Dim shownFrm = _frm
        shownFrm.ShowDialog()
        shownFrm.Dispose()
        If _frm Is shownFrm Then _frm = Nothing
    End Sub

    ''' <summary>
    ''' Follows the same rule as the breakdown button: True only when the focused row exists and is
    ''' incoming.
    ''' </summary>
    Public ReadOnly Property EnableOneMap As Boolean Implements ILoggerandMessage.EnableOneMap
        Get
            Dim act As ActivityLog = CType(GridView1.GetRow(GridView1.FocusedRowHandle), ActivityLog)
            If Not act Is Nothing Then
                If act.MessageType = ActivityLogType.Incoming Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property

    Private Sub barRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRefresh.ItemClick
        ' Reloads the decoder's dictionaries through the mapping control, then confirms to the
        ' user.
        DbMappControl1.RefreshDecoder()
        MsgBox("All dictionaries refreshed")
    End Sub
End Class
