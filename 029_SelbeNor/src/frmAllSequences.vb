' Shows ZoneSequence records in a DevExpress grid and implements IListFormBase so that its binding
' source, grid view, data service and add/delete buttons are reachable through one interface. The
' constructor hands the form to lfzs, an lffZoneSequence helper. It also registers ebNMConnects as
' the lookup source for the Zone_Parent property, so that column draws on the zone list. Grid rows
' come from ZoneSequence.DB.GetZoneSquencesandParents.
Imports CR.Serv
Imports DAL.OBJ
Imports NMApp
Imports CalviLio

Public Class frmAllSequences
  Implements IListFormBase(Of ZoneSequence)
  ''' <summary>
  ''' An empty subclass that fixes the generic ListFormFuncBase to ZoneSequence and adds no members.
  ''' </summary>
  Private Class lffZoneSequence
    Inherits ListFormFuncBase(Of ZoneSequence)
  End Class
  Private lfzs As New lffZoneSequence

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()
    ' Comes after InitializeComponent because the interface members given to lfzs return
    ' designer-created controls such as GridView1 and ZoneSequenceBindingSource.
    lfzs.ListForm = Me
    ' The key is the enum member's name as text, which is the same string the Zone_Parent branch
    ' of BuildListData compares against.
    lfzs.SetLookupBuilder(ZoneSequence.Prop.Zone_Parent.ToString, New ebNMConnects())
    ' Add any initialization after the InitializeComponent() call.

  End Sub
  Private Class ebNMConnects
    Implements AldaZa.EditorBuilder.IListDataBuilder
    Public Function BuildListData(Of t)(ByVal sproperty As String) As AldaZa.EditorBuilder.ListData Implements AldaZa.EditorBuilder.IListDataBuilder.BuildListData
      ' Matched as a literal string, unlike the Zone_Parent branch. Only connections for the
      ' Computers target are listed.
      If sproperty = "NMConnection_Parent" Then
        Return New AldaZa.EditorBuilder.ListData With {.DisplayMember = NMConnection.Prop.DeviceName.ToString,
          .Lst = NMConnection.DB.GetNMConnections(ConnectionTargets.Computers)}

      ElseIf sproperty = ZoneSequence.Prop.Zone_Parent.ToString Then
        Return New AldaZa.EditorBuilder.ListData With {.DisplayMember = Zone.Prop.ZoneName.ToString,
         .Lst = Zone.DB.GetLookupList}
      End If
      ' Any other property name yields Nothing, so no lookup list is built for it.
      Return Nothing
    End Function
  End Class


  Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of ZoneSequence).BS
    Get
      Return ZoneSequenceBindingSource
    End Get
  End Property

  Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of ZoneSequence).EditOnCellChange
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property form As Form Implements IListFormBase(Of ZoneSequence).form
    Get
      Return Me
    End Get
  End Property

  Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of ZoneSequence).GetDatasource
    Return ZoneSequence.DB.GetZoneSquencesandParents
  End Function

  Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of ZoneSequence).GV
    Get
      Return GridView1
    End Get
  End Property

  Public ReadOnly Property ISERV As IService(Of ZoneSequence) Implements IListFormBase(Of ZoneSequence).ISERV
    Get
      Return ZoneSequence.DB
    End Get
  End Property

  ''' <summary>
  ''' Shows the selected object's SequenceName in barName, or clears the caption when nothing is
  ''' selected.
  ''' </summary>
  Public Sub UpdateButtons(ByVal editobject As ZoneSequence, ByVal benable As Boolean) Implements IListFormBase(Of ZoneSequence).UpdateButtons
    If Not editobject Is Nothing Then
      barName.Caption = editobject.SequenceName
    Else
      barName.Caption = ""
    End If
  End Sub

  ''' <summary>
  ''' Declared Private under another name so the interface's BarAdd member can return the designer's
  ''' BarAdd button without a name clash.
  ''' </summary>
  Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of ZoneSequence).BarAdd
    Get
      Return BarAdd
    End Get
  End Property

  Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of ZoneSequence).BarDelete
    Get
      Return BarDelete
    End Get
  End Property


  Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
    Me.Close()
  End Sub

  ''' <summary>
  ''' The title is the plural display name of ZoneSequence. With the control box hidden, the form is
  ''' closed through BarExit.
  ''' </summary>
  Private Sub frmZoneSequences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Me.Text = ObjectNames.GetNamePlural(Of ZoneSequence)()
    Me.ControlBox = False
  End Sub


End Class
