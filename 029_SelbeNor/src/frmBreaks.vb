' Shows Break records in a DevExpress grid and lets the user edit them. The form exposes its grid,
' binding source, service and add and delete buttons through the IListFormBase interface. It hands
' itself to a private ListFormFuncBase helper in its constructor, and that helper then works
' through those members. The form's own code only adds value ranges for the time editors, a
' caption for the selected break, and the close behaviour.
Imports CalviLio
Imports CR.Serv
Imports DevExpress.XtraEditors.Controls

Public Class frmBreaks
    Implements IListFormBase(Of DAL.OBJ.Break)
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent so the helper is given a form whose controls already
        ' exist.
        lfb.ListForm = Me
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private lfb As New lffBreak

    ''' <summary>
    ''' The helper's ifrm is cast to frmBreaks, so this subclass only works when bound to this form
    ''' type.
    ''' </summary>
    Private Class lffBreak : Inherits ListFormFuncBase(Of DAL.OBJ.Break)
        ''' <summary>
        ''' Sets spin editor ranges once loading ends: hours 0 to 12, minutes and seconds 0 to 59,
        ''' and warning minutes and seconds 0 to 59.
        ''' </summary>
        Protected Overrides Sub AtEndOfLoad()
            With DirectCast(ifrm, frmBreaks)
                .risHours.MaxValue = 12
                .risHours.MinValue = 0
                .risMinutes.MaxValue = 59
                .risSeconds.MaxValue = 59
                .risMinutes.MinValue = 0
                .risSeconds.MinValue = 0
                .risWarnMin.MaxValue = 59
                .risWarnMin.MinValue = 0
                .risWarnSec.MaxValue = 59
                .risWarnSec.MinValue = 0
            End With
        End Sub
    End Class
    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).BS
        Get
            Return BreakBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).form
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Draws from the same DB object that ISERV returns, so the listing and the saves use one
    ''' service.
    ''' </summary>
    Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).GetDatasource
        Return DAL.OBJ.Break.DB.Getall
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.Break) Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).ISERV
        Get
            Return DAL.OBJ.Break.DB
        End Get
    End Property

    ''' <summary>
    ''' The benable flag is not read here. The caption shows the selected break's name, or becomes
    ''' blank when nothing is selected.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.Break, ByVal benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).UpdateButtons
        If Not editobject Is Nothing Then
            barName.Caption = editobject.BreakName
        Else
            barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Named with a 1 suffix because the designer's BarAdd field already uses the interface
    ''' member's name.
    ''' </summary>
    Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1 As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Break).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmBreaks_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Hides the title bar buttons, so the Exit bar button is the visible way to close the
        ' form.
        Me.ControlBox = False
    End Sub
End Class
