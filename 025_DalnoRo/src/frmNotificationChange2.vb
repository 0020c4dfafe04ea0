' Edits which notification groups and notification events a user receives, starting from the
' UserAvailUpdate passed in. One of two stages is shown at a time, and the ribbon's add, remove
' and add-all buttons act on whichever stage is current. The form keeps only the stage and a
' loaded flag; data work goes to a NotifyUIhandler, which receives the form itself and reaches its
' grids, binding sources and bar items through the IFrmControl properties. Each add or remove is
' followed by rebinding the grids for the current stage.
Imports DAL.OBJ
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Public Class frmNotificationChange2
    Implements NotifyUIhandler.IFrmControl

    ''' <summary>
    ''' Decides which panel is visible and what add and remove act on; only the view toggle changes
    ''' it, flipping between the two stage values.
    ''' </summary>
    Private _currentStage As frmLoginWizard.Stage = frmLoginWizard.Stage.NotificationGroups
    Private _nh As NotifyUIhandler
    ''' <summary>
    ''' Stays False until Load finishes, so the view toggle ignores check changes raised during
    ''' setup.
    ''' </summary>
    Private _bloaded As Boolean = False

    ''' <summary>
    ''' The handler gets this form as its IFrmControl so it can reach the controls exposed below; it
    ''' touches no data until Load calls its Load.
    ''' </summary>
    Public Sub New(usa As DAL.OBJ.UserAvailUpdate)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _nh = New NotifyUIhandler(Me, usa)
    End Sub

    ''' <summary>
    ''' Shows the panel for the current stage and relabels the shared ribbon buttons to match. The
    ''' view toggle always names and pictures the other stage: in the groups stage it reads "View"
    ''' plus the plural event name, because clicking it switches to events.
    ''' </summary>
    Public Sub SetVisibleStage()
        Select Case _currentStage
            Case frmLoginWizard.Stage.NotificationGroups
                tlpnotgrop.Visible = True
                tlpNots.Visible = False
                barAdd.LargeGlyph = My.Resources.Chart_1
                barAdd.Caption = "Add " & NMApp.ObjectNames.GetName(Of DAL.OBJ.NotifyGroup)()
                BarRemove.Caption = "Remove " & NMApp.ObjectNames.GetName(Of DAL.OBJ.NotifyGroup)()
                barAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BarRemove.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                barAddAllNots.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                barchkViewGroups.LargeGlyph = My.Resources._Option
                barchkViewGroups.Caption = "View " & NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.NotifyEvent)()
                ' Fills the client area below the ribbon, leaving two pixels; only the groups
                ' panel is sized here.
                tlpnotgrop.Height = Me.ClientRectangle.Height - RibbonControl1.Height - 2

            Case frmLoginWizard.Stage.Notifications
                tlpnotgrop.Visible = False
                tlpNots.Visible = True
                barAdd.LargeGlyph = My.Resources._Option
                barAdd.Caption = "Add " & NMApp.ObjectNames.GetName(Of DAL.OBJ.NotifyEvent)()
                BarRemove.Caption = "Remove " & NMApp.ObjectNames.GetName(Of DAL.OBJ.NotifyEvent)()
                barAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BarRemove.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                barAddAllNots.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                barchkViewGroups.Caption = "View " & NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.NotifyGroup)()
                barchkViewGroups.LargeGlyph = My.Resources.Chart_1
        End Select
    End Sub

    ''' <summary>
    ''' The handler loads first so data exists before the stage layout is applied; the flag is
    ''' raised last so toggle events during setup are ignored.
    ''' </summary>
    Private Sub frmNotificationChanger_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        _nh.Load()
        SetVisibleStage()
        _bloaded = True
    End Sub


    ''' <summary>
    ''' These read-only properties hand the designer's binding sources, grid views and bar items to
    ''' NotifyUIhandler through IFrmControl; they add no logic.
    ''' </summary>
    Private ReadOnly Property IButtonConnectionHandler_NotifyGroupSourceBindingSource As BindingSource Implements NotifyUIhandler.IFrmControl.NotifyGroupSourceBindingSource
        Get
            Return Me.NotifyGroupSourceBindingSource
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_NotifyGroupTargetBindingSource As BindingSource Implements NotifyUIhandler.IFrmControl.NotifyGroupTargetBindingSource
        Get
            Return Me.NotifyGroupTargetBindingSource
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_gvNotifyGroupSource As GridView Implements NotifyUIhandler.IFrmControl.gvNotifyGroupSource
        Get
            Return Me.gvNotifyGroupSource
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_gvNotifyGroupTarget As GridView Implements NotifyUIhandler.IFrmControl.gvNotifyGroupTarget
        Get
            Return Me.gvNotifyGroupTarget
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_NotifyEventTargetBindingSource As BindingSource Implements NotifyUIhandler.IFrmControl.NotifyEventTargetBindingSource
        Get
            Return Me.NotifyEventTargetBindingSource
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_NotifyEventSourceBindingSource As BindingSource Implements NotifyUIhandler.IFrmControl.NotifyEventSourceBindingSource
        Get
            Return Me.NotifyEventSourceBindingSource
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_gvNotifyEventTarget As DevExpress.XtraGrid.Views.Grid.GridView Implements NotifyUIhandler.IFrmControl.gvNotifyEventTarget
        Get
            Return Me.gvNotifyEventTarget
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_gvNotifyEventSource As DevExpress.XtraGrid.Views.Grid.GridView Implements NotifyUIhandler.IFrmControl.gvNotifyEventSource
        Get
            Return Me.gvNotifyEventSource
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_barchkViewGroups As DevExpress.XtraBars.BarCheckItem Implements NotifyUIhandler.IFrmControl.barchkViewGroups
        Get
            Return Me.barchkViewGroups
        End Get
    End Property

    Private ReadOnly Property IButtonConnectionHandler_barAddAllNots As DevExpress.XtraBars.BarButtonItem Implements NotifyUIhandler.IFrmControl.barAddAllNots
        Get
            Return Me.barAddAllNots
        End Get
    End Property

    ''' <summary>
    ''' Flips to the other stage, then relays out and rebinds the grids for it. Before Load has
    ''' finished it returns at once, so the stage cannot drift from what is shown.
    ''' </summary>
    Private Sub barchkViewGroups_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barchkViewGroups.CheckedChanged
        If _bloaded = False Then Exit Sub
        If _currentStage = frmLoginWizard.Stage.Notifications Then
            _currentStage = frmLoginWizard.Stage.NotificationGroups
        Else
            _currentStage = frmLoginWizard.Stage.Notifications
        End If
        SetVisibleStage()
        _nh.SetdataSources(_currentStage)
    End Sub

    ''' <summary>
    ''' Adds a group or an event depending on stage, then rebinds so the grids show the change.
    ''' </summary>
    Private Sub barAdd_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAdd.ItemClick
        Select Case _currentStage
            Case frmLoginWizard.Stage.NotificationGroups
                _nh.AddNotifyGroup()
            Case frmLoginWizard.Stage.Notifications
                _nh.AddNotifyEvent()
        End Select
        _nh.SetdataSources(_currentStage)
    End Sub

    ''' <summary>
    ''' Same dispatch as Add, for removal, followed by the same rebind.
    ''' </summary>
    Private Sub BarRemove_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarRemove.ItemClick
        Select Case _currentStage
            Case frmLoginWizard.Stage.NotificationGroups
                _nh.RemoveNotifyGroup()
            Case frmLoginWizard.Stage.Notifications
                _nh.RemoveNotifyEvent()
        End Select
        _nh.SetdataSources(_currentStage)
    End Sub

    ''' <summary>
    ''' Checks run in order. With no connection it stops with a message. If NotifyEvents on the new
    ''' user object is empty, it stops with a prompt. Only then is the handler told to save.
    ''' </summary>
    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then
            MsgBox("No Connection")
            Exit Sub
        End If

        If _nh.GetNewUsa.NotifyEvents = "" Then
            MsgBox("Please select at least one Notification Event", MsgBoxStyle.OkOnly, "SelbeNor")
            Exit Sub
        End If

        _nh.OnSave()
        ' The old user object's LoginStatus records what was saved: rules when saving from the
        ' groups stage, notifications from the events stage.
        If _currentStage = frmLoginWizard.Stage.NotificationGroups Then
            _nh.GetOldUsa.LoginStatus = NMApp.Users.LoginStatus.usrChangeRules
        Else
            _nh.GetOldUsa.LoginStatus = NMApp.Users.LoginStatus.usrChangeNots
        End If

        ' On a modally shown form this closes it and returns OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Returns Cancel and closes without calling OnSave.
    ''' </summary>
    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes the current stage to the handler; unlike Add and Remove, no rebind call follows here.
    ''' </summary>
    Private Sub barAddAll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddAllNots.ItemClick
        _nh.AddAllNotifyEvents(_currentStage)

    End Sub
End Class
