' Runs a staged login wizard in which a user picks notification groups, then zones, then one
' device per device type, and saves the result as a pending login. The form keeps a
' UserAvailUpdate as the DataSource of its binding source. NGHandler and ZoneHandler each move
' rows between a source list and a target list, and each writes its target list into that object
' when Next is pressed. Devicehandler builds one checkbox list per device type and writes the
' checked devices into the object on Save. Loadpanels must run after construction; until then the
' handlers are Nothing and resize handling is off.
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports AldaZa

''' <summary>
''' Implementing both handler interfaces lets the same form be passed as the parent to NGHandler and
''' ZoneHandler, while each handler sees only the grids and bar buttons it needs.
''' </summary>
Public Class frmLoginWizard
    Implements NGHandler.IFrmLoginWizard, ZoneHandler.IWizard

    ''' <summary>
    ''' This is the user whose login is being prepared. It is set by the constructor or setUser, is
    ''' passed to NGHandler to choose its groups, and is saved together with the UserAvailUpdate.
    ''' </summary>
    Private _nmUser As DAL.OBJ.NMUser
#Region "device handler"
    Private _DeviceHandler As Devicehandler
    ''' <summary>
    ''' Keeps one DeviceControls per device type, keyed in _dict. It lays out their panels side by
    ''' side below a fixed top offset, and reads the checked devices back out when the wizard saves.
    ''' </summary>
    Public Class Devicehandler
#Region "Device Controls"
        ''' <summary>
        ''' Pairs one device type with its ListView and the Panel that hosts it. The list item Tags
        ''' carry the ServiceDevice objects, so checked items map straight back to devices.
        ''' </summary>
        Public Class DeviceControls
            Public LV As ListView
            Public Pnl As Panel
            Public DeviceType As NMApp.DeviceTypes
            ''' <summary>
            ''' resize only positions and shows panels whose flag is True. Nothing here sets it
            ''' False, so by default every panel takes part.
            ''' </summary>
            Public Property PanelWillbeVisible As Boolean = True

            ''' <summary>
            ''' Devices that already have an NMUser_Parent are skipped, so only devices with no
            ''' owning user are offered. The item text is the device name, and the Tag keeps the
            ''' device for GetCheckedItem.
            ''' </summary>
            Public Sub AddDevice(sd As ServiceDevice)
                If sd.NMUser_Parent Is Nothing Then
                    Dim lvsd As New ListViewItem(sd.DeviceName)
                    LV.Items.Add(lvsd)
                    lvsd.Tag = sd
                End If
            End Sub


            ''' <summary>
            ''' Adding the list to the panel here means the caller does not need to place it again.
            ''' The ListviewBuilder has usually placed it in the same panel already.
            ''' </summary>
            Public Sub New(dt As NMApp.DeviceTypes, lv As ListView, pnl As Panel)
                DeviceType = dt
                Me.LV = lv
                Me.Pnl = pnl
                pnl.Controls.Add(lv)
            End Sub

            ''' <summary>
            ''' This returns the first checked item's device, or Nothing when nothing is checked.
            ''' UncheckOther keeps at most one item checked per list, so the first one is the only
            ''' one.
            ''' </summary>
            Friend Function GetCheckedItem() As ServiceDevice
                For Each lvsd As ListViewItem In Me.LV.CheckedItems
                    Return DirectCast(lvsd.Tag, ServiceDevice)
                Next
                Return Nothing
            End Function

            ''' <summary>
            ''' Only the item count decides the result: a panel with no devices is hidden whatever
            ''' its type.
            ''' </summary>
            Public Sub setEnabledbycount()
                Select Case Me.DeviceType

                    Case NMApp.DeviceTypes.Controller

                    Case NMApp.DeviceTypes.Modules

                    Case NMApp.DeviceTypes.Display

                    Case NMApp.DeviceTypes.Mic

                End Select
                Me.Pnl.Visible = Me.LV.Items.Count > 0
            End Sub
        End Class
#End Region ' Device Controls
        ''' <summary>
        ''' There is one entry per device type. When a second connection maps to a type already
        ''' present, the first DeviceControls stays in the dictionary.
        ''' </summary>
        Private _dict As New Dictionary(Of NMApp.DeviceTypes, DeviceControls)
        Private _frm As Form
        ''' <summary>
        ''' This is the vertical offset below which panels are placed. The form passes
        ''' SidePanel1.Bottom, so the device lists start under that panel.
        ''' </summary>
        Private _top As Integer

        Public Sub New(frm As Form, top As Integer)
            _frm = frm
            Me._top = top
        End Sub

        ''' <summary>
        ''' Builds a panel for each connection whose target maps to a known device type. found is
        ''' read after GetDeviceType, and connections without a match get no panel. Each new list
        ''' gets check and selection handlers so that one-item-checked and selection-follows-check
        ''' hold, then resize lays the panels out.
        ''' </summary>
        Public Sub LoadPanels()
            Dim lstconnection As List(Of NMConnection) = DAL.OBJ.NMConnection.DB.GetByContype
            For Each oCon As NMConnection In lstconnection
                Dim found As Boolean
                Dim DeviceType As NMApp.DeviceTypes = NMApp.DeviceHelper.GetDeviceType(oCon.Target, found)
                If found Then
                    ' Addlvb always builds a new panel and adds it to the form, even when the type
                    ' is already in _dict.
                    Dim dc As DeviceControls = Addlvb(DeviceType)
                    If dc IsNot Nothing Then
                        AddHandler dc.LV.ItemCheck, AddressOf lvDevices_ItemCheck
                        AddHandler dc.LV.ItemSelectionChanged, AddressOf Me.lvDevices_ItemSelectionChanged
                    End If

                End If
            Next
            ' Called once here so the new panels get their real size and position instead of the
            ' builder's fixed designer values.
            resize()
        End Sub
        ''' <summary>
        ''' Splits the form width evenly across all panels, starting 5 pixels in and placing each
        ''' panel at the previous panel's Right. For example, a form 840 wide with 4 panels gives
        ''' (840 - 40) / 4 = 200 each, at lefts 5, 205, 405 and 605. Panels are also made visible
        ''' here, which is why the form hides them again outside the Devices stage.
        ''' </summary>
        Public Sub resize()
            Dim numlvs As Integer
            For Each dc As DeviceControls In Me._dict.Values
                numlvs += 1
            Next


            ' A nonzero count converts to True, so the layout is skipped when no device types were
            ' found and no division by zero occurs.
            If numlvs Then
                ' The / operator yields a Double, and assigning it to Integer rounds. For example,
                ' (800 - 40) / 3 = 253.33 gives 253.
                Dim width As Integer = (_frm.Width - 40) / numlvs
                Dim height As Integer = _frm.Height - _top + 10
                Dim left As Integer = 5
                For Each dc As DeviceControls In _dict.Values
                    If dc.PanelWillbeVisible Then
                        dc.Pnl.Visible = True
                        dc.Pnl.Location = New Point(left, Me._top + 5)
                        dc.Pnl.Height = height
                        dc.Pnl.Width = width
                        ' The list's own top within the panel is subtracted. For a form 800 high
                        ' with _top 154, the panel height is 656, the list sits at y 29, and the
                        ' list gets 656 - 29 - 10 = 617.
                        dc.LV.Height = height - dc.LV.Location.Y - 10
                        dc.LV.Width = dc.Pnl.Width - 10
                        ' Panels are placed edge to edge. The next panel starts where this one
                        ' ends, with no gap beyond the list's own margins.
                        left = dc.Pnl.Right
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Fills the lists with the available devices. A device whose type has no panel in _dict is
        ''' ignored, and AddDevice further drops devices that already belong to a user.
        ''' </summary>
        Public Sub LoadListViews()
            Dim lstsd As List(Of ServiceDevice) = DAL.OBJ.ServiceDevice.DB.GetAvailableDevices()

            For Each sd As ServiceDevice In lstsd
                Dim lv As DeviceControls = Nothing

                If Me._dict.ContainsKey(sd.DeviceType) Then
                    lv = Me._dict(sd.DeviceType)
                    lv.AddDevice(sd)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Runs the builder to create a panel, label and list for one type and wraps them in a
        ''' DeviceControls. The returned object is always the new one, even when _dict keeps an
        ''' earlier one for that type.
        ''' </summary>
        Private Function Addlvb(devtype As NMApp.DeviceTypes) As DeviceControls
            Dim lvb As ListviewBuilder = New ListviewBuilder(devtype)
            Dim dc As DeviceControls = Nothing
            lvb.InitialiseComponent(_frm)
            dc = New DeviceControls(devtype, lvb.LV, lvb.Pnl)
            If Not _dict.ContainsKey(devtype) Then _dict.Add(devtype, dc)
            _frm.Controls.Add(lvb.Pnl)
            Return dc
        End Function

        ''' <summary>
        ''' Unchecks every checked item across all panels. Each uncheck raises ItemCheck, so the
        ''' handlers also clear the selection.
        ''' </summary>
        Private Sub ClearAllCheckeditems()
            For Each lvs As DeviceControls In Me._dict.Values
                For Each lvi As ListViewItem In lvs.LV.CheckedItems
                    lvi.Checked = False
                Next
            Next
        End Sub

        ''' <summary>
        ''' Returns at most one device per type, keyed by the device's own DeviceType. Types with
        ''' nothing checked are left out, so an empty dictionary means no choice was made.
        ''' </summary>
        Public Function GetServiceDevices() As Dictionary(Of NMApp.DeviceTypes, ServiceDevice)
            Dim lstsd As New Dictionary(Of NMApp.DeviceTypes, ServiceDevice)
            For Each dc As DeviceControls In Me._dict.Values
                Dim nsd As ServiceDevice = dc.GetCheckedItem
                If nsd IsNot Nothing Then
                    lstsd.Add(nsd.DeviceType, nsd)
                End If

            Next
            Return lstsd
        End Function

        ''' <summary>
        ''' Save is allowed when any single panel has a checked device. Other panels may still be
        ''' empty.
        ''' </summary>
        Public Function IsItemchecked() As Boolean
            For Each dc As DeviceControls In Me._dict.Values
                If dc.GetCheckedItem IsNot Nothing Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' A checked Controller becomes ServiceDevice_Parent and a checked Mic becomes
        ''' ServiceDevice2_Parent. For those two types the value is Nothing when nothing is checked.
        ''' The same object that came in is changed and returned.
        ''' </summary>
        Public Function SetUAUDevices(uau As UserAvailUpdate) As UserAvailUpdate
            Dim lstsd As New List(Of ServiceDevice)
            For Each dc As DeviceControls In Me._dict.Values
                Dim nsd As ServiceDevice = dc.GetCheckedItem
                If dc.DeviceType = NMApp.DeviceTypes.Controller Then
                    uau.ServiceDevice_Parent = nsd
                ElseIf dc.DeviceType = NMApp.DeviceTypes.Mic Then
                    uau.ServiceDevice2_Parent = nsd
                End If
                ' This adds one entry per panel, in dictionary order. The entry is Nothing where
                ' that panel has no checked item.
                lstsd.Add(nsd)
            Next
            uau.SetDevices(lstsd)

            Return uau
        End Function

        ''' <summary>
        ''' WinForms raises ItemCheck before the check state changes, so CheckedItems still holds
        ''' the previously checked item. Unchecking it here keeps at most one item checked per list.
        ''' The item being checked is also selected and focused, and an item being unchecked loses
        ''' its selection, so check and selection stay in step.
        ''' </summary>
        Private Sub UncheckOther(lv As ListView, e As ItemCheckEventArgs)
            ' The And here evaluates both sides. Both are simple reads, so nothing depends on
            ' short-circuiting.
            If lv.CheckedItems.Count > 0 And e.NewValue = CheckState.Checked Then
                Dim lvi As ListViewItem = lv.CheckedItems(0)
                lvi.Checked = False
                lvi.Focused = False
                lvi.Selected = False
            End If
            ' Uses e.Index because the item's Checked property does not reflect the new value yet
            ' during ItemCheck.
            If e.NewValue = CheckState.Checked Then
                If Not lv.Items(e.Index).Selected Then
                    lv.Items(e.Index).Focused = True
                    lv.Items(e.Index).Selected = True
                End If
            Else
                If lv.Items(e.Index).Selected Then
                    lv.Items(e.Index).Focused = False
                    lv.Items(e.Index).Selected = False
                End If
            End If
        End Sub

        Private Sub lvDevices2_ItemCheck(sender As Object, e As ItemCheckEventArgs)
            UncheckOther(CType(sender, ListView), e)
        End Sub

        ''' <summary>
        ''' Selecting a row checks it, so a click on the name works like a click on the box.
        ''' ItemCheck then unchecks any other item in the same list.
        ''' </summary>
        Private Sub lvDevices_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs)
            If Not e.Item.Checked Then e.Item.Checked = True
        End Sub

        Private Sub lvDevices_ItemCheck(sender As Object, e As ItemCheckEventArgs)
            UncheckOther(CType(sender, ListView), e)
        End Sub

        ''' <summary>
        ''' Hides every device panel regardless of PanelWillbeVisible. The wizard does this in the
        ''' first two stages and after each resize outside the Devices stage.
        ''' </summary>
        Public Sub HidePanels()
            For Each dc As DeviceControls In Me._dict.Values
                dc.Pnl.Visible = False
            Next
        End Sub
        Public Sub UnHidePanels()
            For Each dc As DeviceControls In Me._dict.Values
                dc.Pnl.Visible = True
            Next
        End Sub
    End Class
#End Region ' device handler

#Region "ListView builder"
    ''' <summary>
    ''' Creates the controls for one device type in code, in the form designer's style, so any
    ''' number of device panels can exist at run time. The fixed location and size set here are
    ''' replaced later by Devicehandler.resize.
    ''' </summary>
    Public Class ListviewBuilder
        Private _dt As NMApp.DeviceTypes
        Private WithEvents _Pnl As System.Windows.Forms.Panel
        Private WithEvents _Label As System.Windows.Forms.Label
        Private WithEvents _lv As System.Windows.Forms.ListView
        Private WithEvents _colHeader As System.Windows.Forms.ColumnHeader

        Public Sub New(dt As NMApp.DeviceTypes)
            _dt = dt
        End Sub

        ''' <summary>
        ''' Must run before LV or Pnl are read, because both are Nothing until then. The control
        ''' names get the device type's name as a suffix, so each panel's controls are named
        ''' uniquely.
        ''' </summary>
        Friend Sub InitialiseComponent(frm As Form)
            Me._Pnl = New System.Windows.Forms.Panel()
            Me._Label = New System.Windows.Forms.Label()
            Me._lv = New System.Windows.Forms.ListView()
            Me._colHeader = New System.Windows.Forms.ColumnHeader()
            Me._Pnl.SuspendLayout()
            Me._Pnl.BackColor = System.Drawing.Color.Transparent
            Me._Pnl.Controls.Add(Me._Label)
            Me._Pnl.Controls.Add(Me._lv)
            ' These are placeholder coordinates. resize moves and sizes the panel once all panels
            ' exist.
            Me._Pnl.Location = New System.Drawing.Point(1583, 123)
            Me._Pnl.Name = "pnl" & _dt.ToString()
            Me._Pnl.Size = New System.Drawing.Size(238, 646)
            Me._Pnl.TabIndex = 23
            ' The panel starts hidden, and resize or UnHidePanels shows it when the Devices stage
            ' is reached.
            Me._Pnl.Visible = False
            Me._Label.AutoSize = True
            Me._Label.Location = New System.Drawing.Point(12, 7)
            Me._Label.Name = "lb" & _dt.ToString()
            Me._Label.Size = New System.Drawing.Size(39, 16)
            Me._Label.TabIndex = 5
            ' The caption is the enum member's name with underscores removed. For example, a
            ' member named Controller shows as "Controller".
            Me._Label.Text = _dt.ToString().Replace("_", "")
            ' Check boxes are what the device selection reads through CheckedItems. MultiSelect is
            ' off so only one row can be selected at a time, matching the single checked item.
            Me._lv.CheckBoxes = True
            Me._lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._colHeader})
            Me._lv.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me._lv.FullRowSelect = True
            Me._lv.Location = New System.Drawing.Point(15, 29)
            Me._lv.MultiSelect = False
            Me._lv.Name = "lv" & _dt.ToString()
            Me._lv.Size = New System.Drawing.Size(210, 597)
            Me._lv.TabIndex = 4
            Me._lv.UseCompatibleStateImageBehavior = False
            Me._lv.View = System.Windows.Forms.View.List
            Me._colHeader.Text = "Name"
            Me._colHeader.Width = 289
            ' The panel is added to the form here, and Addlvb adds it again. A control that is
            ' already in a collection stays in it.
            frm.Controls.Add(Me._Pnl)
            Me._Pnl.ResumeLayout(False)

        End Sub

        Public ReadOnly Property LV As ListView
            Get
                Return Me._lv
            End Get
        End Property
        Public ReadOnly Property Pnl As Panel
            Get
                Return Me._Pnl
            End Get
        End Property
        Public Property Dt As NMApp.DeviceTypes
            Get
                Return Me._dt
            End Get
            Set(value As NMApp.DeviceTypes)
                Me._dt = value
            End Set
        End Property

    End Class
#End Region ' ListView builder

    ''' <summary>
    ''' The wizard starts at the first stage. The value drives SetVisibleStage and decides which
    ''' handler the Add, Add all and Remove buttons call.
    ''' </summary>
    Private _currentStage As Stage = Stage.NotificationGroups
    Private _zh As ZoneHandler
    Private _ngh As NGHandler
    ''' <summary>
    ''' The stages run in declaration order. Next moves from NotificationGroups to Zones and from
    ''' Zones to Devices, and Devices ends with Save rather than Next.
    ''' </summary>
    Public Enum Stage
        NotificationGroups = 1
        Zones
        Devices
        Notifications
    End Enum

    ''' <summary>
    ''' The UserAvailUpdate built in the constructor or setUser. If the user was Nothing, no
    ''' DataSource was set and the cast result depends on the binding source's default.
    ''' </summary>
    Private ReadOnly Property GetUsa As DAL.OBJ.UserAvailUpdate
        Get
            Return DirectCast(Me.UserAvailUpdateBindingSource.DataSource, DAL.OBJ.UserAvailUpdate)
        End Get

    End Property

    Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        Me.Close()
    End Sub
    ''' <summary>
    ''' Add and Add all act only in the first two stages. In Devices these buttons are hidden by
    ''' SetVisibleStage.
    ''' </summary>
    Private Sub BarAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        If _currentStage = Stage.NotificationGroups Then
            Me._ngh.AddGroup()
        ElseIf _currentStage = Stage.Zones Then
            Me._zh.Addzone()
        End If
    End Sub
    Private Sub barAddAllNots_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddAllNots.ItemClick
        If _currentStage = Stage.NotificationGroups Then
            Me._ngh.AddAll()
        ElseIf _currentStage = Stage.Zones Then
            Me._zh.AddAllZones()
        End If
    End Sub
    ''' <summary>
    ''' Every stage other than NotificationGroups goes to the zone handler here. In Devices the
    ''' button is hidden, so in practice this means Zones.
    ''' </summary>
    Private Sub barRemove_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRemove.ItemClick
        If _currentStage = Stage.NotificationGroups Then
            Me._ngh.RemoveGroup()

        Else
            Me._zh.RemoveZone()
        End If
    End Sub
    ''' <summary>
    ''' Each step checks its own choice, writes it into the shared UserAvailUpdate and only then
    ''' advances. Going back is not possible, so what is written at this point is what gets saved.
    ''' </summary>
    Private Sub barnext_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barnext.ItemClick
        Select Case _currentStage
            Case Stage.NotificationGroups
                If Not Me._ngh.OneChosen Then
                    MsgBox("Please select at least one Notification Group", MsgBoxStyle.OkOnly, "SelbeNor")
                Else

                    ' Writes the notification group list and its events before the stage changes,
                    ' while the target list still holds the user's choice.
                    Me._ngh.UpdateUae(Me.GetUsa())
                    _currentStage = Stage.Zones
                    Me._DeviceHandler.HidePanels()
                    Me.SetVisibleStage()

                End If
            Case Stage.Zones
                ' Reads the zone target list directly. This is the same rule that
                ' ZoneHandler.setenabled uses to enable Next.
                If Me._zh.Targetlist.Count = 0 Then
                    MsgBox("Please select at least one Zone", MsgBoxStyle.OkOnly, "SelbeNor")
                Else
                    Me._zh.UpdateUae(Me.GetUsa())
                    _currentStage = Stage.Devices
                    SetVisibleStage()

                End If
        End Select
    End Sub

    ''' <summary>
    ''' EndEdit first commits any pending edits to the bound object. Then at least one checked
    ''' device is required, the devices are copied into the object and the save is tried. An error
    ''' text keeps the form open, and on success an app event is raised and the form closes with OK.
    ''' </summary>
    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        Me.UserAvailUpdateBindingSource.EndEdit()
        Dim uau As DAL.OBJ.UserAvailUpdate = Me.GetUsa()
        Dim ErrStr As String = ""
        ' The Else branch is taken only when some device is checked. The early Return keeps the
        ' dialog open with no result set.
        If Not Me._DeviceHandler.IsItemchecked Then
            MsgBox("Please choose a device", MsgBoxStyle.OkOnly, "SelbeNor")
            Return
        Else

            uau = Me._DeviceHandler.SetUAUDevices(uau)

            ' ErrStr starts empty and is read after the call, so a non-empty value is taken as the
            ' save's failure message.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(Me._nmUser, uau, ErrStr)
            If Not String.IsNullOrEmpty(ErrStr) Then
                MsgBox(ErrStr, MsgBoxStyle.OkOnly, "SelbeNor")
                Return
            End If
            ' The event is raised only after the save reported no error, and it gets the same user
            ' and update object that were saved.
            CalviLio.AppEventManager.Inst.CreateNonBreakEvent(Me._nmUser, NMApp.Reports.AppEvents.AppStarted, uau)

        End If
        ' DialogResult is set only on the success path. Closing through the exit button leaves it
        ' at its default.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Does the same setup as New(user) on a form built with the parameterless constructor. It
    ''' should run before Loadpanels, because NGHandler takes _nmUser when it is created.
    ''' </summary>
    Public Sub setUser(user As DAL.OBJ.NMUser)
        Me._nmUser = user
        Dim uauppar As New UserAvailUpdate
        uauppar.NMUser_Parent = user
        If Me._nmUser IsNot Nothing Then

            ' Copying the primary key of the user's existing UserAvailUpdate_Child makes the new
            ' object carry that record's key. Without a child, the key keeps its default.
            If Me._nmUser.UserAvailUpdate_Child IsNot Nothing Then uauppar.PrimaryKey = Me._nmUser.UserAvailUpdate_Child.PrimaryKey
            Me.UserAvailUpdateBindingSource.DataSource = uauppar

        End If
        ' This line reads _nmUser outside the Nothing check above, so a user is needed here.
        Me.lbUserGroups.Text = Me._nmUser.NMUserName & " - " & Me._nmUser.UserGroups
        Me.Text = Me._nmUser.NMUserName & " - " & Me._nmUser.UserGroups
    End Sub
    Public Sub New(user As DAL.OBJ.NMUser)
        ' This call is required by the designer.
        InitializeComponent()

        Me._nmUser = user
        Dim uauppar As New UserAvailUpdate
        uauppar.NMUser_Parent = user
        If Me._nmUser IsNot Nothing Then

            If Me._nmUser.UserAvailUpdate_Child IsNot Nothing Then uauppar.PrimaryKey = Me._nmUser.UserAvailUpdate_Child.PrimaryKey
            Me.UserAvailUpdateBindingSource.DataSource = uauppar

        End If
        Me.lbUserGroups.Text = Me._nmUser.NMUserName & " - " & Me._nmUser.UserGroups
        Me.Text = Me._nmUser.NMUserName & " - " & Me._nmUser.UserGroups


    End Sub
    ''' <summary>
    ''' The order matters. The handlers are created first, then loaded, then the device panels are
    ''' built, placed and filled. SetVisibleStage calls into all three handlers, and _afterLoad is
    ''' set last so that Resize events during this setup do nothing.
    ''' </summary>
    Public Sub Loadpanels()
        _zh = New ZoneHandler(Me)
        _DeviceHandler = New Devicehandler(Me, Me.SidePanel1.Bottom)
        _ngh = New NGHandler(Me, Me._nmUser)
        Me._zh.Load()
        Me._ngh.Init()
        Me._DeviceHandler.LoadPanels()

        Me._DeviceHandler.LoadListViews()


        ' Shows the first stage. NotificationGroups hides the device panels that resize has just
        ' made visible.
        Me.SetVisibleStage()

        ' Only after this flag is set does the Resize handler touch the handlers, which are
        ' Nothing before Loadpanels.
        Me._afterLoad = True


    End Sub
    Private _afterLoad As Boolean
    ''' <summary>
    ''' Removes the title-bar buttons, so the window is closed through the exit or save bar items.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ControlBox = False
    End Sub

    ''' <summary>
    ''' Re-runs the device layout, then hides the panels again unless the Devices stage is showing,
    ''' because resize makes every panel visible. The group panel is stretched to fill the area
    ''' below SidePanel1.
    ''' </summary>
    Private Sub frmLoginWizard_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If Me._afterLoad Then
            If Me._DeviceHandler IsNot Nothing Then
                Me._DeviceHandler.resize()
                If Me._currentStage <> Stage.Devices Then Me._DeviceHandler.HidePanels()
            End If

            Me.pnlNotGroup.Height = Me.ClientRectangle.Height - Me.SidePanel1.Bottom
        End If
    End Sub

    ''' <summary>
    ''' The interface properties below expose designer controls to the handlers, which reach the
    ''' form only through IFrmLoginWizard, IWizard and IWizardbase.
    ''' </summary>
    Public ReadOnly Property igvNotifyGroupSource As DevExpress.XtraGrid.Views.Grid.GridView Implements NGHandler.IFrmLoginWizard.igvNotifyGroupSource
        Get
            Return Me.gvNotifyGroupSource
        End Get
    End Property

    Public ReadOnly Property igvNotifyGroupTarget As DevExpress.XtraGrid.Views.Grid.GridView Implements NGHandler.IFrmLoginWizard.igvNotifyGroupTarget
        Get
            Return Me.gvNotifyGroupTarget
        End Get
    End Property

    Public ReadOnly Property iNotifyGroupSourceBindingSource As System.Windows.Forms.BindingSource Implements NGHandler.IFrmLoginWizard.iNotifyGroupSourceBindingSource
        Get
            Return Me.NotifyGroupSourceBindingSource
        End Get
    End Property

    Public ReadOnly Property iNotifyGroupTargetBindingSource As System.Windows.Forms.BindingSource Implements NGHandler.IFrmLoginWizard.iNotifyGroupTargetBindingSource
        Get
            Return Me.NotifyGroupTargetBindingSource
        End Get
    End Property

    Public ReadOnly Property ibarAddAllNots As DevExpress.XtraBars.BarButtonItem Implements IWizardbase.ibarAddAllNots
        Get
            Return Me.barAddAllNots
        End Get
    End Property

    Public ReadOnly Property iBarAdd As DevExpress.XtraBars.BarButtonItem Implements IWizardbase.iBarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property

    Public ReadOnly Property ibarRemove As DevExpress.XtraBars.BarButtonItem Implements IWizardbase.ibarRemove
        Get
            Return Me.barRemove
        End Get
    End Property

    Public ReadOnly Property ibarnext As DevExpress.XtraBars.BarBaseButtonItem Implements IWizardbase.ibarnext
        Get
            Return Me.barnext
        End Get
    End Property

    ''' <summary>
    ''' This member is Private in the class but still reachable through ZoneHandler.IWizard, which
    ''' is how ZoneHandler reads it.
    ''' </summary>
    Private ReadOnly Property igvZoneSource As GridView Implements ZoneHandler.IWizard.igvZoneSource
        Get
            Return gvZoneSource
        End Get
    End Property

    Private ReadOnly Property igvZoneTarget As GridView Implements ZoneHandler.IWizard.igvZoneTarget
        Get
            Return gvZoneTarget
        End Get
    End Property

    Private ReadOnly Property iZoneSourceBS As BindingSource Implements ZoneHandler.IWizard.iZoneSourceBS
        Get
            Return ZoneSourceBS
        End Get
    End Property

    Private ReadOnly Property iZoneTargetBS As BindingSource Implements ZoneHandler.IWizard.iZoneTargetBS
        Get
            Return ZoneTargetBS
        End Get
    End Property

    ''' <summary>
    ''' Shows the controls of the current stage. The shared Add and Remove buttons get a
    ''' stage-specific icon and caption, and the stage's handler then sets which buttons are
    ''' enabled. Devices swaps Next for Save and shows the device panels.
    ''' </summary>
    Public Sub SetVisibleStage()
        Select Case _currentStage
            Case Stage.NotificationGroups
                _DeviceHandler.HidePanels()
                Me.tabZones.Visible = False
                Me.pnlNotGroup.Dock = DockStyle.Fill
                Me.pnlNotGroup.Height = Me.ClientRectangle.Height - Me.SidePanel1.Bottom
                Me.BarAdd.LargeGlyph = My.Resources.Chart_1
                Me.BarAdd.Caption = "Add " & NMApp.ObjectNames.GetName(Of DAL.OBJ.NotifyGroup)
                Me.barRemove.Caption = "Remove " & NMApp.ObjectNames.GetName(Of DAL.OBJ.NotifyGroup)
                Me.BarAdd.Visibility = BarItemVisibility.Always
                Me.barRemove.Visibility = BarItemVisibility.Always
                Me.barnext.Visibility = BarItemVisibility.Always
                Me.BarSave.Visibility = BarItemVisibility.Never
                barAddAllNots.Visibility = BarItemVisibility.Always
                _ngh.setenabled()
            Case Stage.Zones
                _DeviceHandler.HidePanels()
                Me.tabZones.Visible = True
                Dim tabsize As Size = Me.tabZones.Size
                Me.BarAdd.LargeGlyph = My.Resources.House_1
                Me.BarAdd.Caption = "Add " & NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.Zone)
                Me.barRemove.Caption = "Remove " & NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.Zone)
                Me.BarAdd.Visibility = BarItemVisibility.Always
                Me.barRemove.Visibility = BarItemVisibility.Always
                Me.barnext.Visibility = BarItemVisibility.Always
                Me.BarSave.Visibility = BarItemVisibility.Never
                barAddAllNots.Visibility = BarItemVisibility.Always
                _zh.setenabled()
            Case Stage.Devices
                ' UnHidePanels ignores the item count, so a device type with no available devices
                ' still shows an empty panel.
                _DeviceHandler.UnHidePanels()
                Me.tabZones.Visible = False
                Me.pnlNotGroup.Visible = False
                Me.BarAdd.Visibility = BarItemVisibility.Never
                Me.barRemove.Visibility = BarItemVisibility.Never
                Me.barnext.Visibility = BarItemVisibility.Never
                Me.BarSave.Visibility = BarItemVisibility.Always
                barAddAllNots.Visibility = BarItemVisibility.Never
        End Select
    End Sub

    ''' <summary>
    ''' The caption is refreshed only when the change dialog returns True. The user object itself
    ''' carries the new group text.
    ''' </summary>
    Private Sub barchangeUserGrpoup_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barchangeUserGrpoup.ItemClick
        If Devices2017_111_10.UserGroupHandler.showUserGroupChange(Me._nmUser) Then
            Me.lbUserGroups.Text = Me._nmUser.NMUserName & " - " & Me._nmUser.UserGroups
            Me.Text = Me._nmUser.NMUserName & " - " & Me._nmUser.UserGroups
        End If

    End Sub

#Region "NG Handler"
    ''' <summary>
    ''' Runs the notification group stage. It fills the source grid with groups reachable by the
    ''' user's user groups, or with all groups when none match. Rows move between source and target
    ''' when a grid is clicked or a bar button is pressed, and the target list is written into the
    ''' UserAvailUpdate.
    ''' </summary>
    Public Class NGHandler

        Private _NgNuilder As NgNuilder

        Private _parent As IFrmLoginWizard
        Private _nmu As NMUser

        ''' <summary>
        ''' Lets a caller supply an already built NgNuilder. When this is not done, Init creates
        ''' one, which runs its query.
        ''' </summary>
        Public Sub SetngBuilder(NgNuilder As NgNuilder)
            _NgNuilder = NgNuilder
        End Sub

        Public Sub New(parent As IFrmLoginWizard, nmu As NMUser)
            _parent = parent
            _nmu = nmu
        End Sub

        ''' <summary>
        ''' Maps each notify group reached through escalations to the user when one of the user's
        ''' groups matches, either through the comma-separated UserGroupPKs or, when that is null,
        ''' through UserGroup_ID. For example, with UserGroupPKs "3,7" and a user group whose key is
        ''' 7, the group is taken. Any exception yields an empty list.
        ''' </summary>
        Private Function GetNotifyGroupsForUser(nmu As NMUser) As List(Of NotifyGroup)

            Try
                Dim lstug As List(Of UserGroup) = UserGroup.DB.GetUgroupsFromNMUPk(nmu.PrimaryKey)
                Dim dict As New Dictionary(Of Integer, NotifyGroup)
                Dim sql As String

                sql = "SELECT  
            tab0.UserGroup_ID AS UserGroup_ID
            ,tab0.UserGroupPKs AS UserGroupPKs
            ,tab3.NotifyGroup_ID, tab3.GroupName AS GroupName
            ,tab3.ColourValue AS ColourValue
            ,tab3.IconName AS IconName
            ,tab3.ImageBytes AS ImageBytes"
                sql &= " FROM   Escalations AS tab0 INNER JOIN"
                sql &= " EscalationGroups AS tab1 ON tab0.EscalationGroup_ID = tab1.EscalationGroup_ID INNER JOIN"
                sql &= " NotifyEvents AS tab2 ON tab1.EscalationGroup_ID = tab2.EscalationGroup_ID INNER JOIN"
                sql &= " NotifyGroups AS tab3 ON tab2.NotifyGroup_ID = tab3.NotifyGroup_ID"
                sql &= " where tab0.UserGroup_ID is not null or tab0.UserGroupPKs is not null or tab0.UserGroupPKs <> ''"
                Dim dt As DataTable = Escalation.DB.GetDataTableFromsql(sql)
                Dim ngDict As New Dictionary(Of Integer, NotifyGroup)
                For Each dr As DataRow In dt.Rows
                    Dim NotifyGroup_ID As Integer
                    If dr("NotifyGroup_ID") IsNot DBNull.Value Then
                        NotifyGroup_ID = CInt(dr("NotifyGroup_ID"))
                        ' Only the first row for each group ID is considered, so later rows for
                        ' the same group are skipped even when they carry other user group keys.
                        If Not dict.ContainsKey(NotifyGroup_ID) Then
                            Dim UserGroupPKs As String()
                            ' The key strings are compared as text against each user group's
                            ' PrimaryKey.ToString, so "7" matches key 7.
                            If dr("UserGroupPKs") IsNot DBNull.Value Then
                                UserGroupPKs = dr("UserGroupPKs").ToString.Split(CType(",", Char))
                                Dim newNg As NotifyGroup

                                For Each ug As UserGroup In lstug
                                    If UserGroupPKs.Contains(ug.PrimaryKey.ToString) Then
                                        newNg = New NotifyGroup
                                        newNg.PrimaryKey = NotifyGroup_ID
                                        newNg.GroupName = dr("GroupName")
                                        newNg.ColourValue = dr("ColourValue")
                                        newNg.IconName = dr("IconName")
                                        newNg.ImageBytes = dr("ImageBytes")
                                        dict.Add(NotifyGroup_ID, newNg)
                                    End If
                                Next
                                ' Skips the UserGroup_ID branch for rows that have UserGroupPKs,
                                ' even when none of them matched.
                                Continue For
                            Else
                                If dr("UserGroup_ID") IsNot DBNull.Value Then
                                    For Each ug As UserGroup In lstug
                                        If ug.PrimaryKey = dr("UserGroup_ID") Then
                                            Dim newNg As New NotifyGroup
                                            newNg.PrimaryKey = NotifyGroup_ID
                                            newNg.GroupName = dr("GroupName")
                                            newNg.ColourValue = dr("ColourValue")
                                            newNg.IconName = dr("IconName")
                                            newNg.ImageBytes = dr("ImageBytes")
                                            dict.Add(NotifyGroup_ID, newNg)
                                        End If
                                    Next

                                End If
                            End If

                        End If
                    End If
                Next

                Return dict.Values.ToList

            Catch ex As Exception
                Return New List(Of NotifyGroup)
            End Try
        End Function

        ''' <summary>
        ''' The user's user groups select the groups to offer through NgNuilder. When there is no
        ''' user or no match, every group is listed by name instead. The target list starts empty on
        ''' each call, and Init adds its click handlers again on each call.
        ''' </summary>
        Public Sub Init()
            Dim lst As New List(Of NotifyGroup)
            If Me._nmu IsNot Nothing Then
                Dim lstug As List(Of UserGroup) = UserGroup.DB.GetUgroupsFromNMUPk(Me._nmu.PrimaryKey)
                If Me._NgNuilder Is Nothing Then Me._NgNuilder = New NgNuilder
                lst = Me._NgNuilder.GetallNotifyGroups(lstug)
            End If
            ' The fallback also covers a user whose groups match no escalation, so the source grid
            ' is never left empty because of filtering.
            If lst.Count = 0 Then

                lst = NotifyGroup.DB.GetAllByName()
            End If
            ' The handler keeps no lists of its own. Sourcelist and Targetlist are these
            ' DataSource objects, so changing them and calling RefreshData updates the grids.
            Me._parent.iNotifyGroupSourceBindingSource.DataSource = lst
            Me._parent.iNotifyGroupTargetBindingSource.DataSource = New List(Of NotifyGroup)

            ' A click on a row moves it at once: a source click adds the focused group and a
            ' target click removes it.
            AddHandler Me._parent.igvNotifyGroupTarget.Click, AddressOf gvNGTarget_Click
            AddHandler Me._parent.igvNotifyGroupSource.Click, AddressOf gvNGSource_Click
            Me._parent.igvNotifyGroupSource.RefreshData()
            Me._parent.igvNotifyGroupTarget.RefreshData()

        End Sub

        Private Sub gvNGSource_Click(sender As Object, e As EventArgs)
            Me.AddGroup()
        End Sub

        Private Sub gvNGTarget_Click(sender As Object, e As EventArgs)
            Me.RemoveGroup()
        End Sub

        ''' <summary>
        ''' Moves every source group to the target and leaves the source empty.
        ''' </summary>
        Public Sub AddAll()
            Dim sourcelist As List(Of NotifyGroup) = Me.Sourcelist
            ' Walking backwards keeps RemoveAt from shifting items not yet visited. The target
            ' gets them in reverse order, so source A, B, C arrive as C, B, A.
            For i As Integer = sourcelist.Count - 1 To 0 Step -1
                Me.Targetlist().Add(sourcelist(i))
                sourcelist.RemoveAt(i)
            Next
            With Me._parent
                .igvNotifyGroupSource.RefreshData()
                .igvNotifyGroupTarget.RefreshData()
            End With
            Me.setenabled()
        End Sub


        ''' <summary>
        ''' Moves the focused source row to the target. The row object is checked for Nothing, so a
        ''' click with no focused row changes nothing, and the buttons are still re-evaluated.
        ''' </summary>
        Public Sub AddGroup()
            With Me._parent
                ' The focused row handle maps the grid's current row to the bound NotifyGroup
                ' object.
                Dim iGroup As Object = .igvNotifyGroupSource.GetRow(Me._parent.igvNotifyGroupSource.FocusedRowHandle())
                If iGroup IsNot Nothing Then
                    Me.Targetlist().Add(DirectCast(iGroup, NotifyGroup))
                    Me.Sourcelist().Remove(DirectCast(iGroup, NotifyGroup))

                    .igvNotifyGroupSource.RefreshData()
                    .igvNotifyGroupTarget.RefreshData()
                End If
            End With

            Me.setenabled()

        End Sub

        ''' <summary>
        ''' This is the reverse of AddGroup. The focused target row goes back to the end of the
        ''' source list, not to its earlier position.
        ''' </summary>
        Public Sub RemoveGroup()
            With Me._parent
                Dim iGroup As Object = .igvNotifyGroupTarget.GetRow(Me._parent.igvNotifyGroupTarget.FocusedRowHandle())
                If iGroup IsNot Nothing Then
                    Me.Targetlist().Remove(DirectCast(iGroup, NotifyGroup))
                    Me.Sourcelist().Add(DirectCast(iGroup, NotifyGroup))
                    .igvNotifyGroupSource.RefreshData()
                    .igvNotifyGroupTarget.RefreshData()
                End If
            End With
            Me.setenabled()
        End Sub

        ''' <summary>
        ''' A cast of the binding source's DataSource, so it is only valid after Init has set it.
        ''' </summary>
        Private ReadOnly Property Sourcelist As List(Of NotifyGroup)
            Get
                Return CType(Me._parent.iNotifyGroupSourceBindingSource.DataSource, List(Of NotifyGroup))
            End Get
        End Property

        Private ReadOnly Property Targetlist As List(Of NotifyGroup)
            Get
                Return CType(Me._parent.iNotifyGroupTargetBindingSource.DataSource, List(Of NotifyGroup))
            End Get
        End Property

        ''' <summary>
        ''' Next in this stage requires at least one chosen group, the same rule setenabled uses.
        ''' </summary>
        Public Function OneChosen() As Boolean
            Return Me.Targetlist().Count > 0
        End Function

        ''' <summary>
        ''' Writes two text values: the chosen groups, and the notify events that belong to those
        ''' groups, fetched from the database for the current target list.
        ''' </summary>
        Public Sub UpdateUae(ua As UserAvailUpdate)

            Dim ngcsv As String = CR.CSV.Converter.GetPropertyFromList(Of NotifyGroup)(Me.Targetlist)
            ua.NotifyGroups = ngcsv

            Dim lstNe As List(Of NotifyEvent) = NotifyEvent.DB.ZGetfromGroupParentList(Me.Targetlist)
            ua.NotifyEvents = CR.CSV.Converter.GetPropertyFromList(Of NotifyEvent)(lstNe)
        End Sub

        ''' <summary>
        ''' Add and Add all are enabled only while groups remain to choose, and Remove and Next only
        ''' while something is chosen. These buttons are shared with ZoneHandler, so whichever
        ''' handler ran setenabled last decides their state.
        ''' </summary>
        Public Sub setenabled()
            Me._parent.ibarAddAllNots.Enabled = Me.Sourcelist.Count > 0
            Me._parent.ibarAddAllNots.Enabled = Me.Sourcelist.Count > 0
            Me._parent.iBarAdd.Enabled = Me.Sourcelist.Count > 0
            Me._parent.ibarRemove.Enabled = Me.Targetlist.Count > 0
            Me._parent.ibarnext.Enabled = Me.Targetlist.Count > 0
        End Sub

        ''' <summary>
        ''' Loads once, at construction, which groups each escalation reaches and the user group
        ''' keys that grant each group. Later lookups for any set of user groups then need no
        ''' further query.
        ''' </summary>
        Public Class NgNuilder
            Private _dict As Dictionary(Of Integer, NgUsergouppkholder)
            ''' <summary>
            ''' _dict is always Nothing at this point in a new instance, so the query always runs on
            ''' construction.
            ''' </summary>
            Public Sub New()
                If _dict Is Nothing Then
                    _dict = New Dictionary(Of Integer, NgUsergouppkholder)
                    Init()
                End If

            End Sub

            ''' <summary>
            ''' The query returns one row per escalation and group pair, so a group can appear many
            ''' times. The first row creates the group's holder, and every row adds its
            ''' UserGroupPKs, so the key list is the union over all rows.
            ''' </summary>
            Public Sub Init()

                Dim sql As String

                sql = "SELECT  
            tab0.UserGroup_ID AS UserGroup_ID
            ,tab0.UserGroupPKs AS UserGroupPKs
            ,tab3.NotifyGroup_ID, tab3.GroupName AS GroupName
            ,tab3.ColourValue AS ColourValue
            ,tab3.IconName AS IconName
            ,tab3.ImageBytes AS ImageBytes"
                sql &= " FROM   Escalations AS tab0 INNER JOIN"
                sql &= " EscalationGroups AS tab1 ON tab0.EscalationGroup_ID = tab1.EscalationGroup_ID INNER JOIN"
                sql &= " NotifyEvents AS tab2 ON tab1.EscalationGroup_ID = tab2.EscalationGroup_ID INNER JOIN"
                sql &= " NotifyGroups AS tab3 ON tab2.NotifyGroup_ID = tab3.NotifyGroup_ID"
                sql &= " where tab0.UserGroup_ID is not null or tab0.UserGroupPKs is not null or tab0.UserGroupPKs <> ''"
                Dim dt As DataTable = Escalation.DB.GetDataTableFromsql(sql)
                Dim ngDict As New Dictionary(Of Integer, NotifyGroup)
                For Each dr As DataRow In dt.Rows
                    Dim NotifyGroup_ID As Integer
                    If dr("NotifyGroup_ID") IsNot DBNull.Value Then
                        NotifyGroup_ID = CInt(dr("NotifyGroup_ID"))
                        ' The group's fields are read through the Db helpers, so null columns
                        ' become "", 0 or Nothing instead of failing.
                        If Not _dict.ContainsKey(NotifyGroup_ID) Then
                            Dim ng As New NotifyGroup
                            ng.PrimaryKey = NotifyGroup_ID
                            ng.GroupName = DbStr(dr, "GroupName")
                            ng.ColourValue = DbInt(dr, "ColourValue")
                            ng.IconName = DbStr(dr, "IconName")
                            ng.ImageBytes = DbBytes(dr, "ImageBytes")
                            _dict.Add(NotifyGroup_ID, New NgUsergouppkholder(ng))

                        End If

                        ' A null UserGroupPKs becomes "", which splits into one empty string.
                        ' AddToUpks rejects it as non-numeric, so such rows add no keys.
                        Dim sa As String() = DbStr(dr, "UserGroupPKs").Split(CType(",", Char))
                        _dict(NotifyGroup_ID).AddToUpks(sa)

                    End If
                Next


            End Sub

            ''' <summary>
            ''' Returns "" for a database null, otherwise the value's text.
            ''' </summary>
            Private Shared Function DbStr(dr As DataRow, col As String) As String
                If IsDBNull(dr(col)) Then
                    Return ""
                Else
                    Return dr(col).ToString
                End If
            End Function

            ''' <summary>
            ''' Returns 0 for a database null, otherwise CInt of the value.
            ''' </summary>
            Private Shared Function DbInt(dr As DataRow, col As String) As Integer
                If IsDBNull(dr(col)) Then
                    Return 0
                Else
                    Return CInt(dr(col))
                End If
            End Function

            ''' <summary>
            ''' Returns Nothing for a database null, otherwise the value cast to a byte array.
            ''' </summary>
            Private Shared Function DbBytes(dr As DataRow, col As String) As Byte()
                If IsDBNull(dr(col)) Then
                    Return Nothing
                Else
                    Return CType(dr(col), Byte())
                End If
            End Function

            ''' <summary>
            ''' A group is included when any of the given user groups has a key in its list. Groups
            ''' come in the dictionary's order and each appears at most once.
            ''' </summary>
            Public Function GetallNotifyGroups(lstug As List(Of UserGroup)) As List(Of NotifyGroup)
                Dim retlst As New List(Of NotifyGroup)
                For Each ngupholder As NgUsergouppkholder In _dict.Values
                    Dim nn As NotifyGroup = ngupholder.GetNotifyGroup(lstug)
                    If nn IsNot Nothing Then retlst.Add(nn)
                Next
                Return retlst

            End Function

            ''' <summary>
            ''' Holds one notify group together with the distinct user group keys that grant it.
            ''' </summary>
            Private Class NgUsergouppkholder
                Private _NG As DAL.OBJ.NotifyGroup
                Public Property NG As NotifyGroup
                    Get
                        Return _NG
                    End Get
                    Set(value As NotifyGroup)
                        _NG = value
                    End Set
                End Property

                ''' <summary>
                ''' Keys are kept once each, so a repeated key from several escalation rows does not
                ''' grow the list.
                ''' </summary>
                Private _uglPKist As New List(Of Integer)

                Public Sub New(ng As NotifyGroup)
                    Me.NG = ng
                End Sub

                ''' <summary>
                ''' Only entries that IsNumeric accepts are taken, and each key only once. For
                ''' example, "4", "x", "4" and "" yield the single key 4.
                ''' </summary>
                Public Sub AddToUpks(ByVal sarr() As String)
                    For Each s As String In sarr
                        If IsNumeric(s) Then
                            If Not _uglPKist.Contains(CInt(s)) Then _uglPKist.Add(CInt(s))
                        End If
                    Next
                End Sub

                ''' <summary>
                ''' Returns the same NotifyGroup instance on every match. The instance is not
                ''' copied, so callers share it.
                ''' </summary>
                Public Function GetNotifyGroup(lstug As List(Of UserGroup)) As NotifyGroup
                    For Each ug As UserGroup In lstug
                        If _uglPKist.Contains(CInt(ug.PrimaryKey)) Then
                            Return Me.NG
                        End If
                    Next
                    Return Nothing
                End Function
            End Class
        End Class

        Public Interface IFrmLoginWizard
            Inherits IWizardbase
            ReadOnly Property igvNotifyGroupSource As DevExpress.XtraGrid.Views.Grid.GridView
            ReadOnly Property igvNotifyGroupTarget As DevExpress.XtraGrid.Views.Grid.GridView
            ReadOnly Property iNotifyGroupSourceBindingSource As BindingSource
            ReadOnly Property iNotifyGroupTargetBindingSource As BindingSource
        End Interface

    End Class

#End Region 'NG Handler

#Region "Zone Handler"
    ''' <summary>
    ''' Runs the zone stage. The source grid is filled with all zones and the target starts empty,
    ''' and zones move between them on click or by button. The chosen zones are written into the
    ''' UserAvailUpdate.
    ''' </summary>
    Public Class ZoneHandler
        Private _zoneCount As Integer
        Private _parent As IWizard

        ''' <summary>
        ''' The click handlers are added once here, when the handler is created. Load can then run
        ''' without adding them again.
        ''' </summary>
        Public Sub New(parent As IWizard)
            Me._parent = parent
            AddHandler Me._parent.igvZoneSource.Click, AddressOf gvZoneSource_Click
            AddHandler Me._parent.igvZoneTarget.Click, AddressOf gvZoneTarget_Click
        End Sub

        ''' <summary>
        ''' Both grids get the Zone defaults and the plural zone name as the first column's caption
        ''' before the data is bound.
        ''' </summary>
        Public Sub Load()
            GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.Zone)(Me._parent.igvZoneSource, False)
            GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.Zone)(Me._parent.igvZoneTarget, False)

            Me._parent.igvZoneSource.Columns(0).Caption = NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.Zone)
            Me._parent.igvZoneTarget.Columns(0).Caption = NMApp.ObjectNames.GetNamePlural(Of DAL.OBJ.Zone)
            Dim lstzones As List(Of DAL.OBJ.Zone) = Zone.DB.Getall()

            ' Remembers how many zones existed at load time.
            Me._zoneCount = lstzones.Count
            Me._parent.iZoneSourceBS.DataSource = lstzones
            Me._parent.iZoneTargetBS.DataSource = New List(Of DAL.OBJ.Zone)

            Me.setenabled()
        End Sub


        ''' <summary>
        ''' Moves the focused source zone to the end of the target list. When no row is focused,
        ''' nothing changes.
        ''' </summary>
        Public Sub Addzone()
            Dim z As DAL.OBJ.Zone = Me.GetZoneSource()
            If z IsNot Nothing Then
                Me.SourceList.Remove(z)
                Me.Targetlist().Add(z)

                Me._parent.igvZoneTarget.RefreshData()
                Me._parent.igvZoneSource.RefreshData()
                Me.setenabled()
            End If
        End Sub

        ''' <summary>
        ''' This is Public because the form reads its Count to decide whether Next may advance.
        ''' </summary>
        Public Function Targetlist() As List(Of DAL.OBJ.Zone)
            Return CType(Me._parent.iZoneTargetBS.DataSource, List(Of DAL.OBJ.Zone))
        End Function

        Private Function GetZoneSource() As DAL.OBJ.Zone
            Return CType(Me._parent.igvZoneSource.GetRow(Me._parent.igvZoneSource.FocusedRowHandle), DAL.OBJ.Zone)
        End Function

        Private Function GetZoneTarget() As DAL.OBJ.Zone
            Return CType(Me._parent.igvZoneTarget.GetRow(Me._parent.igvZoneTarget.FocusedRowHandle()), DAL.OBJ.Zone)
        End Function

        Private Sub gvZoneSource_Click(sender As System.Object, e As System.EventArgs)
            Me.Addzone()
        End Sub

        Private Sub gvZoneTarget_Click(sender As System.Object, e As System.EventArgs)
            Me.RemoveZone()
        End Sub

        ''' <summary>
        ''' The reverse of Addzone. The zone goes to the end of the source list, not back to its
        ''' earlier position.
        ''' </summary>
        Public Sub RemoveZone()
            Dim z As DAL.OBJ.Zone = Me.GetZoneTarget()
            If z IsNot Nothing Then
                Me.SourceList.Add(z)
                Me.Targetlist().Remove(z)
                Me._parent.igvZoneSource.RefreshData()
                Me._parent.igvZoneTarget.RefreshData()
                Me.setenabled()


            End If
        End Sub

        ''' <summary>
        ''' Copies every source zone to the target in source order, then clears the source. Clearing
        ''' after the loop avoids changing the list while it is being enumerated.
        ''' </summary>
        Public Sub AddAllZones()
            Dim moveZones As New List(Of DAL.OBJ.Zone)
            Dim _ZoneTargetList As List(Of DAL.OBJ.Zone) = Me.Targetlist()
            For Each z As DAL.OBJ.Zone In Me.SourceList
                _ZoneTargetList.Add(z)
            Next
            Me.SourceList().Clear()
            Me._parent.igvZoneTarget.RefreshData()
            Me._parent.igvZoneSource.RefreshData()
            Me.setenabled()
        End Sub


        Private ReadOnly Property SourceList As List(Of DAL.OBJ.Zone)
            Get
                Return CType(Me._parent.iZoneSourceBS.DataSource, List(Of DAL.OBJ.Zone))
            End Get
        End Property

        ''' <summary>
        ''' The same enable rules as NGHandler.setenabled, applied to the zone lists. These rules
        ''' act on the same four shared buttons.
        ''' </summary>
        Public Sub setenabled()
            Me._parent.ibarAddAllNots.Enabled = Me.SourceList.Count > 0
            Me._parent.iBarAdd.Enabled = Me.SourceList.Count > 0
            Me._parent.ibarRemove.Enabled = Me.Targetlist().Count > 0
            Me._parent.ibarnext.Enabled = Me.Targetlist().Count > 0
        End Sub

        ''' <summary>
        ''' Replaces the Zones value with the current target list. It is called when Next leaves the
        ''' zone stage.
        ''' </summary>
        Public Sub UpdateUae(ua As UserAvailUpdate)
            Dim zcsv As String = CR.CSV.Converter.GetPropertyFromList(Of DAL.OBJ.Zone)(Me.Targetlist())
            ua.Zones = zcsv
        End Sub

        ''' <summary>
        ''' The zone grids and binding sources that ZoneHandler needs from the form, in addition to
        ''' the shared bar buttons.
        ''' </summary>
        Public Interface IWizard
            Inherits IWizardbase
            ReadOnly Property igvZoneSource As GridView
            ReadOnly Property igvZoneTarget As GridView
            ReadOnly Property iZoneSourceBS As BindingSource
            ReadOnly Property iZoneTargetBS As BindingSource
        End Interface

    End Class

#End Region 'Zone Handler


    ''' <summary>
    ''' The four bar buttons that both stage handlers enable and disable. Only the form knows the
    ''' actual controls.
    ''' </summary>
    Public Interface IWizardbase
        ReadOnly Property iBarAdd As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property ibarRemove As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property ibarnext As DevExpress.XtraBars.BarBaseButtonItem
        ReadOnly Property ibarAddAllNots As DevExpress.XtraBars.BarButtonItem

    End Interface

End Class
