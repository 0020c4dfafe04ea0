' Shows Escalation records in a DevExpress grid and plugs them into a generic list-form helper by
' implementing IListFormBase. The helper receives this form in the constructor, then reaches the
' binding source, grid view, data service and add/delete buttons through the interface members.
' Rows come from Escalation.DB.Getall, and user groups are loaded once into a separate binding
' source.
Imports AldaZa
Imports SQLLib.Serv
Imports CR.Serv
Imports CalviLio
Imports NMLogic
Imports SelbeNor.My.Resources
Imports NMApp
Imports DalnoRo
Imports DevExpress.XtraGrid.Views.Base
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls
Imports Dormerix
Imports DevExpress.XtraEditors
Imports DAL.OBJ
Public Class frmEscalations
    Implements IListFormBase(Of Escalation)
    ''' <summary>
    ''' Empty subclass that closes the generic helper over Escalation so it can be instantiated as a
    ''' field.
    ''' </summary>
    Private Class lffEscalation
        Inherits ListFormFuncBase(Of Escalation)
    End Class
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' In VB, field initializers run right after MyBase.New, so lfb already exists here and can
        ' take the form reference.
        lfb.ListForm = Me

        UserGroupBindingSource.DataSource = UserGroup.DB.Getall

    End Sub
    ''' <summary>
    ''' Single helper instance owned by this form; it only knows the form through the ListForm
    ''' assignment in the constructor.
    ''' </summary>
    Private lfb As New lffEscalation
    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).BS
        Get
            Return EscalationBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).form
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Returns a fresh full list from the data service on every call.
    ''' </summary>
    Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).GetDatasource
        Return Escalation.DB.Getall
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.Escalation) Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).ISERV
        Get
            Return Escalation.DB
        End Get
    End Property

    ''' <summary>
    ''' Only the bar caption reacts; a Nothing selection blanks it, otherwise it shows the selected
    ''' record's escalation level.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.Escalation, ByVal benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).UpdateButtons
        If Not editobject Is Nothing Then
            barName.Caption = editobject.EscalationLevel
        Else
            barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Private explicit implementations expose the designer buttons to the helper without adding
    ''' public members.
    ''' </summary>
    Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1 As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmEscalations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hides the title-bar buttons, so the Exit bar item's Close call is the form's visible way
        ' to close.
        MyBase.ControlBox = False
    End Sub

    Private Sub GridView1_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridView1.ShowingEditor
    End Sub


End Class
