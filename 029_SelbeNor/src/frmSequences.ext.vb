' Shows and edits the sequences of one zone, the zone passed to the constructor. The form
' implements the list-form interface by exposing its binding source, grid view, add and delete
' buttons and the ZoneSequence service, and it registers itself with the lfzs helper as that
' helper's ListForm. The helper's BeforeSave reads the form's private zone back, so every saved
' sequence is attached to that zone. Lookup lists for parent properties come from ebNMConnects.
Imports NMDAL
Imports CalviLio
Imports DAL
Imports DAL.OBJ
Imports NMApp
Imports CR
Imports DevExpress.XtraBars 'Add reference to DXPerience from DevExpress
Imports System.ComponentModel
Imports AldaZa.EditorBuilder

Partial Public Class frmSequences
    Implements IListFormBase(Of ZoneSequence)

    Private lfzs As New lffZoneSequence
    ''' <summary>
    ''' Set once in the constructor; it limits which rows GetDatasource loads and is the parent
    ''' written onto each saved sequence.
    ''' </summary>
    Private _zone As Zone

    Public Sub New(zone As Zone)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _zone = zone
        'Identify this object as ListForm and assign it the Interface
        lfzs.ListForm = Me
        ' Zone_Parent editors get their list from ebNMConnects, which answers with every zone,
        ' displayed by ZoneName.
        lfzs.SetLookupBuilder(ZoneSequence.Prop.Zone_Parent.ToString, New ebNMConnects)

    End Sub

    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements IListFormBase(Of ZoneSequence).BS
        Get
            Return ZoneSequenceBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of ZoneSequence).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements IListFormBase(Of ZoneSequence).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of ZoneSequence).GetDatasource
        ' Only the sequences that belong to _zone are loaded.
        Return ZoneSequence.DB.GetZoneSquences(_zone)
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of ZoneSequence).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of ZoneSequence) Implements IListFormBase(Of ZoneSequence).ISERV
        Get
            Return ZoneSequence.DB
        End Get
    End Property

    Public Sub UpdateButtons(editobject As ZoneSequence, benable As Boolean) Implements IListFormBase(Of ZoneSequence).UpdateButtons
        ' The bar caption shows the current sequence's name, or is blanked when nothing is
        ' selected.
        If Not editobject Is Nothing Then
            barName.Caption = editobject.SequenceName
        Else : barName.Caption = ""
        End If
    End Sub

    Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of ZoneSequence).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1 As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of ZoneSequence).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Private Class lffZoneSequence
        Inherits CalviLio.ListFormFuncBase(Of ZoneSequence)

        Public Overrides Sub BeforeSave(editobject As ZoneSequence)
            ' ifrm is cast back to frmSequences so the nested class can read the private _zone;
            ' the cast fails for any other form type.
            Dim ifz As frmSequences = CType(ifrm, frmSequences)
            editobject.Zone_Parent = ifz._zone
            MyBase.BeforeSave(editobject)
        End Sub

    End Class

    Private Class ebNMConnects
        Implements AldaZa.EditorBuilder.IListDataBuilder
        ''' <summary>
        ''' Returns list data only for the two recognised property names; any other name gets
        ''' Nothing.
        ''' </summary>
        Public Function BuildListData(Of t)(ByVal sproperty As String) As AldaZa.EditorBuilder.ListData Implements AldaZa.EditorBuilder.IListDataBuilder.BuildListData

            If sproperty = "NMConnection_Parent" Then
                ' Only connections for sensor targets are offered, shown by DeviceName.
                Return New AldaZa.EditorBuilder.ListData With {.Lst = NMConnection.DB.GetNMConnections(NMApp.ConnectionTargets.Sensors), .DisplayMember = NMConnection.Prop.DeviceName.ToString}
            ElseIf sproperty = ZoneSequence.Prop.Zone_Parent.ToString Then
                Return New AldaZa.EditorBuilder.ListData With {.Lst = Zone.DB.GetLookupList, .DisplayMember = Zone.Prop.ZoneName.ToString}
            End If

            Return Nothing
        End Function
    End Class

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmZoneSequences_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "ZoneSequences"
        ' With the title-bar buttons hidden, BarExit is the form's own way to close.
        Me.ControlBox = False
    End Sub

End Class
