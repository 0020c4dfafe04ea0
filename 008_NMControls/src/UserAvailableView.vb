' A user control that shows available users in a DevExpress grid bound to a binding source, filled
' from the shared UserAvailableListGetter2 singleton through UpdateView. Right-clicking the grid
' builds a context menu with one MitemHandler per EventType, filtered by UserIconBuilder.Showitem.
' Menu clicks and focus changes raise events that carry a UserAEventArgs. Ribbon items whose Tag
' holds a numeric EventType get their icons, captions and enabled state from the same helpers.
' Init must run once to start the getter and bind a list, and while Disabled is set every
' grid-touching method returns early.
Imports DAL.OBJ
Imports NMApp.Client
Imports NMLogic.Customise
Imports CalviLio.UserView
Imports CalviLio.ImageDrawing
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars
Imports NMControls.Customisation.[New]

Public Class UserAvailableView


    Public Property CustType As NMApp.Client.CustomInfo.CustType = NMApp.Client.CustomInfo.CustType.NMadle
    Public Property Logger As DebugSettings.IDebugBase
    Public Property BackCompat As IBackWardCompat202105
    Public Property DeviceHelper As DAL.Interfaces.IDeviceHelper


    ''' <summary>
    ''' Logger is called from UpdateView's error handler, so set these before updates begin.
    ''' </summary>
    Public Sub SetLogicItems(BackCompat As IBackWardCompat202105, DeviceHelper As DAL.Interfaces.IDeviceHelper, Logger As DebugSettings.IDebugBase)
        Me.BackCompat = BackCompat
        Me.Logger = Logger
        Me.DeviceHelper = DeviceHelper
    End Sub


    ''' <summary>
    ''' Applies the font to the control, the header panel and every column's cells, then sizes rows
    ''' from it; for example, a font 13 px high gives 17 px rows. The header font is assigned inside
    ''' the loop, so a grid with no columns keeps its old header font.
    ''' </summary>
    Public Sub SetFonts(fnt As System.Drawing.Font)
        Me.Font = fnt
        With gvUserAvailable
            For Each col As DevExpress.XtraGrid.Columns.GridColumn In .Columns
                .Appearance.HeaderPanel.Font = fnt
                col.AppearanceCell.Font = fnt
            Next
            .RowHeight = fnt.Height + 4
        End With

    End Sub

    Dim _EnableCustomisation As Boolean = False

    ''' <summary>
    ''' Only moving and resizing follow benable; filtering and sorting are switched off for every
    ''' column either way. Init later forces moving and resizing off again, so calling this before
    ''' Init has no lasting effect on them.
    ''' </summary>
    Public Sub EnableCustomisation(benable As Boolean)
        gvUserAvailable.OptionsCustomization.AllowColumnMoving = benable
        gvUserAvailable.OptionsCustomization.AllowColumnResizing = benable
        For Each Column As DevExpress.XtraGrid.Columns.GridColumn In gvUserAvailable.Columns
            Column.OptionsFilter.AllowFilter = False
            Column.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Next
        _EnableCustomisation = benable
    End Sub

    ''' <summary>
    ''' Handed to the list getter on every update and kept across calls, so the getter can track
    ''' refreshes per view.
    ''' </summary>
    Dim _lastRefreshcount As Long = 0
    Dim _refreshuserCounter As Integer

    ''' <summary>
    ''' Fetches the current list, then swaps the whole binding only when FoundDiff reports a change.
    ''' Otherwise it repaints just the user-group cells, and only if the getter flagged changed
    ''' controls. Time cells are repainted on every non-empty update.
    ''' </summary>
    Public Sub UpdateView(_cust As CUIUser)

        Dim controlschanged As Boolean
        Try
            ' The getter is queried before the disabled check, so its refresh state still advances
            ' while the view is disabled.
            Dim users = UserAvailableListGetter2.Inst.GetViewUserList(_cust.SharedCustData, _lastRefreshcount, controlschanged)

            If _disabled Then Return

            If DAL.OBJ.UserAvailable.FoundDiff(Me.UserAvailableBindingSource.DataSource, users) Then
                If _disabled = False Then
                    Me.UserAvailableBindingSource.DataSource = users
                    gvUserAvailable.RefreshData()
                Else
                    Return
                End If
            Else
                'refresh user groups if changed only.
                If controlschanged Then RefreshUserGroups(users)
            End If


            ' An empty list skips the time refresh, since there are no rows to repaint.
            If users.Count > 0 Then
                refreshTimes()
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so a failed update leaves the previously bound list
            ' on screen.
            Logger.DebugWrite("Update view current messages" & ex.Message)
        End Try

    End Sub

#Region "User Events"
    ''' <summary>
    ''' Values are stored as numeric Tags on ribbon items and enumerated to build the context menu.
    ''' 0 is used to mean no event, and 11 has no member.
    ''' </summary>
    Public Enum EventType
        Log_In_User = 1
        Log_Out = 2
        Add_User = 3
        Edit_User = 4
        Change_User_Groups = 5
        Send_to_Break = 6
        Cancel_Break = 7
        Change_Notifications = 8
        Change_Zones = 9
        SendMessage_to = 10
        Create_Call_to = 12
    End Enum


    ''' <summary>
    ''' Shared helpers that map an EventType to an image and apply captions and enabled states to
    ''' ribbon items tagged with a numeric EventType.
    ''' </summary>
    Public Class UserIconBuilder

        ''' <summary>
        ''' Falls through to Nothing for any value without a case, such as 0.
        ''' </summary>
        Friend Shared Function GetImage(_etype As UserAvailableView.EventType) As System.Drawing.Image
            Select Case _etype
                Case UserAvailableView.EventType.SendMessage_to
                    Return My.Resources.Resources.Mail_New
                Case UserAvailableView.EventType.Log_In_User
                    Return My.Resources.Resources.User_Next
                Case UserAvailableView.EventType.Log_Out
                    Return My.Resources.Resources._32_Flag_Red
                Case UserAvailableView.EventType.Add_User
                    Return My.Resources.Resources.User_Blue_Add
                Case UserAvailableView.EventType.Edit_User
                    Return My.Resources.Resources.User_Blue_Edit
                Case UserAvailableView.EventType.Send_to_Break
                    Return My.Resources.Resources.Hourglass
                Case UserAvailableView.EventType.Change_Zones
                    Return My.Resources.Resources.Gridlines_Both
                Case UserAvailableView.EventType.Change_Notifications
                    Return My.Resources.Resources.Notebook_Blue
                Case UserAvailableView.EventType.Change_User_Groups
                    Return My.Resources.Resources.Users_Options
                Case UserAvailableView.EventType.Cancel_Break
                    Return My.Resources.Resources.Minus
                Case UserAvailableView.EventType.Create_Call_to
                    Return My.Resources.Resources.Contact_Add

            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Items with no Tag, a non-numeric Tag or a Tag of 0 are left untouched, and both glyph
        ''' sizes get the same image.
        ''' </summary>
        Public Shared Sub SetIcons(rpg As RibbonControl)

            For Each item As BarItem In rpg.Items
                Dim _etype As UserAvailableView.EventType = 0
                Dim img As System.Drawing.Image
                If item.Tag IsNot Nothing Then
                    ' IsNumeric also accepts numeric strings, so a Tag of "6" converts to
                    ' Send_to_Break and gets the hourglass image.
                    If IsNumeric(item.Tag) Then
                        _etype = CType(item.Tag, UserAvailableView.EventType)
                    End If
                    If _etype <> 0 Then
                        img = GetImage(_etype)
                        item.LargeGlyph = img
                        item.Glyph = img
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only SendMessage_to, Log_Out and Edit_User captions are rewritten, e.g. Log_Out becomes
        ''' "Log Out " plus the attendant name. With no user, nothing changes, so captions keep the
        ''' last user's name.
        ''' </summary>
        Public Shared Sub UpdateCaptions(rc As RibbonControl, uae As UserAEventArgs)
            Dim etype As EventType
            If uae.UA IsNot Nothing Then
                For Each item As BarItem In rc.Items
                    If item.Tag IsNot Nothing AndAlso IsNumeric(item.Tag) Then
                        etype = CType(item.Tag, EventType)
                        If etype = EventType.SendMessage_to Then
                            setCaption(item, etype, uae)
                        ElseIf etype = EventType.Log_Out Then
                            setCaption(item, etype, uae)
                        ElseIf etype = EventType.Edit_User Then
                            item.Caption = "Edit " & uae.UA.AttandantName
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Enables each tagged ribbon item by the same Showitem rules the context menu uses,
        ''' applied to the currently focused user.
        ''' </summary>
        Public Shared Sub UpdateEnables(rc As RibbonControl, userview As UserAvailableView)

            For Each item As BarItem In rc.Items
                If item.Tag IsNot Nothing AndAlso IsNumeric(item.Tag) Then

                    Dim etype As EventType = CType(item.Tag, EventType)
                    If Showitem(userview.UserAvailable, etype, userview) = True Then
                        item.Enabled = True
                    Else
                        item.Enabled = False
                    End If



                End If
            Next

        End Sub

        ''' <summary>
        ''' When the Tag is missing or non-numeric the function ends without a Return, so it yields
        ''' the default 0.
        ''' </summary>
        Friend Shared Function GetEvent(item As BarItem) As EventType
            If item.Tag IsNot Nothing AndAlso IsNumeric(item.Tag) Then
                Return CType(item.Tag, EventType)
            End If
        End Function

        Private Shared Sub setCaption(item As BarItem, ev As EventType, uae As UserAEventArgs)
            item.Caption = ev.ToString.Replace("_", " ") & " " & uae.UA.AttandantName
        End Sub

        ''' <summary>
        ''' Add_User and Log_In_User work without a selected user and every other event needs one.
        ''' MitemHandler.UserRequired repeats this list, so keep the two in step.
        ''' </summary>
        Protected Shared Function UserRequired(_etype As UserAvailableView.EventType) As Boolean
            Select Case _etype
                Case EventType.Add_User, EventType.Log_In_User
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' A user-free event passes the first check even with ua Nothing. The later checks
        ''' dereference ua only for Send_to_Break, Cancel_Break and Create_Call_to, which all
        ''' require a user. Example: a user whose Break_Parent is set hides Send_to_Break and shows
        ''' Cancel_Break.
        ''' </summary>
        Public Shared Function Showitem(ua As UserAvailable, et As EventType, _parent As UserAvailableView) As Boolean
            If ua Is Nothing AndAlso UserRequired(et) Then Return False
            If et = EventType.Send_to_Break AndAlso ua.Break_Parent IsNot Nothing Then
                Return False
            End If
            If et = EventType.Cancel_Break AndAlso ua.Break_Parent Is Nothing Then
                Return False
            End If
            ' Whether a manual call is allowed depends on whether this user must be online, as
            ' decided by OnlineStatusHelper.
            If et = EventType.Create_Call_to Then
                Dim OnlineRequired As Boolean = OnlineStatusHelper.Inst.OnlineRequired(ua)
                If Not ua.CanHandleManualCall(OnlineRequired) Then Return False
            End If

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Raised with the UserAEventArgs stored in the clicked menu item's Tag.
    ''' </summary>
    Public Event MenuItemClicked(sender As Object, e As UserAEventArgs)


    ''' <summary>
    ''' Replaces the default menu only outside column headers. A row click targets that row's user,
    ''' while empty grid space passes Nothing, so only Add_User and Log_In_User can appear.
    ''' </summary>
    Private Sub gvUserAvailable_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles gvUserAvailable.PopupMenuShowing

        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = e.HitInfo
        Dim ua As UserAvailable = Nothing

        If hi.InColumn = False Then
            If hi.InRow Then
                ua = CType(gvUserAvailable.GetRow(hi.RowHandle), UserAvailable)
            End If

            e.Menu = New DevExpress.XtraGrid.Menu.GridViewMenu(gv)
            MitemHandler.BuildMenuItems(Me, ua, e)
        End If


    End Sub

    ''' <summary>
    ''' The Tag was set to a UserAEventArgs in MitemHandler.Build, so the cast holds for every item
    ''' built there.
    ''' </summary>
    Private Sub OnmitemClick(sender As System.Object, e As System.EventArgs)
        Dim mitem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
        RaiseEvent MenuItemClicked(Me, CType(mitem.Tag, UserAEventArgs))
    End Sub

    ''' <summary>
    ''' One short-lived instance per EventType per popup, carrying the event and the view that
    ''' receives clicks.
    ''' </summary>
    Private Class MitemHandler
        Dim _etype As EventType
        Dim _parent As UserAvailableView

        Public Sub New(etype As EventType, parent As UserAvailableView)
            _etype = etype
            _parent = parent
        End Sub

        ''' <summary>
        ''' Enum.GetValues returns values in ascending numeric order, so menu items appear from
        ''' Log_In_User up to Create_Call_to.
        ''' </summary>
        Friend Shared Sub BuildMenuItems(parent As UserAvailableView, ua As UserAvailable, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
            For Each etype As EventType In [Enum].GetValues(GetType(EventType))
                Dim h As New MitemHandler(etype, parent)
                h.Build(ua, e)
            Next
        End Sub

        ''' <summary>
        ''' For example, Send_to_Break with attendant name X gives "Send to Break X". User-free
        ''' events omit the name, which keeps a Nothing ua from being touched.
        ''' </summary>
        Protected Overridable Function GetCaption(ua As UserAvailable) As String
            If UserRequired() Then
                Return _etype.ToString.Replace("_", " ") & " " & ua.AttandantName
            Else
                Return _etype.ToString.Replace("_", " ")
            End If
        End Function


        Protected Function UserRequired() As Boolean
            Select Case _etype
                Case EventType.Add_User, EventType.Log_In_User
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' The popup menu is cast to DXSubMenuItem to reach its Items, and the click handler is
        ''' wired to the parent so clicks surface as MenuItemClicked.
        ''' </summary>
        Friend Sub Build(ua As UserAvailable, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
            If UserIconBuilder.Showitem(ua, _etype, _parent) = False Then Exit Sub

            Dim mitem As New DevExpress.Utils.Menu.DXMenuItem
            mitem.Caption = GetCaption(ua)
            mitem.Tag = New UserAEventArgs(ua, _etype)
            mitem.Image = UserIconBuilder.GetImage(_etype)
            CType(e.Menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(mitem)

            AddHandler mitem.Click, AddressOf _parent.OnmitemClick
        End Sub


    End Class

    ''' <summary>
    ''' UA may be Nothing, for example for empty-space menus. The single-argument constructor, used
    ''' for focus changes, leaves EV at 0.
    ''' </summary>
    Public Class UserAEventArgs

        Property UA As UserAvailable
        Public Sub New(UA As UserAvailable)
            Me.UA = UA
        End Sub
        Public Sub New(UA As UserAvailable, ev As EventType)
            Me.UA = UA
            Me.EV = ev
        End Sub

        ''' <summary>
        ''' Returns Nothing when there is no user.
        ''' </summary>
        Public ReadOnly Property NMUserParent As NMUser
            Get

                If UA IsNot Nothing Then
                    Return UA.NMUser_Parent
                End If
            End Get
        End Property
        Property EV As EventType

    End Class

    ''' <summary>
    ''' Pairs the focused user with the item's event, which is 0 when the Tag is not numeric.
    ''' </summary>
    Public Function GetEventAgs(item As BarItem) As UserAEventArgs
        Dim etype As EventType = UserIconBuilder.GetEvent(item)
        Return New UserAEventArgs(UserAvailable, etype)
    End Function

#End Region

#Region "User Groups"
    Public Event FocusRowChanged(sender As UserAvailableView, e As UserAEventArgs)

    Private Sub gvUserAvailable_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvUserAvailable.FocusedRowChanged
        Dim UA As UserAvailable = CType(gvUserAvailable.GetRow(e.FocusedRowHandle), UserAvailable)
        RaiseEvent FocusRowChanged(Me, New UserAEventArgs(UA))
    End Sub

    ''' <summary>
    ''' Rebinds to the new list but repaints only the user-group cell of each row rather than
    ''' reloading the whole view.
    ''' </summary>
    Private Sub RefreshUserGroups(newlist As List(Of UserAvailable))
        If _disabled Then Return
        Me.UserAvailableBindingSource.DataSource = newlist
        For inx As Integer = 0 To gvUserAvailable.RowCount - 1
            Me.gvUserAvailable.RefreshRowCell(inx, colUserGroups)
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Repaints the break countdown and idle time cells so these values tick over even when the
    ''' list itself did not change.
    ''' </summary>
    Private Sub refreshTimes()
        If _disabled Then Return
        For inx As Integer = 0 To gvUserAvailable.RowCount - 1
            Me.gvUserAvailable.RefreshRowCell(inx, colBreakCountDown)
            Me.gvUserAvailable.RefreshRowCell(inx, colIdleTimeString)
        Next
    End Sub

    Public Sub RefreshGrid()
        If _disabled Then Return
        gvUserAvailable.RefreshData()
    End Sub

    ''' <summary>
    ''' Created in the constructor; ColumnHeaderColour reads and writes through it.
    ''' </summary>
    Private _cdh As GridColumnheaderDrawer

    ''' <summary>
    ''' Paints column headers as filled ellipses in a changeable colour with centred white text,
    ''' using the base class's brush and grid view.
    ''' </summary>
    Private Class GridColumnheaderDrawer
        Inherits AldaZa.GridColumnheaderDrawer


        Public Sub New(gv As DevExpress.XtraGrid.Views.Grid.GridView)
            MyBase.New(gv)
        End Sub
        Public Sub New(gv As DevExpress.XtraGrid.Views.Grid.GridView, col As System.Drawing.Color)
            MyBase.New(gv, col)
        End Sub

        ''' <summary>
        ''' The old brush is disposed before being replaced, so the drawer holds a single live
        ''' brush.
        ''' </summary>
        Public Overrides Property CoumnheaderColor As System.Drawing.Color
            Get
                Return _brush.Color
            End Get
            Set(ByVal value As System.Drawing.Color)
                _brush.Dispose()
                _brush = New SolidBrush(value)
            End Set
        End Property

        ''' <summary>
        ''' The clip is inset 1 px top and bottom, and the ellipse overshoots vertically by 10% of
        ''' the width on each side, so only its flattened middle shows. Example: bounds 100x20 at Y
        ''' 0 give an ellipse at Y -10, 40 high and 98 wide, or 96 wide for the last visible column.
        ''' </summary>
        Protected Overrides Sub gvUserAvailable_CustomDrawColumnHeader(sender As Object, e As DevExpress.XtraGrid.Views.Grid.ColumnHeaderCustomDrawEventArgs)


            If gv Is Nothing Then
                e.Handled = True
            End If

            e.Graphics.SetClip(New Rectangle(e.Bounds.X, e.Bounds.Y + 1, e.Bounds.Width, e.Bounds.Height - 2))
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            Dim Shrink As Integer = 2
            'UserAv Pivot Col header Colour
            If e.Column IsNot Nothing Then
                If e.Column.VisibleIndex = gv.VisibleColumns.Count - 1 Then
                    e.Graphics.FillEllipse(_brush, New Rectangle(CInt(e.Bounds.X + Shrink / 2),
                                    CInt(e.Bounds.Y - (e.Bounds.Width * 0.1)),
                                    e.Bounds.Width - 4,
                                    CInt(e.Bounds.Height + (e.Bounds.Width * 0.2))))
                Else
                    e.Graphics.FillEllipse(_brush, New Rectangle(CInt(e.Bounds.X + Shrink / 2),
                                    CInt(e.Bounds.Y - (e.Bounds.Width * 0.1)),
                                    e.Bounds.Width - Shrink,
                                    CInt(e.Bounds.Height + (e.Bounds.Width * 0.2))))
                End If
            Else
                ' A null Column is the header area past the last column, which is painted plain
                ' white.
                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
            End If


            e.Appearance.Font = e.Appearance.Font


            e.Appearance.ForeColor = System.Drawing.Color.White

            Dim sf As New StringFormat(StringFormatFlags.NoWrap)
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            If e.Column IsNot Nothing Then
                ' Columns with an empty caption show their field name instead.
                If e.Column.Caption <> "" Then
                    e.Graphics.DrawString(e.Column.Caption, gv.Appearance.HeaderPanel.Font, Brushes.White, e.Bounds, sf)
                Else
                    e.Graphics.DrawString(e.Column.FieldName, gv.Appearance.HeaderPanel.Font, Brushes.White, e.Bounds, sf)
                End If
            End If
            sf.Dispose()

            e.Graphics.ResetClip()

            ' Marking the event handled stops the grid from drawing its default header over this
            ' one.
            e.Handled = True


        End Sub

    End Class

    Public ReadOnly Property GView As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return gvUserAvailable
        End Get
    End Property

    ''' <summary>
    ''' Setting the colour refreshes the grid so headers repaint at once. Without a drawer the
    ''' getter returns the default Color.
    ''' </summary>
    Public Property ColumnHeaderColour As Color
        Set(ByVal value As System.Drawing.Color)
            If _cdh IsNot Nothing Then
                _cdh.CoumnheaderColor = value
                GridControl2.Refresh()
            End If
        End Set
        Get
            If _cdh IsNot Nothing Then
                Return _cdh.CoumnheaderColor
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 whenever the binding source does not hold a List(Of UserAvailable).
    ''' </summary>
    Public ReadOnly Property UserCount As Integer
        Get
            Dim ul As List(Of UserAvailable) = TryCast(Me.UserAvailableBindingSource.DataSource, List(Of UserAvailable))
            If ul IsNot Nothing Then
                Return ul.Count
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' The user on the focused row, which is also the target for ribbon enables and GetEventAgs.
    ''' </summary>
    Public ReadOnly Property UserAvailable As UserAvailable
        Get
            Return CType(Me.gvUserAvailable.GetRow(Me.gvUserAvailable.FocusedRowHandle), UserAvailable)
        End Get
    End Property

    ''' <summary>
    ''' Checked by UpdateView, RefreshUserGroups, refreshTimes and RefreshGrid, which all leave the
    ''' grid untouched while it is set.
    ''' </summary>
    Dim _disabled As Boolean = False
    Public Property Disabled As Boolean
        Get
            Return Me._disabled
        End Get
        Set(value As Boolean)
            Me._disabled = value
        End Set
    End Property


    Dim prop As DAL.OBJ.UserAvailable.XProp = DAL.OBJ.UserAvailable.Prop
    Private _wasInitialised As Boolean

    Public Property Cust As CUIUser

    ''' <summary>
    ''' Attaches the header drawer with Tomato as the starting colour.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        _cdh = New GridColumnheaderDrawer(gvUserAvailable, System.Drawing.Color.Tomato)
    End Sub

    Private Sub UserView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Runs once. The flag is set before the parent check, so a call made before the control sits
    ''' on an IClientForm is not retried, and the getter is started even in design mode.
    ''' </summary>
    Public Overloads Sub Init()
        If Not _wasInitialised Then
            _wasInitialised = True
            UserAvailableListGetter2.Inst.start()

            If Me.DesignMode = False Then
                If TypeOf Me.Parent Is IClientForm Then
                    Init(Me.BackCompat, CType(Me.Parent, IClientForm))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Customisation is applied first, then online status and the getter's users. A list is bound
    ''' before the first refresh so UserCount and FoundDiff see a List. Column moving and resizing
    ''' are locked last.
    ''' </summary>
    Public Overloads Sub Init(backcompat As IBackWardCompat202105, frm As IClientForm)
        Me._cust.InitUserView(Me, frm)
        OnlineStatusHelper.Inst.Init()
        UserAvailableListGetter2.Inst.Initusers()

        If Not TypeOf Me.UserAvailableBindingSource.DataSource Is List(Of UserAvailable) Then
            Me.UserAvailableBindingSource.DataSource = New List(Of UserAvailable)
        End If

        UserAvailableListGetter2.Inst.RefreshIfNeeded()

        UserAvailablDrawController.Inst.InitRefresh()
        gvUserAvailable.OptionsCustomization.AllowColumnMoving = False
        gvUserAvailable.OptionsCustomization.AllowColumnResizing = False

    End Sub

    Private Sub UserAvailableView_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

    End Sub


    ''' <summary>
    ''' All cell painting is delegated to the shared draw controller's image drawer.
    ''' </summary>
    Private Sub gvUserAvailable_CustomDrawCell(ByVal sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles gvUserAvailable.CustomDrawCell
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        UserAvailablDrawController.Inst.ImageDrawer.Draw(e, gv, True)

    End Sub

End Class
