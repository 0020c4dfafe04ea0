''' <summary>
''' Shows Splitter records in a grid by implementing IListFormBase, so a shared list-form framework
''' can reach the form's grid view, binding source, add and delete buttons and data service. A
''' nested helper derived from ListFormFuncBase is linked to the form in the constructor. Rows come
''' from the Splitter service's Getall, and EditOnCellChange reports True. The helper's end-of-load
''' hook limits three spin editors to 0–255, and UpdateButtons shows the current splitter's name in
''' a bar caption.
''' </summary>
Public Class frmSplitters
    Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter)

    Private lfb As New lffSplitter

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lfb.ListForm = Me

    End Sub

    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).BS
        Get
            Return SplitterBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).GetDatasource
        ' The cast throws InvalidCastException if Splitter.DB is not an SQLService(Of Splitter),
        ' because CType checks the runtime type.
        Return CType(DAL.OBJ.Splitter.DB, SQLLib.Serv.SQLService(Of DAL.OBJ.Splitter)).Getall()
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.Splitter) Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).ISERV
        Get
            Return DAL.OBJ.Splitter.DB
        End Get
    End Property

    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.Splitter, ByVal benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).UpdateButtons
        ' With no current object the caption is cleared rather than left showing the previous
        ' name. The benable argument is not used here.
        If editobject IsNot Nothing Then
            barName.Caption = editobject.SplitterName
        Else
            barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Private, so the add button is reachable only through the interface.
    ''' </summary>
    Private ReadOnly Property isBarAdd As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).BarAdd
        Get
            Return BarAdd
        End Get
    End Property
    Private ReadOnly Property isBarDelete As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Splitter).BarDelete
        Get
            Return BarDelete
        End Get
    End Property
    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
    Private Sub frmSplitters_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Splitters"
        ' With the control box hidden, the Exit bar item is the visible way to close the form.
        Me.ControlBox = False
    End Sub

    Private Class lffSplitter
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.Splitter)
        Protected Overrides Sub AtEndOfLoad()
            Dim afrm As frmSplitters = Me.ifrm
            ' The limits are applied in the end-of-load hook, and each of the three editors
            ' accepts whole values from 0 to 255, the range of a byte.
            afrm.RepositoryItemSpinEdit2.MaxValue = 255
            afrm.RepositoryItemSpinEdit3.MaxValue = 255
            afrm.RepositoryItemSpinEdit4.MaxValue = 255
            afrm.RepositoryItemSpinEdit2.MinValue = 0
            afrm.RepositoryItemSpinEdit3.MinValue = 0
            afrm.RepositoryItemSpinEdit4.MinValue = 0
        End Sub
        Public Sub New()
            MyBase.New()

        End Sub
    End Class
End Class
