' Shows and edits the machines of the notification machine group focused in the group control on
' the same form. The grid is bound to a list fetched per group. Load and the group control's
' FocusChanged event rebind that list, and _boundGroup remembers the last bound group so edits
' still reach it when no group is focused. Each new or changed row gets the current group as its
' parent and is saved at once. Deletions go straight to the database, and choosing a main machine
' copies that row's machine id into the group.
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class ucNMGMachines

    ''' <summary>
    ''' Reaches the group list control through the owning form, which is cast to
    ''' frmNotifyMachineGroups.
    ''' </summary>
    Private ReadOnly Property Getparent As ucNotifyMachinegroups3
        Get
            Return TryCast(Me.ParentForm, frmNotifyMachineGroups).ucNotifyMachinegroups1
        End Get
    End Property
    Private Function GetList() As List(Of NMGMachine)
        Return TryCast(NMGMachineBindingSource.DataSource, List(Of NMGMachine))
    End Function
    Private Function GetRow() As NMGMachine
        Return TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), NMGMachine)
    End Function
    Private Sub BarDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarDelete.ItemClick
        Dim it As NMGMachine = GetRow()
        If it IsNot Nothing Then
            ' Only rows with a nonzero key are deleted and removed from the list; a row whose key
            ' is 0 stays in the grid.
            If it.PrimaryKey <> 0 Then
                NMGMachine.DB.Delete(it)
                Dim ls As List(Of NMGMachine) = GetList()
                If ls IsNot Nothing Then
                    ls.Remove(it)
                    GridView1.RefreshData()
                End If
            End If
        End If
    End Sub
    Private Sub ucNMGMachines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ctr As ucNotifyMachinegroups3 = Getparent
        If ctr IsNot Nothing Then
            ' The handler is attached even in design mode, but data is loaded only at run time.
            AddHandler ctr.FocusChanged, AddressOf _parent_FocusChanged
            If Not DesignMode Then
                Dim ng As NotifyMachineGroup = ctr.GetRow
                If ng IsNot Nothing Then
                    Me.NMGMachineBindingSource.DataSource = NMGMachine.DB.Fromgroup(ng)
                    _boundGroup = ng
                    Me.GridView1.RefreshData()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' The group whose machines are bound. It stays when no group is focused.
    ''' </summary>
    Private _boundGroup As NotifyMachineGroup
    Private Function getngParent() As NotifyMachineGroup
        Dim x As ucNotifyMachinegroups3 = Getparent
        If x IsNot Nothing Then
            ' Prefers the focused group and falls back to the last bound one; returns Nothing when
            ' the group control is not found.
            getngParent = If(x.GetRow, _boundGroup)
        End If
    End Function
    Private Sub _parent_FocusChanged(ng As NotifyMachineGroup)
        ' When no group is focused, the previous group's machines stay bound, and edits to them
        ' still go to that group.
        If ng IsNot Nothing Then
            Me.NMGMachineBindingSource.DataSource = NMGMachine.DB.Fromgroup(ng)
            _boundGroup = ng
            Me.GridView1.RefreshData()

        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub BarAdd_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.GridView1.AddNewRow()
        Dim ls As List(Of NMGMachine) = GetList()
        ' AddNewRow is expected to have appended the new item, so the last list entry is taken as
        ' the new machine.
        If ls.Count > 0 Then

            Dim mach As NMGMachine = ls.Last
            mach.NotifyMachineGroup_Parent = getngParent()
            mach.SaveMe()
        End If
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        Dim nm As NMGMachine = GetRow()
        If nm IsNot Nothing Then
            Dim ls As List(Of NMGMachine) = GetList()
            If ls.Count > 0 Then
                Dim par As NotifyMachineGroup = getngParent()
                ' Unless the group cancels by all in group, a group whose NFC tag matches no
                ' listed machine id gets the first row's machine as its cancel machine, as long as
                ' the edited row's id is not -1. Example: tag "5", rows with ids 7 and 9, edited
                ' row 9 → machine 7 is set.
                If par.CancelBy <> CancelBys.All_In_Group Then

                    If Not ParentContains(par, ls) Then
                        If nm.MachineId <> -1L Then SetParentCancelID(ls.Item(0))
                    End If
                End If
            End If
            nm.NotifyMachineGroup_Parent = getngParent()
            nm.SaveMe()
        End If
    End Sub
    Private Function ParentContains(nmg As NotifyMachineGroup, lst As List(Of NMGMachine)) As Boolean
        For Each it As NMGMachine In lst
            If it.MachineId <> -1L Then
                ' Compares as text, so the tag must equal the id's plain ToString form.
                If nmg.NFCTagId = it.MachineId.ToString Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Attaches and saves the row as soon as the grid creates it, before the user enters any
    ''' values.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles GridView1.InitNewRow
        Dim nm As NMGMachine = GridView1.GetRow(e.RowHandle)
        If nm IsNot Nothing Then
            nm.NotifyMachineGroup_Parent = getngParent()
            nm.SaveMe()
        End If


    End Sub
    Private Sub BarSetMainMachineId_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarSetMainMachineId.ItemClick
        Dim nm As NMGMachine = GridView1.GetRow(GridView1.FocusedRowHandle)
        SetParentCancelID(nm)
    End Sub
    Private Sub SetParentCancelID(nmc As NMGMachine)
        If nmc Is Nothing Then Exit Sub
        Dim ng As NotifyMachineGroup = getngParent()
        nmc.NotifyMachineGroup_Parent = ng
        ' Also writes the id as text into the tag, so ParentContains will then match this machine.
        ng.CancelMachineID = nmc.MachineId
        ng.NFCTagId = nmc.MachineId.ToString
        NotifyMachineGroup.DB.SaveObjectTwoProperties(ng, NotifyMachineGroup.Prop.CancelLocation, NotifyMachineGroup.Prop.CancelMachineID)
    End Sub
 
End Class
