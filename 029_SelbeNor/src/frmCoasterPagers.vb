' Shows CoasterPager records in a DevExpress grid and hands the grid, binding source, add and
' delete buttons to a FormGridH helper through IGridForm. On load the form builds its nested
' helper, which fetches all records from CoasterPager.DB. The helper also supplies an editor
' builder that narrows the parent connection lookup.
Imports DAL.OBJ
Imports AldaZa.GridForm

Public Class frmCoasterPagers
    Implements IGridForm

    Private _FormgridH As FormGridH(Of CoasterPager)
    
    Public ReadOnly Property DeleteButton As DevExpress.XtraBars.BarButtonItem Implements IGridForm.DeleteButton
        Get
            Return barDelete
        End Get
    End Property

    Public ReadOnly Property AddButton As DevExpress.XtraBars.BarButtonItem Implements IGridForm.AddButton
        Get
            Return BarAdd
        End Get
    End Property

    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView Implements IGridForm.GridView
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property BindingSource As System.Windows.Forms.BindingSource Implements IGridForm.BindingSource
        Get
            Return CoasterPagerBindingSource
        End Get
    End Property

    Public ReadOnly Property Form As System.Windows.Forms.Form Implements IGridForm.Form
        Get
            Return Me
        End Get
    End Property


    Private Class Fgh
        Inherits FormGridH(Of CoasterPager)

        Public Sub New(ByVal frm As frmCoasterPagers)
            ' Passes the form, the CoasterPager data access object and the custom editor builder
            ' to the base helper.
            MyBase.New(frm, DAL.OBJ.CoasterPager.DB, New eb, False)


        End Sub

        Private ReadOnly Property frmlb As frmCoasterPagers
            Get
                Return _Frm
            End Get
        End Property

        Protected Overrides Function GetDataSource() As IList(Of CoasterPager)
            ' Each load returns every record from Getall, with no filtering.
            Return CoasterPager.DB.Getall
        End Function

        Protected Overrides Sub OnAddnew(ByVal obj As CoasterPager)
            MyBase.OnAddnew(obj)
        End Sub

        Private Class eb
            Inherits AldaZa.EditorBuilder
            Protected Overrides Function GetLookUpListNew(Of t)(ByVal sproperty As String, ByVal ph As CodeEx.STypes.TDWrapper) As ListData

                ' Property names are compared through each enum member's ToString.
                If sproperty = CoasterPager.Prop.NMConnection_Parent.ToString Then
                    ' The parent lookup lists only connections whose target type is CoasterNET,
                    ' shown by DeviceName.
                    Return New ListData With {.DisplayMember = NMConnection.Prop.DeviceName.ToString,
                                              .Lst = NMConnection.DB.GetByTargetType(NMApp.ConnectionTargets.CoasterNET)}

                Else
                    ' Any other property falls back to the base lookup, typed as CoasterPager.
                    Return MyBase.GetLookUpListNew(Of CoasterPager)(sproperty, ph)
                End If

            End Function


        End Class
    End Class


    Private Sub frmCoasterPagers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The helper takes this form instance, so it is built here before Load runs.
        _FormgridH = New Fgh(Me)
        _FormgridH.Load()

        ' Removing the close box leaves barExit as the form's own close control.
        Me.ControlBox = False
    End Sub


    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub


End Class
