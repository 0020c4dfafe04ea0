' Keeps bar buttons and their grid context-menu copies matched to the grid row they act on. Each
' registered button is wrapped in a ButIsedit, which owns a DXMenuItem with the same caption and
' image. When the focused row changes, or when Refresh is called, every wrapper recomputes its
' enabled state and caption for that row and stores the row in the button's Tag. Right-clicking a
' data row builds a new GridViewMenu and adds only the wrappers that pass the enable check, each
' tagged with the clicked row. Click handlers get the row through Getobject.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports BelteRex

Namespace GridUtilities
Public Class GridViewcontext(Of t)
  Private WithEvents _gv As GridView
  Private _lstbt As List(Of ButIsedit) = New List(Of ButIsedit)
  Public Sub AddButtons(isedit As Boolean, button As DevExpress.XtraBars.BarButtonItem, Optional isdelete As Boolean = False)
    _lstbt.Add(New ButIsedit(isedit, button, isdelete, Me))
  End Sub
  Public Sub New(gv As GridView)
    _gv = gv
  End Sub
  Private Sub _gv_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles _gv.FocusedRowChanged
    ' When no row is focused, obj can be Nothing, and edit buttons are then disabled.
    Dim obj As t = _gv.GetRow(_gv.FocusedRowHandle)
    For Each bie In _lstbt
      bie.SetObject(obj)
    Next
  End Sub
  Private Sub _gv_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles _gv.PopupMenuShowing
    Dim should As Boolean
    If e.HitInfo.InDataRow Then
      Dim obj As t = _gv.GetRow(e.HitInfo.RowHandle)
      ' Replaces the default menu so that only registered items are shown; Addtomenu depends on
      ' e.Menu being a GridViewMenu.
      e.Menu = New GridViewMenu(_gv)

      For Each bie In _lstbt
        ' should is overwritten on every pass, so each wrapper decides for itself.
        bie.SetmuObject(obj, should)
        If should Then
          bie.Addtomenu(e)
        End If
      Next
    End If
  End Sub
  Public Function Getobject(e As ItemClickEventArgs) As t
    ' During a menu click, the Tag holds the right-clicked row, which can differ from the focused
    ' row; otherwise it holds the focused row from the last SetObject.
    Dim obj As t = e.Item.Tag
    If obj Is Nothing Then
      obj = _gv.GetRow(_gv.FocusedRowHandle)
    End If
    Return obj
  End Function
  Public Sub Refresh()
    Dim obj As t = _gv.GetRow(_gv.FocusedRowHandle)

    For Each bie In _lstbt
      bie.SetObject(obj)
    Next
  End Sub
  ''' <summary>
  ''' A button that is always visible and enabled defers to the per-row rules (bhasoverriden False).
  ''' Any other button gets a final False, so a hidden button is disabled and left out of the menu.
  ''' Derived classes can replace this rule.
  ''' </summary>
  Public Overridable Function ShouldEnableorAdd(bt As BarButtonItem, obj As t, ByRef bhasoverriden As Boolean) As Boolean
    Dim shouldenable = False
    If bt.Visibility = BarItemVisibility.Always Then
      If bt.Enabled Then
        shouldenable = True
        bhasoverriden = False
        Return shouldenable
      End If
    Else
    End If
    bhasoverriden = True
    Return shouldenable
  End Function

  Class ButIsedit
    Public isedit As Boolean
    Dim WithEvents button As BarButtonItem
    Dim _ogtext As String
    Private WithEvents _mu As DevExpress.Utils.Menu.DXMenuItem
    Dim isdelete As Boolean
    Dim _parent As GridViewcontext(Of t)
    Public Sub New(isedit As Boolean, button As DevExpress.XtraBars.BarButtonItem, isdelete As Boolean, parent As GridViewcontext(Of t))
      Me.isedit = isedit
      Me.button = button
      _ogtext = button.Caption
      _mu = New DevExpress.Utils.Menu.DXMenuItem(button.Caption)
      _mu.Image = Me.button.Glyph
      Me.isdelete = isdelete
      _parent = parent
    End Sub
    Friend Sub SetObject(obj As t)
      ' Resetting to True first stops the parent check, which reads bt.Enabled, from keeping the
      ' previous row's False for good.
      button.Enabled = True
      button.Enabled = ShouldEnableorAdd(obj)
      button.Caption = GetCaption(obj)
      _mu.Caption = button.Caption
      button.Tag = obj
    End Sub
    Private Function GetCaption(obj As t) As String
      If Not isedit Then
        Return _ogtext
      End If
      ' For an edit button with caption "Edit" and display name "X", the result is "Edit X". A
      ' delete button gets "Delete  X" instead.
      Dim fieldobj = TryCast(obj, GPI.IDisplayFieldObject)
      If fieldobj IsNot Nothing Then
        If Not isdelete Then
          Return _ogtext & " " & fieldobj.DisplayName
        Else
          Return "Delete  " & fieldobj.DisplayName
        End If
      Else
        Return _ogtext
      End If
    End Function
    Private Function ShouldEnableorAdd(obj As t) As Boolean
      Dim bhasoverriden As Boolean
      Dim shouldenable = _parent.ShouldEnableorAdd(button, obj, bhasoverriden)
      If bhasoverriden Then
        Return shouldenable
      End If
      ' With no row, only non-edit buttons stay enabled. A row that implements
      ' IContextEnableObject decides for each button.
      If obj IsNot Nothing Then
        Dim nad = TryCast(obj, IContextEnableObject)
        If nad IsNot Nothing Then
          Return nad.ShouldEnableButton(button)

        Else
          Return True
        End If
      Else
        If isedit Then
          Return False
        Else
          Return True
        End If
      End If
    End Function

    Friend Sub SetmuObject(obj As t, ByRef shouldadd As Boolean)
      shouldadd = ShouldEnableorAdd(obj)
      If shouldadd Then
        _mu.Caption = GetCaption(obj)
      End If
      _mu.Tag = obj
    End Sub

    Private Sub _mu_Click(sender As Object, e As EventArgs) Handles _mu.Click
      ' Swaps the menu's row into the Tag so that Getobject sees it, and restores the previous Tag
      ' even if the click handler throws.
      Dim prevtag = button.Tag
      button.Tag = _mu.Tag
      Try
        button.PerformClick()
      Finally
        button.Tag = prevtag
      End Try
    End Sub

    Friend Sub Addtomenu(e As PopupMenuShowingEventArgs)
      TryCast(e.Menu, GridViewMenu).Items.Add(_mu)
    End Sub
  End Class


  End Class
End Namespace
