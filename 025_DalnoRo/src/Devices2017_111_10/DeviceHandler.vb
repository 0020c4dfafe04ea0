' Keeps one DeviceControls group, a list view plus its panel, for each device type, fills the
' lists with devices not logged in with any user, and reads back what the user checked. The
' constructor registers each group by its type and hooks the check and selection events of its
' list view. LoadPanels clears every group, marks which panels should be shown and lays them out,
' and LoadListViewShowPanels then fills the lists and shows the marked panels, so LoadPanels must
' run first. The event handlers keep one checked item per list and tie selecting a row to checking
' it.
Imports NMApp
Imports DAL.OBJ
Imports SQLLib.Serv

Namespace Devices2017_111_10
''' <summary>
''' handles all the device operations, check available devices, devices allowed etc & selection of devices related to a user
''' </summary>
''' <remarks></remarks>
Public Class DeviceHandler

    ''' <summary>
    ''' Pairs one list view and its panel for a single device type; PanelWillbeVisible is worked out
    ''' in LoadPanels and applied later by LoadListViewShowPanels.
    ''' </summary>
    Public Class DeviceControls


        Public LV As ListView
        Public Pnl As Panel
        Public DeviceType As DeviceTypes



        Property PanelWillbeVisible As Boolean

        ''' <summary>
        ''' LoadPanels calls this before it sets PanelWillbeVisible again, so a flag from an earlier
        ''' load does not carry over.
        ''' </summary>
        Friend Sub init()
            PanelWillbeVisible = False
            Pnl.Visible = False
            LV.Items.Clear()
        End Sub
        Public Sub ClearItems()
            LV.Items.Clear()
        End Sub

        ''' <summary>
        ''' Devices already bound to a user are skipped, and the ServiceDevice is kept in Tag so
        ''' GetCheckedItem can return it.
        ''' </summary>
        Public Sub AddDevice(sd As ServiceDevice)
            If sd.NMUser_Parent Is Nothing Then ' this device is not logged in with any user
                Dim lvitem = New ListViewItem(sd.DeviceName)
                Me.LV.Items.Add(lvitem)
                lvitem.Tag = sd
            End If

        End Sub

        Public Sub setEnabledbycount()
            Select Case DeviceType
                Case DeviceTypes.ServiceDevice
                Case DeviceTypes.ServiceMagDevice
                Case DeviceTypes.ServiceTagDevice
                Case DeviceTypes.ServiceCardDevice
            End Select

            Pnl.Visible = LV.Items.Count > 0

        End Sub


        Public Sub New(dt As DeviceTypes, lv As ListView, pnl As Panel)

            Me.DeviceType = dt
            Me.LV = lv
            Me.Pnl = pnl
        End Sub

        ''' <summary>
        ''' Returns the device of the first checked item, or Nothing when none is checked;
        ''' UncheckOther clears the previous check whenever a new one is made, so the first is
        ''' normally the only one.
        ''' </summary>
        Friend Function GetCheckedItem() As ServiceDevice
            For Each lvitem As ListViewItem In Me.LV.CheckedItems
                Return CType(lvitem.Tag, ServiceDevice)
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Keyed by device type; Add in the constructor throws if two groups share a type.
    ''' </summary>
    Private _dict As New Generic.Dictionary(Of DeviceTypes, DeviceControls)
    Private _frm As Form

    Public Sub New(lst As List(Of DeviceControls), frm As Form)
        _frm = frm
        For Each dc In lst
            _dict.Add(dc.DeviceType, dc)
            AddHandler dc.LV.ItemCheck, AddressOf lvDevices_ItemCheck
            AddHandler dc.LV.ItemSelectionChanged, AddressOf lvDevices_ItemSelectionChanged
        Next
    End Sub


    Public Sub LoadPanels()
        ' A panel is marked only when some connection target resolves to its device type as a
        ' transmitter and that type has a registered group.
        Dim lnmc = CType(NMConnection.DB, SQLService(Of NMConnection)).Getall()
        For Each kvp In _dict.Values
            kvp.init()
        Next
        For Each nmc In lnmc
            Dim IsTransmitter As Boolean
            Dim dt = DeviceHelper.GetDeviceType(nmc.Target, IsTransmitter)
            If IsTransmitter AndAlso _dict.ContainsKey(dt) Then
                _dict(dt).PanelWillbeVisible = True
            End If
        Next

        ' The layout counts the PanelWillbeVisible flags just set, so it has to follow the loop.
        SetPanelStartLocation()

    End Sub

    ''' <summary>
    ''' Shows only the panels flagged by LoadPanels and never hides one, so panels with no devices
    ''' can still be shown.
    ''' </summary>
    Public Sub LoadListViewShowPanels()
        Dim lsd = ServiceDevice.DB.GetAvailableDevices

        For Each kvp In _dict.Values
            kvp.ClearItems()
        Next

        ' Devices whose type has no registered group are dropped.
        For Each sd In lsd
            If _dict.ContainsKey(sd.DeviceType) Then
                Select Case sd.DeviceType
                    Case Else
                End Select
                _dict(sd.DeviceType).AddDevice(sd)
            End If
        Next

        For Each kvp In _dict.Values
            If kvp.PanelWillbeVisible Then kvp.Pnl.Visible = True
        Next

    End Sub

    Private Sub ClearAllCheckeditems()
        For Each kvp In _dict
            For Each lvitem In kvp.Value.LV.CheckedItems
                DirectCast(lvitem, ListViewItem).Checked = False
            Next
        Next
    End Sub

    ''' <summary>
    ''' Keys cannot clash, because each list holds only devices of its own type as filled by
    ''' LoadListViewShowPanels.
    ''' </summary>
    Public Function GetServiceDevices(devicetype As DeviceTypes) As Generic.Dictionary(Of DeviceTypes, ServiceDevice)
        Dim dict As New Generic.Dictionary(Of DeviceTypes, ServiceDevice)
        Dim sd As ServiceDevice
        For Each dc In _dict.Values
            sd = dc.GetCheckedItem()
            If sd IsNot Nothing Then
                dict.Add(sd.DeviceType, sd)
            End If
        Next
        Return dict
    End Function
    ''' <summary>
    ''' The list gets one entry per group, Nothing where nothing is checked; the plain service
    ''' device and the tag device are also stored as the two parent devices.
    ''' </summary>
    Public Function SetUAUDevices(uau As UserAvailUpdate) As UserAvailUpdate
        Dim lsvc As New List(Of ServiceDevice)

        Dim sd As ServiceDevice
        For Each dc In _dict.Values
            sd = dc.GetCheckedItem()
            If dc.DeviceType = DeviceTypes.ServiceDevice Then uau.ServiceDevice_Parent = sd
            If dc.DeviceType = DeviceTypes.ServiceTagDevice Then uau.ServiceDevice2_Parent = sd
            lsvc.Add(sd)
        Next
        uau.SetDevices(lsvc)
        Return uau
    End Function

    ''' <summary>
    ''' ItemCheck fires before the state changes, so CheckedItems still holds the old check;
    ''' clearing it here gives one choice per list, and that uncheck raises ItemCheck again with
    ''' Unchecked, which deselects the old row.
    ''' </summary>
    Private Sub UncheckOther(lv As ListView, e As ItemCheckEventArgs)
        If lv.CheckedItems.Count > 0 And e.NewValue = CheckState.Checked Then
            Dim lvi = lv.CheckedItems(0)
            lvi.Checked = False
            lvi.Focused = False
            lvi.Selected = False
        End If

        If e.NewValue = CheckState.Checked Then
            If Not lv.Items(e.Index).Selected Then
                lv.Items(e.Index).Focused = True
                lv.Items(e.Index).Selected = True
            End If
        Else ' we are checking if we need to unhighlight
            If lv.Items(e.Index).Selected Then
                lv.Items(e.Index).Focused = False
                lv.Items(e.Index).Selected = False
            End If
        End If

    End Sub


    Private Sub lvDevices2_ItemCheck(sender As Object, e As ItemCheckEventArgs)
        UncheckOther(DirectCast(sender, ListView), e)
    End Sub

    ''' <summary>
    ''' Selecting a row that is not checked checks it, so clicking a row acts like ticking its box.
    ''' </summary>
    Private Sub lvDevices_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs)
        If Not e.Item.Checked Then
            e.Item.Checked = True
        End If
    End Sub

    Private Sub lvDevices_ItemCheck(sender As Object, e As ItemCheckEventArgs)
        UncheckOther(DirectCast(sender, ListView), e)
    End Sub


    ''' <summary>
    ''' Passes as soon as any group has a checked device; otherwise serr holds the message for the
    ''' caller to show.
    ''' </summary>
    Public Function CheckDevicesOK(nmu As NMUser, ByRef serr As String, Optional lgd As Users.LoginGroupData = Nothing) As Boolean
        For Each dc In _dict.Values
            If dc.GetCheckedItem() IsNot Nothing Then
                serr = ""
                Return True
            End If
        Next
        serr = "Please choose a Device"
        Return False

    End Function

    Public Sub HidePanels()
        For Each kvp In _dict
            kvp.Value.Pnl.Visible = False
        Next
    End Sub

    Public Sub SetLoginOptions(nmu As NMUser, logincoice As Users.LoginGroupData)

    End Sub

    ''' <summary>
    ''' Lays the panels side by side from the first panel's left edge, each pwidth wide and sharing
    ''' the first panel's Y and height; last moves to a panel's Right only if it will be visible, so
    ''' hidden panels sit where the next one goes and leave no gap.
    ''' </summary>
    Public Sub SetPanelStartLocation()
        Dim di As DeviceControls = Nothing
        If _dict.Count > 0 Then
            di = _dict.Values(0)
            Dim pcount = 0
            For Each kvp In _dict
                If kvp.Value.PanelWillbeVisible Then pcount += 1
            Next

            ' Example: form width 800, first list view Left 10, two visible panels gives (800 -
            ' 20) / 2 = 390; with no visible panels it divides by 1 to avoid a zero divisor.
            Dim pwidth As Integer = CInt((_frm.Width - di.LV.Left * 2) / If(pcount > 0, pcount, 1))
            Dim last As Integer = di.Pnl.Left
            Dim lp As New List(Of Point)
            For Each kvp In _dict.Values
                kvp.Pnl.Location = New Point(last + 1, di.Pnl.Location.Y)
                kvp.Pnl.Height = di.Pnl.Height
                kvp.Pnl.Width = pwidth
                kvp.LV.Height = _frm.Height - di.Pnl.Location.Y
                kvp.LV.Location = di.LV.Location
                ' kvp.LV.Left was just copied from the first list view, so each list keeps the
                ' same margin on both sides.
                kvp.LV.Width = kvp.Pnl.Width - kvp.LV.Left * 2

                If kvp.PanelWillbeVisible Then last = kvp.Pnl.Right

                lp.Add(kvp.Pnl.Location)
            Next
        End If


    End Sub



End Class


End Namespace
