' A user control that lists notification machine groups in a DevExpress grid and exposes its add
' and delete buttons, binding source, grid view and parent form through IGridForm. Loading the
' grid, adding, saving and deleting are handled by the nested LFF helper, which is created in the
' Load handler. When the NE property is set, the grid shows only that event's groups, and each new
' row is attached to that event. Each new group also gets a cancel record, which is saved together
' with the group. Focus moves in the grid are passed to the host through the FocusChanged event.
Imports AldaZa
Imports AldaZa.GridForm
Imports DAL.DB
Imports System.Collections.Generic
Imports CR.Serv
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports NMApp
Imports CalviLio
Imports DORMERIX
Public Class ucNotifyMachinegroups3
    Implements IGridForm
    ''' <summary>
    ''' The argument is Nothing when the focused row is not a NotifyMachineGroup.
    ''' </summary>
    Public Event FocusChanged(ne As NotifyMachineGroup)
    Dim lfb As LFF




    Private Sub frmScheduledEvents_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The lookup editor shows each alert type's DisplayValue and stores its IntMember in the
        ' grid cell.
        Dim l = EnumHolder.GetHolderList(Of NMApp.service.PlayerAlertTypes)()
        rePlayerAlertType.DataSource = l
        rePlayerAlertType.DisplayMember = "DisplayValue"
        rePlayerAlertType.ValueMember = "IntMember"

        ' LFF is not built in the designer, so no data is read there.
        If DesignMode = False Then
            lfb = New LFF(Me)
            lfb.Load()
        End If

    End Sub

#Region "Interface implementation"

    Public ReadOnly Property AddButton As DevExpress.XtraBars.BarButtonItem Implements GridForm.IGridForm.AddButton
        Get
            Return BarAdd
        End Get
    End Property

    Public ReadOnly Property DeleteButton As DevExpress.XtraBars.BarButtonItem Implements GridForm.IGridForm.DeleteButton
        Get
            Return BarDelete
        End Get
    End Property

    Public ReadOnly Property BindingSource As BindingSource Implements GridForm.IGridForm.BindingSource
        Get
            Return NotifyMachineGroupBindingSource
        End Get
    End Property
    ''' <summary>
    ''' LFF's GetDataSource reads this field when it fetches rows, so set NE before the grid loads
    ''' to filter by event.
    ''' </summary>
    Dim _NE As NotifyEvent
    Public Property NE As NotifyEvent
        Get
            Return _NE
        End Get
        Set(value As NotifyEvent)
            _NE = value
        End Set
    End Property

    Public Function GetRow() As NotifyMachineGroup
        Return TryCast(Me.GridView1.GetRow(GridView1.FocusedRowHandle), NotifyMachineGroup)
    End Function

    Public ReadOnly Property Form As Form Implements GridForm.IGridForm.Form
        Get
            Return ParentForm
        End Get
    End Property

    Public ReadOnly Property GridView As GridView Implements GridForm.IGridForm.GridView
        Get
            Return GridView1
        End Get
    End Property


#End Region

#Region "Bar button Exit"

    Private Sub BarExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarExit.ItemClick
        ParentForm.Close()
    End Sub
#End Region


    Private Sub GridView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) _
        Handles GridView1.FocusedRowChanged
        Dim ne = TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), NotifyMachineGroup)
        RaiseEvent FocusChanged(ne)
    End Sub


    ''' <summary>
    ''' LFF links the FormGridH grid logic to this control and supplies Eb as its editor builder.
    ''' </summary>
    Private Class LFF : Inherits FormGridH(Of NotifyMachineGroup)
        Sub New(frm As ucNotifyMachinegroups3)
            MyBase.New(frm, NotifyMachineGroup.DB, New Eb(), False)
        End Sub


        ''' <summary>
        ''' A new group takes the control's current NE as its parent event. It also gets a fresh
        ''' cancel record of the MachineGroup type, set to close with DoInputStop3.
        ''' </summary>
        Protected Overrides Sub OnAddnew(obj As NotifyMachineGroup)
            Dim frm = TryCast(MyBase._frm, ucNotifyMachinegroups3)

            Dim c = New CMCancel
            If frm IsNot Nothing Then

                obj.NotifyEvent_Parent = frm.NE

                c = New CMCancel
                obj.CMCancel_Parent = c
                c.CancelType = CMCancel.CancelTypes.MachineGroup
                c.CloseCallType = NMApp.Machines.CloseCallTypes.DoInputStop3

            End If

            MyBase.OnAddnew(obj)
        End Sub
        ''' <summary>
        ''' A missing CancelMachineID is filled from a positive whole number in NFCTagId. For
        ''' example, " 42 " gives 42, while "0", "abc" or Nothing leave the ID unchanged.
        ''' </summary>
        Protected Overrides Sub SaveObject(obj As NotifyMachineGroup)
            If obj.CancelMachineID <= 0 Then
                Dim mid As Integer
                If Integer.TryParse(If(obj.NFCTagId, "").Trim, mid) AndAlso mid > 0 Then
                    obj.CancelMachineID = mid
                End If
            End If
            MyBase.SaveObject(obj)
            ' The cancel record is saved only after the group itself. It is pointed back at the
            ' group and named with the group's GroupName.
            Dim cmc = obj.CMCancel_Parent
            If cmc IsNot Nothing Then
                cmc.NotifyMachineGroup_Parent = obj
                cmc.SName = obj.GroupName
                CMCancel.DB.SaveObject(cmc)
            End If
        End Sub

        Public Overrides Function AllowDelete(obj As NotifyMachineGroup) As DORMERIX.Utilities.AllowDBDelete
            ' The delete check runs only if the user passes the GA3GroupMerge login check.
            ' Otherwise the delete is refused with "Access not allowed".
            If UserStatController.Inst.CheckUserLogin(AccessLevels.GA3GroupMerge, _frm.Form).ret Then
                Return NotifyMachineGroup.DB.AllowDelete(obj)
            Else
                Return New DORMERIX.Utilities.AllowDBDelete("Access not allowed")
            End If
        End Function
        Protected Overrides Function GetDataSource() As IList(Of NotifyMachineGroup)
            Dim frm = TryCast(_frm, ucNotifyMachinegroups3)
            ' With an event set, only that event's groups are listed. Without one, the base class
            ' data source is used.
            If frm IsNot Nothing AndAlso frm._NE IsNot Nothing Then
                Return NotifyMachineGroup.DB.FromEvent(frm._NE)
            Else
                Return MyBase.GetDataSource()
            End If

        End Function
        Private Class Eb : Inherits EditorBuilder
            Public Overrides Function GetListofIname(sproperty As String) As IList
                ' The "Notifications" property's editor offers the dispatch events as its choices.
                ' Every other property falls back to the base builder.
                If sproperty = "Notifications" Then
                    Return NotifyEvent.DB.GetDispatchEvents()
                Else
                    Return MyBase.GetListofIname(sproperty)
                End If
            End Function
        End Class
    End Class
End Class
