' Shows escalation groups in a DevExpress grid and exposes its binding source, grid view, data
' loader, service and add/delete buttons through IListFormBase. A nested helper derived from
' ListFormFuncBase is created with the form and receives it through ListForm in the constructor.
' The form's own code sets the title, hides the control box, shows the selected group's name and
' closes on exit.
Imports CalviLio
Imports CR.Serv

Public Class frmEscalationGroups
    Implements IListFormBase(Of DAL.OBJ.EscalationGroup)

    ''' <summary>
    ''' Adds nothing to ListFormFuncBase; it only fixes the type argument to EscalationGroup.
    ''' </summary>
    Private Class lffEscalationGroup
        Inherits ListFormFuncBase(Of DAL.OBJ.EscalationGroup)

    End Class


    Private lfb As New lffEscalationGroup

    Public Sub New()
        InitializeComponent()
        ' Assigned after InitializeComponent, so the grid, binding source and buttons returned by
        ' the interface properties already exist when the helper gets the form.
        lfb.ListForm = Me
    End Sub

#Region "IListFormBase"
    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements IListFormBase(Of DAL.OBJ.EscalationGroup).BS
        Get
            Return EscalationGroupBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of DAL.OBJ.EscalationGroup).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements IListFormBase(Of DAL.OBJ.EscalationGroup).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of DAL.OBJ.EscalationGroup).GetDatasource
        ' Both GetDatasource and ISERV return data through the same DAL.OBJ.EscalationGroup.DB
        ' object.
        Return DAL.OBJ.EscalationGroup.DB.Getall()
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of DAL.OBJ.EscalationGroup).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.EscalationGroup) Implements IListFormBase(Of DAL.OBJ.EscalationGroup).ISERV
        Get
            Return DAL.OBJ.EscalationGroup.DB
        End Get
    End Property

    ''' <summary>
    ''' Ignores benable; it only writes the group's name into barName, or empties the caption when
    ''' no object is given.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.EscalationGroup, ByVal benable As Boolean) Implements IListFormBase(Of DAL.OBJ.EscalationGroup).UpdateButtons
        If editobject IsNot Nothing Then
            barName.Caption = editobject.GroupName
        Else
            barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Implemented privately, so this wrapper is reached only through IListFormBase; it returns the
    ''' form's BarAdd button.
    ''' </summary>
    Private ReadOnly Property BarAdd1() As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1() As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

#End Region


    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub


    Private Sub frmEscalationGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Escalation Schedules"
        ' With the control box hidden, BarExit is the form's own button for closing it.
        Me.ControlBox = False
    End Sub
    Private Sub BarUpdate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarUpdate.ItemClick

    End Sub
End Class
