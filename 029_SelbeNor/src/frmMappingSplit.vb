' Hosts a message-mapping workbench. The embedded DbMappControl1 holds map items loaded from the
' database or a map file, and decodes text from txtMessage, an imported file or a live connection
' into CurrentMessage rows shown in gvCm, while status text collects in gvDebug. Picking a
' connection in BarNmCon reloads the map items and builds _connection through setConnection; the
' Start and Close buttons then open and close it. Received strings reach AddMessage or
' AddMessages, go through _sadel, and are decoded by RunSub and appended. The lists behind both
' binding sources are changed in place, so each change is followed by RefreshData on its grid.
Imports NMLogic.LogicServiceFuncs
Imports NMApp.Debugging
Imports DAL.OBJ
Imports ServiceFuncs.ServiceBase
Imports NMApp
Imports DebugSettings
Imports ADebug
Imports CalviLio
Imports DalnoRo
Imports CR.KV
Imports System.IO
Imports MsgDecoding.Decoding
Public Class frmMappingSplit
    Inherits ADebug.DelegateForm
    Implements ALTEVIA.Utilities.IActionRunner
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions
    Implements NMControls.DbMappControl.ILoggerandMessage

    Public Enum ToolBars
        File = 1
        Manipulation = 2
        Messages = 3
    End Enum

    ''' <summary>
    ''' Recent-message history menu whose only override supplies OldMessage.xml as the file name the
    ''' base xmlStringListMenu works with.
    ''' </summary>
    Private Class OldMessagehandler
        Inherits AldaZa.Menu.xmlStringListMenu

        Public Overrides ReadOnly Property sfilename() As String
            Get
                Return "OldMessage.xml"
            End Get
        End Property
    End Class


    Private WithEvents _OldMessagehandler As New OldMessagehandler
    ''' <summary>
    ''' Picking an entry from the history menu puts that text back into txtMessage so it can be
    ''' broken down again.
    ''' </summary>
    Private Sub _OldMessagehandler_Itemselected(ByVal bbi As DevExpress.XtraBars.BarButtonItem, ByVal obj As Object) Handles _OldMessagehandler.Itemselected
        txtMessage.Text = obj.ToString
    End Sub


#Region "Form events"
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
    ''' <summary>
    ''' _sadel is built around this form as its action runner; AddMessage and AddMessages pass every
    ''' received string to it rather than decoding it themselves.
    ''' </summary>
    Private _sadel As New DORMERIX.Utilities.Actionsider(Me)
    Private _connection As NMLogic.LogicServiceFuncs.IMessageSourceCon
    ''' <summary>
    ''' _allowInvoke is cleared before the connection closes, so AllowAction already reports False
    ''' while the form is going away.
    ''' </summary>
    Private Sub frmMappngControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _allowInvoke = False
        If _connection IsNot Nothing Then
            _connection.Close()
        End If
    End Sub
    Private _sow As DORMERIX.Utilities.Actionsider
    Private _allowInvoke As Boolean
    ''' <summary>
    ''' Replaced with a freshly initialised handler on load and again on every connection change in
    ''' setConnection.
    ''' </summary>
    Private _conHandler As New MsgConnectionSourceHandler

    ''' <summary>
    ''' TCP/IP connection variant that turns each received chunk into ASCII text and hands it to the
    ''' Actionsider given at construction, then lets the base class handle the same bytes.
    ''' </summary>
    Private Class MessageIPConnection
        Inherits NMLogic.LogicServiceFuncs.DualPipeTCPIPCon
        Private _sow As DORMERIX.Utilities.Actionsider
        Public Sub New(ByVal IGTcon As NMConnection, ByVal sow As DORMERIX.Utilities.Actionsider)
            MyBase.New(IGTcon)
            LogIPREad = True
            _sow = sow
        End Sub

        Public Overrides Function HandleMessage(ByVal Buffer() As Byte, ByVal bytesread As Integer) As Byte()
            ' Only the first bytesread bytes are decoded, so any bytes beyond them in the buffer
            ' are ignored.
            Dim str As String = System.Text.Encoding.ASCII.GetString(Buffer, 0, bytesread)
            If _sow IsNot Nothing Then
                _sow.ActionSub(str)
            End If
            ' The base result is returned unchanged, so the text hook never alters what the
            ' connection does with the bytes.
            Return MyBase.HandleMessage(Buffer, bytesread)
        End Function
    End Class
    Private Sub frmMappngControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ControlBox = False
        Me.DbMappControl1.Loadme(Me)
        Dim sq As String = ""

        _OldMessagehandler.Init(Me.BarOldMessage, sq)

        ' Both binding sources start with empty lists because ShowMessage, RunSub and the
        ' breakdown handler cast DataSource back to a List and change it directly; without these
        ' lists the casts would give Nothing.
        StringWrapperBindingSource.DataSource = New List(Of KeyValueStrings)
        CustomMapper2.Inst.SetCustomColumns(gvCm, True, True)
        MessageServiceDebugger.This.DelegateForm = Me

        CurrentMessageBindingSource.DataSource = New List(Of CurrentMessage)
        _conHandler = New MsgConnectionSourceHandler
        _conHandler.Init()

        ' Only non-database connections for a message session are offered. The dropdown is sized
        ' to show them all, and the first one is preselected, which raises EditValueChanged to
        ' load its map items and build the connection.
        Dim nmcons As List(Of NMConnection) = DAL.OBJ.NMConnection.DB.GetNonDBNMConnections(ConnectionTargets.MsgSession)
        NMConnectionBindingSource.DataSource = nmcons
        Me.nmConLookup.DropDownRows = nmcons.Count
        If nmcons.Count > 0 Then
            Me.BarNmCon.EditValue = nmcons(0)
        End If
        ' Start begins enabled and Close disabled; the two buttons swap states on each start and
        ' close.
        _allowInvoke = True
        BarStartCommportConnect.Enabled = True
        barCloseCommport.Enabled = False

    End Sub


    ''' <summary>
    ''' ShowDialog returns only when the dialog closes, so DialogResult can be read straight after.
    ''' The chosen name goes into BarFileName and the items load for the currently selected
    ''' connection.
    ''' </summary>
    Private Sub barOpenFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barOpenFile.ItemClick
        Dim frm As New frmOpenMapFile
        frm.ShowDialog(Me)
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.BarFileName.Caption = frm.FileName
            Me.DbMappControl1.LoadFromFile(frm.Directory, frm.FileName, GetNMCON)

        End If
    End Sub


    ''' <summary>
    ''' Nothing happens without map items. After a database load the caption is the literal
    ''' "Database Items", so the name dialog opens blank; otherwise it is preset with the current
    ''' file name.
    ''' </summary>
    Private Sub BarSaveToFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSaveToFile.ItemClick
        If DbMappControl1.HasItems Then
            Dim frm As frmMapFileName
            If Me.BarFileName.Caption = "Database Items" Then
                frm = New frmMapFileName
            Else
                frm = New frmMapFileName(Me.BarFileName.Caption)
            End If
            frm.ShowDialog(Me)
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                DbMappControl1.SaveToMapFile(frm.FileName)
            End If
            frm.Dispose()
        End If

    End Sub

#End Region


#Region "Menu Functions"

    Private Sub barAddPelnolin_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddPelnolin.ItemClick
        DbMappControl1.AddPelnolin(GetNMCON)
    End Sub

    ''' <summary>
    ''' The result list is cleared before decoding, so the grid shows only the latest breakdown. A
    ''' decoded message gets custom info before it is added, and a Nothing result is reported in the
    ''' debug list instead. In both cases the text is recorded in the history menu.
    ''' </summary>
    Private Sub baBreakDownMessage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barBreakDownMessage.ItemClick
        If DbMappControl1.ItemCount = 0 Then
            MsgBox("No Map Items")
            Exit Sub
        End If
        Dim lst As List(Of CurrentMessage) = CurrentMessageBindingSource.DataSource
        lst.Clear()
        Dim cm As CurrentMessage = DbMappControl1.Decode(txtMessage.Text, GetLogger, GetNMCON, Nothing)
        If cm IsNot Nothing Then

            CustomMapper2.Inst.SetCustomInfo(cm)
            lst.Add(cm)
        Else
            Me.ShowMessage("Decode returned Null current message")
        End If

        gvCm.RefreshData()
        Dim strMsg As String = ""
        _OldMessagehandler.AddString(txtMessage.Text, strMsg)

    End Sub

    Private Sub barAddMapItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddMapItem.ItemClick
        DbMappControl1.AddmapItem(BarNmCon.EditValue)
    End Sub

    Private Sub BarDeleteItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDeleteItem.ItemClick
        ' The selected items are deleted only when NMConfirm.Delete returns True.
        If NMConfirm.Delete Then

            DbMappControl1.Deleteselected()

        End If
    End Sub

    Private Sub barShiftRight_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barShiftRight.ItemClick
        DbMappControl1.IncrementByOne()
    End Sub

    Private Sub BarShiftLeft_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarShiftLeft.ItemClick
        DbMappControl1.DecrementByOne()
    End Sub
    ''' <summary>
    ''' Sets the caption that BarSaveToFile_ItemClick checks, reinitialises the decoder with the
    ''' shared debugger and reloads the items for the selected connection.
    ''' </summary>
    Private Sub barGetDB_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barGetDB.ItemClick
        Me.BarFileName.Caption = "Database Items"
        DbMappControl1.InitDecoder(MessageServiceDebugger.This)
        DbMappControl1.LoadMapitems(GetNMCON)
    End Sub

    ''' <summary>
    ''' For items from a file, an existing mapping for the connection must be confirmed with OK: the
    ''' old items are deleted and then the new ones saved. Cancel saves nothing. Otherwise the items
    ''' are saved directly.
    ''' </summary>
    Private Sub BarSaveDB_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSaveDB.ItemClick
        If DbMappControl1.isFileSource Then
            Dim nmcon As NMConnection = GetNMCON
            If DbMappControl1.AreExistingItems(nmcon) Then

                If MsgBox("Do you wish to delete the prvious items mapped for this connection ?", MsgBoxStyle.OkCancel) = vbOK Then
                    DbMappControl1.DeleteExisting(nmcon)
                    DbMappControl1.SaveToDatabase()
                End If
            Else
                DbMappControl1.SaveToDatabase()
            End If
        Else
            DbMappControl1.SaveToDatabase()
        End If
    End Sub
#End Region

#Region "Threaded Messages"
    ''' <summary>
    ''' Returns a delegate that forwards each object to RunSub, so invoking the runner's action ends
    ''' in the same decode path.
    ''' </summary>
    Public ReadOnly Property Myaction As Action(Of Object) Implements ALTEVIA.Utilities.IActionRunner.Myaction
        Get
            Return Sub(ByVal obj As Object)
                       RunSub(obj)
                   End Sub
        End Get
    End Property
#End Region

#Region "Threaded Messages"
    ''' <summary>
    ''' Unlike the manual breakdown, this does not clear the list, so live messages accumulate in
    ''' gvCm. It uses the two-argument Decode.
    ''' </summary>
    Public Sub RunSub(ByVal obj As Object) Implements ALTEVIA.Utilities.IActionRunner.RunSub
        Dim lst As List(Of CurrentMessage) = CurrentMessageBindingSource.DataSource
        Dim msg As String = CType(obj, String)
        Dim cm As CurrentMessage = DbMappControl1.Decode(msg, GetLogger)
        If cm IsNot Nothing Then

            CustomMapper2.Inst.SetCustomInfo(cm)
            lst.Add(cm)
            gvCm.RefreshData()
        Else
            Me.ShowMessage("Decode returned Null current message")
        End If
    End Sub
    ''' <summary>
    ''' Mirrors _allowInvoke: True after load or Start, False after Close or while the form closes.
    ''' </summary>
    Public Property AllowAction() As Boolean Implements ALTEVIA.Utilities.IActionRunner.AllowAction

        Get
            Return _allowInvoke
        End Get
        Set(ByVal value As Boolean)
            _allowInvoke = value
        End Set
    End Property
#End Region

#Region "Show Message"
    ''' <summary>
    ''' Debug text is appended to the list behind StringWrapperBindingSource. It piles up in gvDebug
    ''' until Clear, Start or Import empties it.
    ''' </summary>
    Protected Overloads Overrides Sub ShowMessage(ByVal msg As String)
        Dim lst As List(Of KeyValueStrings) = StringWrapperBindingSource.DataSource
        lst.Add(New KeyValueStrings(msg))
        gvDebug.RefreshData()
    End Sub
#End Region

#Region "Service Functions"
    ''' <summary>
    ''' Data rows are ignored; only string messages are decoded here.
    ''' </summary>
    Public Sub AddDataRow(ByVal dr As System.Data.DataRow, ByVal con As NMLogic.LogicServiceFuncs.IMessageSourceCon) Implements NMLogic.LogicServiceFuncs.IServiceFunctions.AddDataRow
    End Sub

    Public Sub AddMessage(ByVal msg As String, ByVal con As NMLogic.LogicServiceFuncs.IMessageSourceCon) Implements NMLogic.LogicServiceFuncs.IServiceFunctions.AddMessage
        _sadel.ActionSub(msg)
    End Sub


    ''' <summary>
    ''' Strings are forwarded one by one in list order, so they reach the grid in the order
    ''' received.
    ''' </summary>
    Public Sub AddMessages(ByVal lst As System.Collections.Generic.List(Of String), ByVal con As NMLogic.LogicServiceFuncs.IMessageSourceCon) Implements NMLogic.LogicServiceFuncs.IServiceFunctions.AddMessages
        Dim clst As List(Of CurrentMessage) = CurrentMessageBindingSource.DataSource
        For Each s As String In lst
            _sadel.ActionSub(s)
        Next
    End Sub

    ' The workbench keeps no connection list, start-up state or file transfer, so these
    ' service notifications need nothing here.
    Public Sub OnListChange() Implements NMLogic.LogicServiceFuncs.IServiceFunctions.OnListChange
    End Sub
    Public Sub StartupComplete() Implements NMLogic.LogicServiceFuncs.IServiceFunctions.StartupComplete
    End Sub
    Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements NMLogic.LogicServiceFuncs.IServiceFunctions.AfterFileDataReceived
    End Sub

    Public Property Filter() As NMLogic.LogicServiceFuncs.IFilter Implements NMLogic.LogicServiceFuncs.IServiceFunctions.Filter
        Get

        End Get
        Set(ByVal value As NMLogic.LogicServiceFuncs.IFilter)

        End Set
    End Property
    ''' <summary>
    ''' Points the shared debugger at this form again before returning it, so decode logging is tied
    ''' to this form even if the debugger was pointed elsewhere.
    ''' </summary>
    Private Function GetLogger() As DebugSettings.IDebugWriter
        MessageServiceDebugger.This.DelegateForm = Me
        Return MessageServiceDebugger.This
    End Function
#End Region
#Region "Import File"

    ''' <summary>
    ''' Nothing is imported without map items. The dialog opens in the folder of the last imported
    ''' file, taken from barImportFileName.Caption.
    ''' </summary>
    Private Sub BarImportFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarImportFile.ItemClick
        Dim f As New OpenFileDialog
        Dim strFile As String = Me.barImportFileName.Caption
        If DbMappControl1.ItemCount = 0 Then
            MsgBox("No Map Items")
            Exit Sub
        End If
        Dim fc As New FileInfo(strFile)
        f.InitialDirectory = fc.DirectoryName & "\"
        ' Example: a caption of C:\Data\msgs.txt gives InitialDirectory C:\Data\ and FileName
        ' msgs.txt, so only the bare name is preselected.
        f.FileName = strFile.Replace(f.InitialDirectory, "")
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            CType(StringWrapperBindingSource.DataSource, List(Of KeyValueStrings)).Clear()
            gvDebug.RefreshData()

            Me.barImportFileName.Caption = f.FileName
            Dim lst As List(Of CurrentMessage) = DbMappControl1.DeocodeFile(f.FileName, GetLogger)
            For Each c As CurrentMessage In lst
                CustomMapper2.Inst.SetCustomInfo(c)
            Next
            ' The returned list replaces the grid's source instead of being appended. Later RunSub
            ' and breakdown calls then cast and change this list.
            Me.CurrentMessageBindingSource.DataSource = lst
            gvCm.RefreshData()
        End If
    End Sub
#End Region
#Region "Comm port communication"
    ''' <summary>
    ''' A new handler is built for each selection. The returned connection is wired to the shared
    ''' debugger, the sow action, direct receive logging and this form as its service functions. It
    ''' is only built here; opening waits for Start.
    ''' </summary>
    Private Function setConnection(ByVal nmcon As NMConnection)
        If nmcon IsNot Nothing Then

            _conHandler = New MsgConnectionSourceHandler
            _conHandler.Init()
            _connection = _conHandler.GetConnection(nmcon)

            _connection.Debugger = MessageServiceDebugger.This
            MessageServiceDebugger.This.DelegateForm = Me
            _connection.Sow = _sow
            _connection.LogReceiveDirect = True
            _connection.ServiceFuncs = Me
        End If
    End Function


#Region "Device Parameter"

    ''' <summary>
    ''' Edits the parent NMConnection of the current connection and saves it to the database only on
    ''' OK; with no connection it does nothing.
    ''' </summary>
    Private Sub Barsettings_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Barsettings.ItemClick
        If _connection Is Nothing Then
            Exit Sub
        End If
        Dim nmcon As NMConnection = _connection.NM_Connection_Parent
        Dim frm As New frmNMConnectionEdit
        frm.SetObject(nmcon)
        frm.ShowDialog()
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            NMConnection.DB.SaveObject(nmcon)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until a connection exists. Start locks the connection picker while the
    ''' connection is open, clears the debug list and then opens the connection.
    ''' </summary>
    Private Sub BarStartCommportConnect_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarStartCommportConnect.ItemClick
        If _connection Is Nothing Then
            Exit Sub
        End If
        Me._allowInvoke = True
        Me.BarStartCommportConnect.Enabled = False
        barCloseCommport.Enabled = True
        BarNmCon.Enabled = False
        CType(StringWrapperBindingSource.DataSource, List(Of KeyValueStrings)).Clear()
        gvDebug.RefreshData()
        _connection.Open()
    End Sub

    ''' <summary>
    ''' Reverses Start: actions stop being allowed before the connection closes, then Start and the
    ''' picker are enabled again.
    ''' </summary>
    Private Sub barCloseCommport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCloseCommport.ItemClick
        _allowInvoke = False
        _connection.Close()

        BarStartCommportConnect.Enabled = True
        BarNmCon.Enabled = True
        barCloseCommport.Enabled = False
    End Sub

    Private Sub bchUseTP_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

    End Sub

    ''' <summary>
    ''' Each new selection reloads the decoder and map items for that connection and rebuilds
    ''' _connection. A cleared selection leaves everything as it was.
    ''' </summary>
    Private Sub BarNmCon_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarNmCon.EditValueChanged
        Dim nmcon As NMConnection = BarNmCon.EditValue
        If nmcon IsNot Nothing Then
            DbMappControl1.InitDecoder(MessageServiceDebugger.This)
            DbMappControl1.LoadMapitems(BarNmCon.EditValue)

            Me.setConnection(nmcon)
        End If
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' The selected connection, or Nothing when none is picked; many handlers pass it straight to
    ''' DbMappControl1.
    ''' </summary>
    Public ReadOnly Property GetNMCON() As NMConnection
        Get
            Return BarNmCon.EditValue
        End Get
    End Property

    ''' <summary>
    ''' These ILoggerandMessage members give DbMappControl1 the current message text and the shared
    ''' debugger, and report EnableOneMap as True.
    ''' </summary>
    Public ReadOnly Property Message() As String Implements NMControls.DbMappControl.ILoggerandMessage.Message
        Get
            Return txtMessage.Text
        End Get
    End Property

    Public ReadOnly Property Logger() As DebugSettings.IDebugBase Implements NMControls.DbMappControl.ILoggerandMessage.Logger
        Get
            Return MessageServiceDebugger.This
        End Get
    End Property

    Public ReadOnly Property EnableOneMap() As Boolean Implements NMControls.DbMappControl.ILoggerandMessage.EnableOneMap
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Empties both grids. The message list is cleared through the binding source, so whichever
    ''' list is currently behind it is emptied.
    ''' </summary>
    Private Sub barClear_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barClear.ItemClick
        CType(StringWrapperBindingSource.DataSource, List(Of KeyValueStrings)).Clear()
        gvDebug.RefreshData()
        Me.CurrentMessageBindingSource.Clear()
        gvCm.RefreshData()
    End Sub

    Private Sub barInsertMapItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barInsertMapItem.ItemClick
        DbMappControl1.InsertmapItem(BarNmCon.EditValue)
    End Sub

    Private Sub barAddTop_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddTop.ItemClick
        DbMappControl1.AddTopItem(BarNmCon.EditValue)
    End Sub

    ''' <summary>
    ''' Replaces the grid's source with a new list holding just cm, or an empty list when cm is
    ''' Nothing, so the source can still be cast and appended to later.
    ''' </summary>
    Public Sub SetDatasource(ByVal cm As CurrentMessage) Implements NMControls.DbMappControl.ILoggerandMessage.SetDatasource
        Dim lst As New List(Of CurrentMessage)
        If cm IsNot Nothing Then
            lst.Add(cm)
        End If
        Me.CurrentMessageBindingSource.DataSource = lst
        gvCm.RefreshData()
    End Sub

    ''' <summary>
    ''' Reloads the decoder's dictionaries and logs a confirmation line in the debug list.
    ''' </summary>
    Private Sub barRefresh_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRefresh.ItemClick
        DbMappControl1.RefreshDecoder()
        CType(StringWrapperBindingSource.DataSource, List(Of KeyValueStrings)).Add(New KeyValueStrings("All dictionaries refreshed"))
        gvDebug.RefreshData()
    End Sub
End Class
