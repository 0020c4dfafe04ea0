' The form lets the user edit notify events for the CashTrax web application in a grid. On load it
' fills a string binding source with the MessageTypes names. It then builds the nested grid
' helper, passing this form and NotifyEvent.DB as the service, and calls Load. The helper reaches
' the form's buttons, grid view and binding source through the IGridForm properties below.
Imports AldaZa
Imports CR.DB
Imports DAL.OBJ
Imports NMApp.Notifications
Imports NMApp.MobileApp
Imports NMApp
Imports NMApp.MessageParts

Public Class frmCashTraxNotifications
    Implements AldaZa.GridForm.IGridForm
    Private Class fgh
        Inherits AldaZa.GridForm.FormGridH(Of NotifyEvent)


        ''' <summary>
        ''' The row is tagged CashTraxWeb before the base add logic runs, so it matches the
        ''' application filter that GetDataSource reads by.
        ''' </summary>
        Protected Overrides Sub OnAddnew(obj As NotifyEvent)
            obj.ApplicationType = ApplicationTypes.CashTraxWeb
            MyBase.OnAddnew(obj)
        End Sub

        Protected Overrides Sub SaveObject(obj As NotifyEvent)
            MyBase.SaveObject(obj)
        End Sub
        Protected Overrides Function GetDataSource() As System.Collections.Generic.IList(Of NotifyEvent)
            Dim lst = NotifyEvent.DB.GetAllNotifyEventsFillReverseIdForEditForm(ApplicationTypes.CashTraxWeb)
            ' When nothing is stored for CashTraxWeb, the grid shows the set returned by
            ' ZGetNewCashTraxEvents instead of an empty list.
            If lst.Count = 0 Then
                lst = NotifyEvent.DB.ZGetNewCashTraxEvents
            End If
            Return lst
        End Function

        Private Class eb
            Inherits AldaZa.EditorBuilder

            Protected Overrides Function GetLookUpListNew(Of t)(sproperty As String, ph As CodeEx.STypes.TDWrapper) As AldaZa.EditorBuilder.ListData
                ' Only ReverseNotType gets a custom lookup: the events returned for
                ' ServiceONOFF.off, displayed by NotName. Every other property falls back to the
                ' base builder.
                If sproperty = NotifyEvent.Prop.ReverseNotType.ToString Then
                    Return New AldaZa.EditorBuilder.ListData With {.DisplayMember = NotifyEvent.Prop.NotName.ToString, .Lst = NotifyEvent.DB.GetNotifyEvents(ServiceONOFF.off), .ValueMember = ""}
                End If
                Return MyBase.GetLookUpListNew(Of t)(sproperty, ph)
            End Function
        End Class

        Sub New(ByVal frm As AldaZa.GridForm.IGridForm, ByVal svc As CR.Serv.IService(Of NotifyEvent))
            MyBase.New(frm, svc, New eb, True)
        End Sub
    End Class
    Dim _fgh As fgh
    Private Sub frmCashTraxNotifications_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The names are bound as plain strings, and this happens before the grid helper is created
        ' and loaded.
        Dim ss = [Enum].GetNames(GetType(MessageTypes))
        Me.stringBindingSource.DataSource = ss
        _fgh = New fgh(Me, NotifyEvent.DB)
        _fgh.Load()
    End Sub

    Public ReadOnly Property DeleteButton As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.DeleteButton
        Get
            Return Me.BarDelete
        End Get
    End Property


    Public ReadOnly Property AddButton As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.AddButton
        Get
            Return Me.BarAdd
        End Get
    End Property


    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView Implements AldaZa.GridForm.IGridForm.GridView
        Get
            Return Me.GridView1
        End Get
    End Property


    Public ReadOnly Property BindingSource As System.Windows.Forms.BindingSource Implements AldaZa.GridForm.IGridForm.BindingSource
        Get
            Return Me.NotifyEventBindingSource
        End Get
    End Property

    Public ReadOnly Property Form As System.Windows.Forms.Form Implements AldaZa.GridForm.IGridForm.Form
        Get
            Return Me
        End Get
    End Property

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
End Class
