' Shows MemberGroup records in an editable grid list form, handing its bar buttons, binding
' source, grid view and data service to a shared ListFormFuncBase helper through IListFormBase.
' The constructor links the form to that helper, and the nested lff subclass adds a step once
' loading ends. Rows come from GetDatasource, and UpdateButtons puts the current group's name in a
' bar caption.
Imports CalviLio
Imports DAL.OBJ
Imports NMLogic
Imports SQLLib.Func
Imports CR.Serv
Imports Dormerix
Imports DevExpress.XtraGrid.Views.Grid

Public Class frmMemberGroups
    Implements IListFormBase(Of MemberGroup)

    ''' <summary>
    ''' Helper is created with the field, but it reaches the form only once the constructor sets
    ''' ListForm.
    ''' </summary>
    Private lfb As New lff
    Private Class lff
        Inherits ListFormFuncBase(Of MemberGroup)

        Private ReadOnly Property form As frmMemberGroups
            Get
                Return parentForm
            End Get
        End Property

        Protected Overrides Sub AtEndOfLoad()
            ' Runs after loading ends, so the grid's spin editor is capped at 99 while rows are
            ' edited.
            form.RepositoryItemSpinEdit2.MaxValue = 99
        End Sub
    End Class

    ''' <summary>
    ''' ListForm is assigned after InitializeComponent so the helper can reach the grid, binding
    ''' source and bar items through this form.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lfb.ListForm = Me
    End Sub


    Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of MemberGroup).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of MemberGroup).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of MemberGroup).BS
        Get
            Return MemberGroupBindingSource
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements IListFormBase(Of MemberGroup).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of MemberGroup).GetDatasource
        ' The cast fails at runtime if MemberGroup.DB is not a SQLService(Of MemberGroup), because
        ' only that type supplies Getall here.
        Return CType(DAL.OBJ.MemberGroup.DB, SQLLib.Serv.SQLService(Of MemberGroup)).Getall
    End Function

    Public ReadOnly Property GV As GridView Implements IListFormBase(Of MemberGroup).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of MemberGroup) _
                        Implements IListFormBase(Of MemberGroup).ISERV
        Get
            Return MemberGroup.DB
        End Get
    End Property


    Public Sub UpdateButtons(ByVal editobject As MemberGroup, ByVal benable As Boolean) _
                        Implements IListFormBase(Of MemberGroup).UpdateButtons

        ' With no current object the caption keeps its previous text.
        If Not editobject Is Nothing Then
            barName.Caption = editobject.GroupName
        End If

    End Sub


    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of MemberGroup).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
End Class
