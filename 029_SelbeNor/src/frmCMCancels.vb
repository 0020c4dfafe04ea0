' Shows a grid of CMCancel records loaded together with their machine group, and hands its add,
' edit and delete bars and its binding source to the shared grid builder through IGVFormWithEdit.
' On load, the nested builder wires the grid and its lookup columns, and the binding source is
' filled afterwards. Editing opens a separate form for the focused record. Deletes go through the
' builder's confirmation and login check before the service decides.
Imports CalviLio
Imports DAL.OBJ

Public Class frmCMCancels
    Implements AldaZa.Redesign.IGVFormWithEdit

    Private _Builder As GVBulder

    Private Sub frmCancels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The builder is created before the lookups are built, because BuildgridLookups asks it
        ' for column lists through GetListData.
        _Builder = New GVBulder(Me, GridView1, CMCancel.DB)
        _Builder.BuildgridLookups()

        Me.CMCancelBindingSource.DataSource = CMCancel.DB.ZGetwithmachinegroup
        ' With the control box hidden, the exit bar is the usual way to close the form, and it
        ' commits pending edits first.
        Me.ControlBox = False
    End Sub

    Public ReadOnly Property AddBar As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IGVFormWithEdit.AddBar
        Get
            Return Me.BarAdd
        End Get
    End Property

    Public ReadOnly Property DeleteBar As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IGVFormWithEdit.DeleteBar
        Get
            Return Me.BarDelete
        End Get
    End Property

    Public ReadOnly Property BindingSource As System.Windows.Forms.BindingSource Implements AldaZa.Redesign.IGVFormWithEdit.BindingSource
        Get
            Return Me.CMCancelBindingSource
        End Get
    End Property

    Public ReadOnly Property EditBar As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IGVFormWithEdit.EditBar
        Get
            Return Me.BarEdit
        End Get
    End Property
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' EndEdit pushes any pending row change into the bound object before the form goes away.
        Me.CMCancelBindingSource.EndEdit()
        Me.Close()
    End Sub

    Private Sub BarEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEdit.ItemClick
        ' If no object comes back, the click does nothing.
        Dim thiscontact As CMCancel = Me._Builder.GetFocusObject(-1)
        If thiscontact IsNot Nothing Then
            Dim frm As New frmCMCancelEdit(thiscontact)
            ' Show is modeless, so RefreshData runs as soon as the edit form opens, not when it
            ' closes.
            frm.Show(Me)
            Me.GridView1.RefreshData()
        End If
    End Sub


    Private Class GVBulder
        Inherits AldaZa.Redesign.Grid.GridViewBuilder(Of CMCancel)

        Public Sub New(ByVal iGridForm As AldaZa.Redesign.IGridViewForm, ByVal gv As DevExpress.XtraGrid.Views.Grid.GridView, ByVal listbuider As CR.Serv.IService(Of CMCancel))
            MyBase.New(iGridForm, gv, listbuider, False)

        End Sub

        ''' <summary>
        ''' Returning False turns off in-place editing in this grid; changes go through the edit bar
        ''' instead.
        ''' </summary>
        Protected Overrides ReadOnly Property AlllowEdit As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Function GetListData(ByVal fieldName As String) As AldaZa.Redesign.ListData
            ' Only the NotifyEventPKs column gets a custom list: dispatch events, stored by
            ' primary key and shown by NotName. Every other field falls back to the base builder.
            If fieldName = CMCancel.Prop.NotifyEventPKs.ToString Then
                Return New AldaZa.Redesign.ListData With _
                    {.Lst = NotifyEvent.DB.GetDispatchEvents(),
                    .ValueMember = NotifyEvent.Prop.PrimaryKey.ToString,
                    .DisplayMember = NotifyEvent.Prop.NotName.ToString}
            Else
                Return MyBase.GetListData(fieldName)
            End If

        End Function

        ''' <summary>
        ''' Delete asks first (a "No" refuses), then needs a management-level login. If that check fails, a refusal reading
        ''' "Access not allowed" is returned and the service's own delete check is never reached.
        ''' </summary>
        Public Overrides Function AllowDelete(ByVal obj As CMCancel) As DORMERIX.Utilities.AllowDBDelete
            If Not NMConfirm.Delete() Then Return New DORMERIX.Utilities.AllowDBDelete("Not deleted")
            ' TryCast yields Nothing when the grid form is not a Form, and the login check then
            ' receives Nothing as its owner.
            Dim frm As Form = TryCast(Me._IGridForm, Form)
            Dim retal = UserStatController.Inst.CheckUserLogin(NMApp.AccessLevels.Management, frm)
            If retal.ret Then
                Return IServ.AllowDelete(obj)
            Else
                Return New DORMERIX.Utilities.AllowDBDelete("Access not allowed")
            End If
        End Function

    End Class

End Class
