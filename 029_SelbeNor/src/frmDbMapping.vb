' Provides a screen for choosing a stored database source connection, editing the map items shown
' in its tree, and test-running that connection to watch what it produces. Choosing a connection
' rebuilds the tree, opens a new message connection with this form as its service callback, and
' refreshes the nested Decoder that reads map items from the tree builder. Each incoming DataRow
' goes to the Actionsider, which is built with this form as its IActionRunner, first as a
' comma-joined string and then as a decoded CurrentMessage. Both Myaction and RunSub route into
' AddtoGrid, which fills the debug and message grids and keeps the last upload id in step.
Imports DORMERIX.Utilities
Imports GPI.Utilities
Imports System.ComponentModel
Imports NMLogic
Imports CalviLio

Partial Public Class frmDbMapping : Inherits ADebug.DelegateForm
    Implements LogicServiceFuncs.IServiceFunctions
    Implements IActionRunner

    ''' <summary>
    ''' The tree builder is shared with the Decoder, so map items edited in the tree are what
    ''' decoding reads.
    ''' </summary>
    Private _tvb As MappingFromDB.MappingTVBuilder
    Private _con As LogicServiceFuncs.IDatabaseMsgSourceCon
    Private _sow As Actionsider
    Private _Decoder As Decoder

    Private Sub BarExit2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' AllowAction is cleared before closing so this runner reports that it no longer accepts
        ' actions while the form goes away.
        Me.AllowAction = False
        Me.AllowLog = False
        Me.Close()
    End Sub

    Private Sub frmDbMapping_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The open message connection is closed whichever way the form shuts, not only through the
        ' Exit button.
        Me.AllowAction = False
        If Not _con Is Nothing Then
            _con.Close()
        End If
    End Sub

    Private Sub frmDbMapping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Start and End stay disabled until a connection change succeeds in creating a message
        ' connection.
        barStart.Enabled = False
        barEnd.Enabled = False
        ' The runner, tree builder and Decoder are created before a connection is chosen, because
        ' selecting the first connection can raise EditValueChanged, which uses _tvb and _Decoder.
        _sow = New Actionsider(Me)
        _tvb = New MappingFromDB.MappingTVBuilder(tvMapp, Me)
        _Decoder = New Decoder(_tvb)
        Dim B As New AldaZa.EditorBuilder(AldaZa.EditorBuilder.TheInstance)
        B.SetService(DAL.OBJ.MapItem.DB)
        B.BuildEnumLookupandSpins(Of DAL.OBJ.MapItem)(LayoutControlGroup2)

        Dim dcon = DAL.OBJ.DBSourceConnection.DB.Getall
        DBSourceConnectionBindingSource.DataSource = dcon
        ' With no stored connections nothing is selected, so the tree stays empty and no message
        ' connection is made.
        If dcon.Count > 0 Then
            BarConnection.EditValue = dcon(0)
            barConLookup.DropDownRows = dcon.Count
        End If
        ' These lists are bound as typed lists because ShowMessage, AddtoGrid and the clear button
        ' cast DataSource back to exactly these types.
        StringWrapperBindingSource.DataSource = New List(Of CR.KV.KeyValueStrings)
        CurrentMessageBindingSource.DataSource = New List(Of DAL.OBJ.CurrentMessage)
        Me.AllowLog = False
        AllowAction = True
    End Sub

    Private Sub BarConnection_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarConnection.EditValueChanged
        ' The tree is cleared even when the selection becomes Nothing, which leaves settings
        ' disabled.
        _tvb.ClearAll()
        Dim con As DAL.OBJ.DBSourceConnection = BarConnection.EditValue
        If Not con Is Nothing Then
            If Not _con Is Nothing Then
                ' Any previous connection is closed and dropped first, so only one message
                ' connection is live at a time.
                _con.Close()
                _con = Nothing
            End If
            ' _con is Nothing here, so the upload id change handler only saves the id to the
            ' database.
            barLastUploadId.EditValue = con.LastUploadId
            _tvb.LoadEnums(con.NMConnection_Parent, NMLogic.DatabaseConnection.GetConnectionEnumType(con))
            _con = CType(ServiceFuncs.ServiceBase.MsgConnectionSourceHandler.GetnewConnection(con.NMConnection_Parent, Nothing), LogicServiceFuncs.IDatabaseMsgSourceCon)
            If Not _con Is Nothing Then
                _con.ServiceFuncs = Me
                _con.Debugger = NMApp.Debugging.MessageServiceDebugger.This
                _con.Sow = _sow
                NMApp.Debugging.MessageServiceDebugger.This.DelegateForm = Me
                barStart.Enabled = True
                barEnd.Enabled = False
                ' The Decoder is refreshed only after the tree is reloaded for the new connection,
                ' so it sees that connection's map items.
                _Decoder.Refresh()
            End If
            _tvb.SelectTop()
            tvMapp.ExpandAll()
            Barsettings.Enabled = True
        Else
            Barsettings.Enabled = False
        End If
    End Sub

    Private Sub tvMapp_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMapp.AfterSelect
        MapItemBindingSource.DataSource = _tvb.SelectedItem
    End Sub

    Private Sub Barsettings_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Barsettings.ItemClick
        Dim con As DAL.OBJ.DBSourceConnection = CType(BarConnection.EditValue, DAL.OBJ.DBSourceConnection)
        If Not con Is Nothing Then
            Dim a As New frmDataBaseConnection(con.NMConnection_Parent)
            If a.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Setting the editor value raises its change handler, which saves the id and
                ' passes it to the open connection.
                barLastUploadId.EditValue = a.DBSourceConnection.LastUploadId
            End If
        End If
    End Sub

    Private Sub BarSaveDB_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSaveDB.ItemClick
        ' EndEdit commits the value still being edited into the selected MapItem, otherwise
        ' validation and saving would miss it.
        MapItemBindingSource.EndEdit()
        If _tvb.IsValid Then
            _tvb.SaveAll()
            MsgBox("Data Saved")
        Else
            MsgBox(_tvb.Error)
        End If

    End Sub

    Private Sub barStart_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barStart.ItemClick
        If Not _con Is Nothing Then
            ' IsTest is set before Open so the connection runs in test mode from its first read.
            _con.IsTest = True
            _con.Open()
            barStart.Enabled = False
            barEnd.Enabled = True
        End If
    End Sub

    Private Sub barEnd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEnd.ItemClick
        If Not _con Is Nothing Then
            _con.Close()
            barStart.Enabled = True
            barEnd.Enabled = False
        End If
    End Sub

    Protected Overrides Sub ShowMessage(msg As String)
        ' Each text line becomes a KeyValueStrings row, and RefreshData makes the grid show the
        ' in-place list change.
        CType(StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings)).Add(New CR.KV.KeyValueStrings(msg))
        gvDebug.RefreshData()
    End Sub

    Private Sub barClearItems_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barClearItems.ItemClick
        CType(StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings)).Clear()
        CType(CurrentMessageBindingSource.DataSource, List(Of DAL.OBJ.CurrentMessage)).Clear()
        gvDebug.RefreshData()
        gvCurrentMessage.RefreshData()
    End Sub

    Public Sub AddDataRow(dr As System.Data.DataRow, con As LogicServiceFuncs.IMessageSourceCon) Implements LogicServiceFuncs.IServiceFunctions.AddDataRow
        ' The raw row is always shown, while the decoded message follows only when Decode returns
        ' something.
        _sow.ActionSub(GetDataRowString(dr))
        ' Decoding uses the parent connection's primary key converted to Integer.
        Dim cm = _Decoder.Decode(dr, CInt(_con.NM_Connection_Parent.PrimaryKey))
        If Not cm Is Nothing Then
            _sow.ActionSub(cm)
        End If

    End Sub

    Private Sub AddtoGrid(msg As Object)
        ' Only a String goes to the debug grid, and any other object is cast to CurrentMessage.
        If msg.GetType() Is GetType(String) Then
            CType(StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings)).Add(New CR.KV.KeyValueStrings(CStr(msg)))
            gvDebug.RefreshData()
        Else
            Dim cm = CType(msg, DAL.OBJ.CurrentMessage)
            CType(CurrentMessageBindingSource.DataSource, List(Of DAL.OBJ.CurrentMessage)).Add(cm)
            gvCurrentMessage.RefreshData()
            ' After each decoded message the connection's current upload id is copied to the
            ' editor, whose change handler saves it back.
            barLastUploadId.EditValue = _con.LastUploadid
        End If
    End Sub
    Private Function GetDataRowString(dr As DataRow) As String
        Dim s As String = ""
        For Each c As DataColumn In dr.Table.Columns
            ' Each column value is followed by a comma, so values 5 and "abc" give "5,abc," with a
            ' trailing comma.
            s &= dr(c.ColumnName) & ","
        Next
        Return s
    End Function

    Public Sub AddMessage(msg As String, con As LogicServiceFuncs.IMessageSourceCon) Implements LogicServiceFuncs.IServiceFunctions.AddMessage
        'not used
    End Sub

    Public Sub AddMessages(lst As List(Of String), con As LogicServiceFuncs.IMessageSourceCon) Implements LogicServiceFuncs.IServiceFunctions.AddMessages
        'not used
    End Sub

    ' The mapping screen keeps no connection list, start-up state or file transfer, so these
    ' service notifications need nothing here.
    Public Sub OnListChange() Implements LogicServiceFuncs.IServiceFunctions.OnListChange
    End Sub
    Public Sub StartupComplete() Implements LogicServiceFuncs.IServiceFunctions.StartupComplete
    End Sub
    Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements LogicServiceFuncs.IServiceFunctions.AfterFileDataReceived
    End Sub

    Public Property Filter As LogicServiceFuncs.IFilter Implements LogicServiceFuncs.IServiceFunctions.Filter
        Get
            ' No filter is used, so the getter always returns Nothing and the setter ignores its
            ' value.
            Return Nothing
        End Get
        Set(value As LogicServiceFuncs.IFilter)
        End Set
    End Property

    Public ReadOnly Property Myaction As Action(Of Object) Implements IActionRunner.Myaction
        Get
            ' Returns a new delegate on each read, and it feeds objects into AddtoGrid just like
            ' RunSub.
            Return Sub(obj) AddtoGrid(obj)
        End Get
    End Property

    Public Property AllowAction As Boolean Implements IActionRunner.AllowAction

    Public Sub RunSub(obj As Object) Implements IActionRunner.RunSub
        AddtoGrid(obj)
    End Sub


    Private Sub barImportone_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barImportone.ItemClick
        If Not _con Is Nothing Then
            ' Fetches a single message; any result comes back through AddDataRow.
            _con.GetOnemessage()
        End If
    End Sub

    Private Sub barLastUploadId_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barLastUploadId.EditValueChanged
        Dim con As DAL.OBJ.DBSourceConnection = BarConnection.EditValue
        If Not con Is Nothing Then
            ' Only the LastUploadId property is saved, so other unsaved connection fields are left
            ' untouched in the database.
            con.LastUploadId = CLng(barLastUploadId.EditValue)
            DAL.OBJ.DBSourceConnection.DB.SaveObjectwithProps(con, New String() {DAL.OBJ.DBSourceConnection.Prop.LastUploadId})
            ' Without an open connection the id is only stored and is not passed to any
            ' connection.
            If Not _con Is Nothing Then
                _con.LastUploadid = con.LastUploadId
            End If
        End If
    End Sub

    Private Sub BarConnection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarConnection.ItemClick
    End Sub

    Private Sub barLastUploadId_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLastUploadId.ItemClick
    End Sub

    ''' <summary>
    ''' Supplies DecoderBase with the map items from the form's tree builder.
    ''' </summary>
    Private Class Decoder : Inherits MsgDecoding.Decoding.DecoderBase
        Private _tvb As MappingFromDB.MappingTVBuilder
        Public Sub New(tvb As MappingFromDB.MappingTVBuilder)
            MyBase.New(False)
            _tvb = tvb
        End Sub

        Protected Overrides Function GetMapParentList() As System.Collections.Generic.List(Of DAL.OBJ.MapItem)
            Dim result As System.Collections.Generic.List(Of DAL.OBJ.MapItem) = Nothing
            If Not _tvb Is Nothing Then
                ' Returns the builder's current list, so edits and reloads in the tree are seen
                ' without a copy, and Nothing comes back when no builder was given.
                result = _tvb.MapItemList
            End If
            Return result
        End Function


    End Class


End Class
