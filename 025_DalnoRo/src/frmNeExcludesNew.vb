''' <summary>
''' Modal picker for notify events: it takes a list of primary keys, checks the matching events when
''' the form loads, and on Save replaces that list with the keys of the checked events before
''' returning OK. Callers read LSTPK after ShowDialog. On Exit the form returns Cancel and LSTPK
''' still holds the list that was passed in.
''' </summary>
Public Class frmNeExcludesNew
    Private _lstpk As List(Of Integer)
    Private _clb As AldaZa.ClbController(Of DAL.OBJ.NotifyEvent)
    Public Sub New(ByVal lst As List(Of Integer))

        ' This call is required by the designer.
        InitializeComponent()
        _lstpk = lst

        _clb = New AldaZa.ClbController(Of DAL.OBJ.NotifyEvent)(clbNots)


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmNotifyEventsnew_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim lst = DAL.OBJ.NotifyEvent.DB.Getall()
        NotifyEventBindingSource.DataSource = lst
        _clb.SetSelectedFromLists(_lstpk, lst)
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' The keys are taken from the list bound at load time, so they come from the same objects
        ' that were shown.
        _lstpk = _clb.GetPKListfromSelected(DirectCast(NotifyEventBindingSource.DataSource, List(Of DAL.OBJ.NotifyEvent)))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

Public ReadOnly Property LSTPK As List(Of Integer)
        Get
            Return _lstpk
        End Get
    End Property
End Class
