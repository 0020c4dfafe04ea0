' Shows Definition records in a grid form and exposes its grid view, binding source, add and
' delete buttons and the Definition.DB service through IListFormBase. The nested lffDefinition
' helper is handed the form in the constructor so it can work through those members. Rows come
' from Getall on the SQL service, and the bar caption follows the record passed to UpdateButtons.
Imports CalviLio
Imports DAL
Imports System.Windows.Forms
Imports DAL.OBJ
Imports SQLLib
Imports CR

Public Class frmDefinitions
    Implements CalviLio.IListFormBase(Of Definition)

    Private lfb As New lffDefinition

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' This runs after InitializeComponent, so the grid, binding source and buttons returned by
        ' the properties below already exist when the helper receives the form.
        lfb.ListForm = Me

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#Region "Business Logic"

    Public ReadOnly Property BS() As System.Windows.Forms.BindingSource Implements IListFormBase(Of Definition).BS
        Get
            Return DefinitionBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange() As Boolean Implements IListFormBase(Of Definition).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form() As System.Windows.Forms.Form Implements IListFormBase(Of Definition).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of Definition).GetDatasource
        ' The cast fails at run time if Definition.DB is an IService other than SQLService(Of
        ' Definition).
        Return CType(Definition.DB, SQLLib.Serv.SQLService(Of Definition)).Getall()
    End Function

    Public ReadOnly Property GV() As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of Definition).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV() As CR.Serv.IService(Of Definition) Implements IListFormBase(Of Definition).ISERV
        Get
            Return Definition.DB
        End Get
    End Property

    Public Sub UpdateButtons(ByVal editobject As Definition, ByVal benable As Boolean) Implements IListFormBase(Of Definition).UpdateButtons
        ' Passing Nothing clears the caption instead of raising an error.
        If editobject IsNot Nothing Then
            barName.Caption = editobject.DefName
        Else
            barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' The property is private and renamed so it does not clash with the designer field BarAdd.
    ''' </summary>
    Private ReadOnly Property ListFormBarAdd() As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of Definition).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property
    Private ReadOnly Property ListFormBarDelete() As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of Definition).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property


    Private Class lffDefinition
        Inherits ListFormFuncBase(Of Definition)

    End Class

#End Region

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmDefinitions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Definitions"
        ' With the title-bar buttons hidden, BarExit is the on-form way to close.
        Me.ControlBox = False
    End Sub
End Class
