' Edits message items in a grid, where each item belongs to a parent notify event and carries a
' part index counting from 0 within that parent. The form exposes its grid, binding source, data
' source and service through the list-form interface. A nested helper derived from the list-form
' base handles add, insert and delete. On each of these it gives new items a parent taken from a
' neighbouring row or from the first notify event in the lookup, renumbers part indexes, saves
' valid items and refreshes the grid. The constructor links the helper to the form through its
' ListForm property.
Imports DAL.OBJ
Imports CR.Serv


Imports CalviLio

Public Class frmSelbeNorssageItems : Implements IListFormBase(Of MessageItem)

  Private Class lffMessageItem : Inherits ListFormFuncBase(Of MessageItem)

    ''' <summary>
    ''' After the base add, the last list entry is treated as the new item. When an earlier row
    ''' exists, the new item takes that row's parent and continues its numbering, so a previous
    ''' PartIndex of 2 gives 3. A lone item keeps index 0 and gets the default parent.
    ''' </summary>
    Protected Overrides Sub OnAddClick()
      MyBase.OnAddClick()
      Dim lst = GetList

      If lst.Count > 0 Then
        Dim mi = lst(lst.Count - 1)
        mi.PartIndex = lst.Count - 1
        If lst.Count > 1 Then
          mi.NotifyEvent_Parent = lst(lst.Count - 2).NotifyEvent_Parent
          mi.PartIndex = lst(lst.Count - 2).PartIndex + 1
        Else
          SetDefault(lst, mi)
        End If
      End If
      gv.RefreshData()
    End Sub
    ''' <summary>
    ''' The owning form's notify-event lookup is bound through a BindingSource over a List(Of
    ''' NotifyEvent), and its first event becomes the parent. If that list is empty, the parent
    ''' stays unset.
    ''' </summary>
    Private Sub SetDefault(lst As List(Of MessageItem), mi As MessageItem)
      Dim lookupData = CType(DirectCast(Me.parentForm, frmSelbeNorssageItems).reNotify.DataSource, BindingSource).DataSource
      Dim events As List(Of NotifyEvent) = CType(lookupData, List(Of NotifyEvent))
      If events.Count > 0 Then
        mi.NotifyEvent_Parent = events(0)
      End If
    End Sub
    ''' <summary>
    ''' The counter restarts at 0 whenever the parent's primary key differs from the previous row's,
    ''' so rows must already be grouped by parent. For example, parents A, A, B are numbered 0, 1,
    ''' 0.
    ''' </summary>
    Private Sub reindex(bshouldsort As Boolean)
      Dim lst = GetList
      If bshouldsort Then
        lst.Sort()
      End If
      Dim lastparent As NotifyEvent = Nothing
      Dim pi As Integer
      For i As Integer = 0 To lst.Count - 1
        If lastparent IsNot Nothing AndAlso lst(i).NotifyEvent_Parent.PrimaryKey <> lastparent.PrimaryKey Then
          pi = 0
        End If
        lst(i).PartIndex = pi
        lastparent = lst(i).NotifyEvent_Parent
        pi = pi + 1
      Next
      Saveall()
      gv.RefreshData()
    End Sub
    ''' <summary>
    ''' Sorting and renumbering after a delete closes the gap left by the removed item.
    ''' </summary>
    Protected Overrides Sub OnDelete(obj As MessageItem)
      reindex(True)
    End Sub

    ''' <summary>
    ''' Items failing IsValid are skipped here and stay unsaved.
    ''' </summary>
    Private Sub Saveall()
      For Each item In GetList
        If item.IsValid Then
          MessageItem.DB.SaveObject(item)
        End If
      Next
    End Sub
    ''' <summary>
    ''' The new item goes at the selected row's position, or at 0 when no row is selected. It takes
    ''' its parent from the row above, otherwise from the row below, otherwise from the default.
    ''' </summary>
    Friend Sub InsertMessageItem()
      Dim idx As Integer
      Dim current As MessageItem = GetCurrent
      Dim lst = GetList
      If current IsNot Nothing Then
        idx = lst.IndexOf(current)
      End If
      Dim mi As New MessageItem
      lst.Insert(idx, mi)
      If idx > 0 Then
        mi.NotifyEvent_Parent = lst(idx - 1).NotifyEvent_Parent
      ElseIf lst.Count > 1 Then
        mi.NotifyEvent_Parent = lst(idx + 1).NotifyEvent_Parent
      Else
        SetDefault(lst, mi)
      End If

      ' No sort here, so the inserted item keeps the position chosen above.
      reindex(False)
    End Sub
  End Class

  Private lfb As New lffMessageItem
  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()
    lfb.ListForm = Me

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Public ReadOnly Property BS() As BindingSource Implements IListFormBase(Of MessageItem).BS
    Get
      Return MessageItemBindingSource
    End Get
  End Property

  Public ReadOnly Property EditOnCellChange() As Boolean Implements IListFormBase(Of MessageItem).EditOnCellChange
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property form() As System.Windows.Forms.Form Implements IListFormBase(Of MessageItem).form
    Get
      Return Me
    End Get
  End Property

  Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of MessageItem).GetDatasource
    Return MessageItem.DB.GetMessageItemswithParents
  End Function

  Public ReadOnly Property GV() As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of MessageItem).GV
    Get
      Return GridView1
    End Get
  End Property

  Public ReadOnly Property ISERV() As CR.Serv.IService(Of MessageItem) Implements IListFormBase(Of MessageItem).ISERV
    Get
      Return MessageItem.DB
    End Get
  End Property

  Public Sub UpdateButtons(editobject As MessageItem, benable As Boolean) Implements IListFormBase(Of MessageItem).UpdateButtons
    If (editobject IsNot Nothing) Then
      barName.Caption = editobject.MessageItemName
    Else
      barName.Caption = ""
    End If
  End Sub
  Private ReadOnly Property BarAdd1() As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of MessageItem).BarAdd
    Get
      Return BarAdd
    End Get
  End Property
  Private ReadOnly Property BarDelete1() As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of MessageItem).BarDelete
    Get
      Return BarDelete
    End Get
  End Property

  Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
    Me.Close()
  End Sub

  Private Sub frmMessageItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Me.Text = "MessageItems"
    ' Without the control box, the title-bar buttons are gone and the Exit bar button closes the
    ' form.
    Me.ControlBox = False
  End Sub

  Private Sub barInsert_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barInsert.ItemClick
    lfb.InsertMessageItem()
  End Sub
End Class
