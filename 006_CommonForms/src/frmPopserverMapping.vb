' A form for editing the database mapping items used to decode one POP3 message. The message text
' sits in an editable box, and the toolbar buttons hand each action to the embedded mapping
' control. That control can call back through the logger-and-message interface this form
' implements. The constructor keeps the POP3 settings, and the load handler uses their connection
' to set up the decoder and load the map items. Messages sent to ShowMessage are added as rows to
' a log grid.
Imports MsgDecoding

Public Class frmPopserverMapping
    Inherits ADebug.DelegateForm
    Implements NMControls.DbMappControl.ILoggerandMessage

    Private _settings As NMLogic.Emails.Pop3.Settings

    Public ReadOnly Property Message As String Implements NMControls.DbMappControl.ILoggerandMessage.Message
        Get
            Return tbMessage.Text
        End Get
    End Property

    Public ReadOnly Property Logger As DebugSettings.IDebugBase Implements NMControls.DbMappControl.ILoggerandMessage.Logger
        Get
            Return NMApp.Debugging.MessageServiceDebugger.This
        End Get
    End Property

    Public ReadOnly Property EnableOneMap As Boolean Implements NMControls.DbMappControl.ILoggerandMessage.EnableOneMap
        Get
            Return True
        End Get
    End Property

    Public Sub New(settings As NMLogic.Emails.Pop3.Settings, p3 As TComm.POP3Message)

        ' This call is required by the designer.
        InitializeComponent()
        ' Gives the grid an empty list before Load runs; Load assigns a fresh one again.
        CurrentMessageBindingSource.DataSource = New List(Of DAL.OBJ.CurrentMessage)
        tbMessage.Text = p3.Message
        _settings = settings
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Initialise Database Mappings. check the 
    Private Sub barbreakdown_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbreakdown.ItemClick

        Dim Msg = tbMessage.Text
        ' Decodes the text as it stands in the box, so any edits to the original POP3 message are
        ' used; the bound MessageWithItem list is passed in as well.
        Dim cm As DAL.OBJ.CurrentMessage = DbMappControl1.Decode(Msg, GetLogger, _settings.NMConnection, MessageWithItemBindingSource.DataSource)
        ' The getcm setter turns a Nothing result into an empty CurrentMessage before binding.
        getcm = cm
        GridView2.RefreshData()


    End Sub

    Private Sub frmPopserverMapping_Load(sender As Object, e As EventArgs) Handles Me.Load
        StringWrapperBindingSource.DataSource = New List(Of CR.KV.KeyValueStrings)
        MessageWithItemBindingSource.DataSource = New List(Of MsgDecoding.Decoding.MessageWithItem)
        CurrentMessageBindingSource.DataSource = New List(Of DAL.OBJ.CurrentMessage)
        ' Order of setup: the logger is pointed at this form, then the control receives the form
        ' and the decoder logger, and finally the map items from the settings' connection.
        GetLogger.DelegateForm = Me
        DbMappControl1.Loadme(Me)
        DbMappControl1.InitDecoder(GetLogger)
        DbMappControl1.LoadMapitems(_settings.NMConnection)
        ' Logging is switched on only after setup and switched off again by barExit before
        ' closing.
        AllowLog = True
    End Sub

    Private ReadOnly Property GetLogger As DebugSettings.IDebugWriter
        Get
            Return NMApp.Debugging.MessageServiceDebugger.This
        End Get
    End Property

    Private Property getcm As DAL.OBJ.CurrentMessage
        Get
            Return CurrentMessageBindingSource.DataSource
        End Get
        Set(value As DAL.OBJ.CurrentMessage)
            If value Is Nothing Then value = New DAL.OBJ.CurrentMessage
            CurrentMessageBindingSource.DataSource = value
        End Set
    End Property
    
    Public Sub SetDatasource(cm As DAL.OBJ.CurrentMessage) Implements NMControls.DbMappControl.ILoggerandMessage.SetDatasource
        ' Wraps the single message in a one-item list for the grid; Nothing gives an empty list,
        ' which clears the grid.
        Dim currentmessages As New List(Of DAL.OBJ.CurrentMessage)
        If cm IsNot Nothing Then
            currentmessages.Add(cm)
        End If
        CurrentMessageBindingSource.DataSource = currentmessages
        GridView2.RefreshData()
    End Sub
   
    Private Sub barAddMapItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAdditem.ItemClick
        DbMappControl1.AddmapItem(Nothing)
    End Sub

    Private Sub BarDeleteItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick

        DbMappControl1.Deleteselected()
    End Sub

    Private Sub BarSaveDB_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        DbMappControl1.SaveToDatabase()
        ' The service forwards POP3 mail by the map items in this file (Pop3DirectMessageHandler).
        Dim serr As String = ""
        ' After the map items are saved to the database, they are serialised as well; any error
        ' text left in serr is not checked here.
        MsgDecoding.Pop3MappingSerialiser.Inst.Serialise(serr)
    End Sub

    Private Sub BarAddTop_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddToplevel.ItemClick
        DbMappControl1.AddTopItem(_settings.NMConnection)
    End Sub

    Private Sub barInsertMapItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barInsert.ItemClick
        DbMappControl1.InsertmapItem(Nothing)
    End Sub

    Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        AllowLog = False
        Me.Close()
    End Sub
    Public Sub AddLogMsg(str As String)
        ' Relies on the data source still being the KeyValueStrings list assigned in Load.
        CType(StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings)).Add(New CR.KV.KeyValueStrings(str))
        gvMessage.RefreshData()
    End Sub

    Protected Overrides Sub ShowMessage(msg As String)
        ' Base-class messages are appended to the log grid.
        AddLogMsg(msg)
    End Sub

  
End Class
