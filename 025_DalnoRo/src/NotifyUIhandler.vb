' Drives a form that moves notification events and groups between source and target grids. It
' works on a working UserAvailUpdate, obtained from CloneMeEvents, using a NotifyHandler. Load
' fills the handler's caches and binds the grids. Each grid click changes the working object
' through the handler and then calls SetdataSources, which rebinds all four lists. OnSave copies
' the working strings onto the original object. The form supplies its grids, binding sources and
' bar item through IFrmControl.
Imports DevExpress.XtraGrid
Imports DAL

Friend Class NotifyUIhandler
    ''' <summary>
    ''' The grids and the add-all button are taken from the form here, so WithEvents wires the Click
    ''' handlers below as soon as they are assigned.
    ''' </summary>
    Public Sub New(frm As NotifyUIhandler.IFrmControl, usa As DAL.OBJ.UserAvailUpdate)
        MyBase.New()
        _frm = frm
        gvNotifyEventSource = frm.gvNotifyEventSource
        gvNotifyGroupTarget = frm.gvNotifyGroupTarget
        gvNotifyGroupSource = frm.gvNotifyGroupSource
        gvNotifyEventTarget = frm.gvNotifyEventTarget
        barAddAllNots = frm.barAddAllNots
        _oldUsa = usa
        Dim usaNew As DAL.OBJ.UserAvailUpdate = New DAL.OBJ.UserAvailUpdate
        usaNew.NotifyEvents = usa.NotifyEvents
        usaNew.NotifyGroups = usa.NotifyGroups
        usaNew = usa.CloneMeEvents
        ' All edits go to _newusa; _oldUsa only gets them when OnSave copies them across.
        _newusa = usaNew
        _nh = New NotifyHandler
    End Sub

#Region "fields"
    Friend WithEvents gvNotifyGroupSource As Views.Grid.GridView
    Friend WithEvents gvNotifyGroupTarget As Views.Grid.GridView
    Friend WithEvents gvNotifyEventSource As Views.Grid.GridView
    Friend WithEvents gvNotifyEventTarget As Views.Grid.GridView
    Private _nh As NotifyHandler
    Private _oldUsa As DAL.OBJ.UserAvailUpdate
    Private _bloaded As Boolean = False
    Private _newusa As DAL.OBJ.UserAvailUpdate
    Private _frm As NotifyUIhandler.IFrmControl

#End Region

    ''' <summary>
    ''' The caches must be filled before SetdataSources queries the handler.
    ''' </summary>
    Public Sub Load()
        _nh.Init()

        gvNotifyEventSource.Columns(0).Caption = NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.NotifyEvent)
        gvNotifyEventTarget.Columns(0).Caption = NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.NotifyEvent)

        gvNotifyGroupSource.Columns(0).Caption = NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.NotifyGroup)()
        gvNotifyGroupTarget.Columns(0).Caption = NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.NotifyGroup)()
        SetdataSources(frmLoginWizard.Stage.NotificationGroups)
        _bloaded = True
    End Sub
    ''' <summary>
    ''' All four binding sources are replaced with fresh lists on each call, and the grids are
    ''' refreshed, so a single change to events or groups updates both panes.
    ''' </summary>
    Public Sub SetdataSources(cs As frmLoginWizard.Stage)
        Dim usa As DAL.OBJ.UserAvailUpdate = _newusa

        _frm.NotifyEventSourceBindingSource.DataSource = _nh.GetSourceEvents(usa)
        _frm.NotifyEventTargetBindingSource.DataSource = _nh.GetTargetEvents(usa)
        gvNotifyEventSource.RefreshData()
        gvNotifyEventTarget.RefreshData()

        _frm.NotifyGroupTargetBindingSource.DataSource = _nh.GetTargetGroups(usa)
        _frm.NotifyGroupSourceBindingSource.DataSource = _nh.GetSourceGroups(usa)
        gvNotifyGroupSource.RefreshData()
        gvNotifyGroupTarget.RefreshData()
        ' Add-all stays enabled while any cached event is still unchosen.
        barAddAllNots.Enabled = Not _nh.AllNeChosen(usa)
    End Sub

    Public ReadOnly Property GetOldUsa As DAL.OBJ.UserAvailUpdate
        Get
            Return _oldUsa
        End Get
    End Property

    Public ReadOnly Property GetNewUsa As DAL.OBJ.UserAvailUpdate
        Get
            Return _newusa
        End Get
    End Property

    Public Sub AddNotifyEvent()
        _nh.AddNe(NotifyEventSource, GetNewUsa)
        SetdataSources(frmLoginWizard.Stage.Notifications)
    End Sub
    Public Sub RemoveNotifyEvent()
        _nh.RemoveNe(NotifyEventTarget, GetNewUsa)
        SetdataSources(frmLoginWizard.Stage.Notifications)
    End Sub


    Public Sub AddNotifyGroup()
        _nh.AddNG(NotifyGroupSource, GetNewUsa)
        SetdataSources(frmLoginWizard.Stage.NotificationGroups)
    End Sub

    Public Sub RemoveNotifyGroup()
        _nh.RemoveNG(NotifyGroupTarget, GetNewUsa)
        SetdataSources(frmLoginWizard.Stage.NotificationGroups)
    End Sub
    ''' <summary>
    ''' Each of these returns the focused row of its grid as the matching business object.
    ''' </summary>
    Private Function NotifyGroupSource() As OBJ.NotifyGroup
        Return gvNotifyGroupSource.GetRow(gvNotifyGroupSource.FocusedRowHandle)
    End Function
    Private Function NotifyGroupTarget() As OBJ.NotifyGroup
        Return gvNotifyGroupTarget.GetRow(gvNotifyGroupTarget.FocusedRowHandle)
    End Function
    Private Function NotifyEventSource() As OBJ.NotifyEvent
        Return gvNotifyEventSource.GetRow(gvNotifyEventSource.FocusedRowHandle)
    End Function
    Private Function NotifyEventTarget() As OBJ.NotifyEvent
        Return gvNotifyEventTarget.GetRow(gvNotifyEventTarget.FocusedRowHandle)
    End Function
    ''' <summary>
    ''' A single click on a row moves it: source clicks add the item and target clicks remove it.
    ''' </summary>
    Private Sub gvNotifyEventSource_Click(sender As Object, e As EventArgs) Handles gvNotifyEventSource.Click
        AddNotifyEvent()
    End Sub

    Private Sub gvNotifyEventTarget_Click(sender As Object, e As EventArgs) Handles gvNotifyEventTarget.Click
        RemoveNotifyEvent()

    End Sub

    Private Sub gvNotifyGroupSource_Click(sender As Object, e As EventArgs) Handles gvNotifyGroupSource.Click
        AddNotifyGroup()
    End Sub

    Private Sub gvNotifyGroupTarget_Click(sender As Object, e As EventArgs) Handles gvNotifyGroupTarget.Click
        RemoveNotifyGroup()
    End Sub
    Public Sub OnSave()
        OnSave(_oldUsa)
    End Sub

    ''' <summary>
    ''' The group string is rebuilt first because adding all events or changing groups can leave it
    ''' out of date; the event list is then rebuilt from the copied key string.
    ''' </summary>
    Public Sub OnSave(oldUsa As OBJ.UserAvailUpdate)
        Dim usa = GetNewUsa
        _nh.UpdateUaOnSave(usa)
        oldUsa.NotifyEvents = _newusa.NotifyEvents
        oldUsa.NotifyGroups = _newusa.NotifyGroups
        oldUsa.NotifyEvent_List = _nh.GetTargetEvents(oldUsa)
    End Sub
    Private barAddAllNots As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The stage is passed through to SetdataSources.
    ''' </summary>
    Public Sub AddAllNotifyEvents(_currentStage As frmLoginWizard.Stage)
        _nh.AddAllNe(GetNewUsa)
        SetdataSources(_currentStage)
    End Sub

    ''' <summary>
    ''' The form implements this interface so the handler can reach its grids, binding sources and
    ''' bar items without depending on the form class.
    ''' </summary>
    Interface IFrmControl
        ReadOnly Property NotifyGroupSourceBindingSource As BindingSource

        ReadOnly Property NotifyGroupTargetBindingSource As BindingSource


        ReadOnly Property gvNotifyGroupSource As Views.Grid.GridView

        ReadOnly Property gvNotifyGroupTarget As Views.Grid.GridView
        ReadOnly Property NotifyEventTargetBindingSource As BindingSource
        ReadOnly Property NotifyEventSourceBindingSource As BindingSource

        ReadOnly Property gvNotifyEventTarget As Views.Grid.GridView
        ReadOnly Property gvNotifyEventSource As Views.Grid.GridView

        ReadOnly Property barchkViewGroups As DevExpress.XtraBars.BarCheckItem
        ReadOnly Property barAddAllNots As DevExpress.XtraBars.BarButtonItem
    End Interface
End Class
