' Edits the zone list of a UserAvailUpdate through two grids: the source grid lists zones from
' Zone.DB.Getall that are not yet chosen, and the target grid shows the update's Zone_List. The
' form hands its BindingSources, grids and add-all button to the nested ZH class. ZH moves the
' focused zone between the two lists on a grid click or toolbar button and refreshes both grids.
' All edits act on the object returned by CloneMezones. Save demands at least one zone, calls
' BuildZones and closes with OK, after which the caller reads that object through getusa.
Imports DAL.OBJ
Imports AldaZa
Imports NMApp

Public Class frmZoneUpdate
    ''' <summary>
    ''' Holds the zone-moving logic, working on the BindingSources and grids owned by the form and
    ''' keeping the total zone count that drives the add-all button.
    ''' </summary>
    Class ZH
        Friend WithEvents ZoneSourceBS As BindingSource
        Friend WithEvents ZoneTargetBS As BindingSource
        Friend WithEvents gvZoneSource As DevExpress.XtraGrid.Views.Grid.GridView
        Friend WithEvents gvZoneTarget As DevExpress.XtraGrid.Views.Grid.GridView
        Private _usa As UserAvailUpdate
        Private WithEvents barAddAllNots As DevExpress.XtraBars.BarButtonItem
        ''' <summary>
        ''' Number of zones read from the database in Load, taken before already chosen zones are
        ''' removed from the source list; setenabled compares against it.
        ''' </summary>
        Private _zoneCount As Integer
        Public Sub New(usa As UserAvailUpdate, ZoneSourceBS As BindingSource, ZoneTargetBS As BindingSource, gvZoneSource As DevExpress.XtraGrid.Views.Grid.GridView, gvZoneTarget As DevExpress.XtraGrid.Views.Grid.GridView, barAddAllNots As DevExpress.XtraBars.BarButtonItem)
            _usa = usa
            Me.ZoneSourceBS = ZoneSourceBS
            Me.ZoneTargetBS = ZoneTargetBS
            Me.gvZoneSource = gvZoneSource
            Me.gvZoneTarget = gvZoneTarget
            Me.barAddAllNots = barAddAllNots
        End Sub
        ''' <summary>
        ''' Must run before any move, because both lists are reached only through the BindingSources
        ''' it fills here.
        ''' </summary>
        Public Sub Load()
            GridEditDefaults.Inst.SetDefaults(Of Zone)(gvZoneSource, False)
            GridEditDefaults.Inst.SetDefaults(Of Zone)(gvZoneTarget, False)

            gvZoneSource.Columns(0).Caption = ObjectNames.GetNamePlural(Of Zone)
            gvZoneTarget.Columns(0).Caption = ObjectNames.GetNamePlural(Of Zone)

            Dim zonelst As List(Of Zone) = Zone.DB.Getall
            _zoneCount = zonelst.Count
            ZoneSourceBS.DataSource = zonelst

            ' The source DataSource is set first because RemoveZones reads the list back from
            ' ZoneSourceBS.
            RemoveZones()
            ZoneTargetBS.DataSource = GetUsa.Zone_List
            setenabled()
        End Sub

        Public Sub Addzone()
            Dim z As Zone = GetZoneSource()
            If z Is Nothing Then Exit Sub

            ' List(Of Zone) raises no change notifications, so both grids are refreshed by hand
            ' after the lists change.
            Me.GetZoneSourceList.Remove(z)
            GetUsa.AddZone(z)
            gvZoneTarget.RefreshData()
            gvZoneSource.RefreshData()
            setenabled()
        End Sub

        Public Function getZoneTargetlist() As List(Of Zone)
            Return CType(ZoneTargetBS.DataSource, List(Of Zone))
        End Function

        ''' <summary>
        ''' The cast yields Nothing when no row sits at the focused handle, and Addzone and
        ''' RemoveZone then do nothing.
        ''' </summary>
        Private Function GetZoneSource() As Zone
            Return CType(gvZoneSource.GetRow(gvZoneSource.FocusedRowHandle), Zone)
        End Function
        Private Function GetZoneTarget() As Zone
            Return CType(gvZoneTarget.GetRow(gvZoneTarget.FocusedRowHandle), Zone)
        End Function

        Private Sub barRemoveZone_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            RemoveZone()
        End Sub

        Private Sub gvZoneSource_Click(sender As Object, e As EventArgs) Handles gvZoneSource.Click
            Addzone()
        End Sub

        Private Sub gvZoneTarget_Click(sender As Object, e As EventArgs) Handles gvZoneTarget.Click
            RemoveZone()
        End Sub

        Public Sub RemoveZone()
            Dim z As Zone = GetZoneTarget()
            If z Is Nothing Then Exit Sub

            Me.GetZoneSourceList.Add(z)
            GetUsa.RemoveZone(z)
            gvZoneSource.RefreshData()
            gvZoneTarget.RefreshData()
            setenabled()
        End Sub

        Public Sub RemoveZones()
            ' Takes each zone already in the update out of the source list, so it is not offered
            ' twice.
            For Each z As Zone In GetUsa.Zone_List
                Me.GetZoneSourceList.Remove(z)
            Next
        End Sub
        Public Sub AddAllZones()
            Dim alltoremove As List(Of Zone) = New List(Of Zone)
            ' Every remaining source zone goes to the update, and the source list is emptied
            ' afterwards in one step, because removing inside the loop would change the list being
            ' enumerated.
            For Each z As Zone In Me.GetZoneSourceList
                GetUsa.AddZone(z)
            Next
            Me.GetZoneSourceList.Clear()
            gvZoneTarget.RefreshData()
            gvZoneSource.RefreshData()
            setenabled()
        End Sub

        Private ReadOnly Property GetZoneSourceList As List(Of Zone)
            Get
                Return CType(ZoneSourceBS.DataSource, List(Of Zone))
            End Get
        End Property

        Friend Function GetUsa() As UserAvailUpdate
            Return _usa
        End Function

        ''' <summary>
        ''' Disables add-all once the update holds as many zones as were loaded; for example, with 5
        ''' zones loaded and 5 chosen it is off, and with 3 chosen it is on.
        ''' </summary>
        Public Sub setenabled()
            If GetUsa.Zone_List.Count = _zoneCount Then
                barAddAllNots.Enabled = False
            Else
                barAddAllNots.Enabled = True
            End If
        End Sub

    End Class
    Private _zh As ZH

    Public Sub New(usa As UserAvailUpdate)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim cusa As UserAvailUpdate = usa.CloneMezones
        ' The form's barAddAll is passed as the button whose Enabled state ZH manages.
        _zh = New ZH(cusa, ZoneSourceBS, ZoneTargetBS, gvZoneSource, gvZoneTarget, barAddAll)
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ' Cancel tells the caller not to read the edited update through getusa.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' After Load, this list is the update's Zone_List, so the count is the number of chosen
        ' zones.
        If _zh.getZoneTargetlist().Count = 0 Then
            MsgBox("Please select at least one Zone", vbOKOnly, "SelbeNor")
            Exit Sub
        End If

        _zh.GetUsa.BuildZones()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Public Function getusa() As UserAvailUpdate
        Return _zh.GetUsa
    End Function

    Private Sub frmZoneUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _zh.Load()
    End Sub

    Private Sub BarAddZone_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAddZone.ItemClick
        _zh.Addzone()
    End Sub

    Private Sub barRemove_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRemove.ItemClick
        _zh.RemoveZone()
    End Sub

    Private Sub barAddAll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddAll.ItemClick
        _zh.AddAllZones()
    End Sub
End Class
