' Builds a dialog in code for editing a callout report definition held by a RILogic: outcome and
' cancel-source filters, one sort key with a direction, a group key, and an ordered column list.
' The constructor fills the sort, group and cancel-source lists from CallFieldRegistry first.
' LoadFromDefinition then selects entries by matching keys against those lists, so the lists must
' exist before it runs. On OK, a fresh definition is fetched, only the parts this dialog owns are
' rewritten, and the result is handed back to the RILogic.
Imports WelneRia.OverrideObjects
Imports WelneRia.CallModel
Imports NMApp.Misc

''' <summary>
''' Tabular callout report options dialog: which outcomes to include, the
''' sort key, the grouping key, and the ordered set of columns to print.
''' Reads the seeded (or previously saved) definition from a RILogic and
''' writes the edits back. Column order is
''' the list order - ticked keys in top-to-bottom order drive the column
''' layout, so reordering is done with Up/Down buttons rather than
''' drag-and-drop (CheckedListBox + DragDrop fights the item check toggle).
''' </summary>
Public Class frmReportOptions
    Inherits Form

    ''' <summary>
    ''' Field key of the cancel-source filter in the definition's filter list. Load and save both
    ''' match on it together with InList, so they read and replace the same entry.
    ''' </summary>
    Private Const CANCELSOURCEKEY As String = "CancelSourceKey"

    Private ReadOnly _ri As RILogic

    Private ReadOnly _chkServed As CheckBox
    Private ReadOnly _chkMissed As CheckBox
    Private ReadOnly _chkUnassigned As CheckBox
    Private ReadOnly _cboSort As ComboBox
    Private ReadOnly _rdoAsc As RadioButton
    Private ReadOnly _rdoDesc As RadioButton
    Private ReadOnly _cboGroup As ComboBox
    Private ReadOnly _clbColumns As CheckedListBox
    Private ReadOnly _clbCancelSource As CheckedListBox

    ''' <summary>
    ''' Carries both a stable key (for code) and a human label (for the UI).
    ''' CheckedListBox and ComboBox both render via ToString(), so overriding
    ''' it avoids needing DisplayMember/ValueMember wiring.
    ''' </summary>
    Private Class SortItem
        Public Key As String
        Public Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>Backing type for the Columns CheckedListBox.</summary>
    Private Class ColItem
        Public Key As String
        Public Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Sub New(ri As RILogic)
        _ri = ri

        Text = "Report Options"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(800, 360)

        Dim lblOutcomes As New Label() With {.Text = "Include outcomes:", .Location = New Point(12, 12), .AutoSize = True}
        _chkServed = New CheckBox() With {.Text = "Served", .Location = New Point(24, 36), .AutoSize = True}
        _chkMissed = New CheckBox() With {.Text = "Missed", .Location = New Point(24, 60), .AutoSize = True}
        _chkUnassigned = New CheckBox() With {.Text = "Unassigned", .Location = New Point(24, 84), .AutoSize = True}

        Dim lblSort As New Label() With {.Text = "Sort by:", .Location = New Point(12, 124), .AutoSize = True}
        _cboSort = New ComboBox() With {.Location = New Point(24, 148), .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
        ' Ascending stays checked unless the loaded definition carries a sort key.
        _rdoAsc = New RadioButton() With {.Text = "Ascending", .Location = New Point(24, 180), .AutoSize = True, .Checked = True}
        _rdoDesc = New RadioButton() With {.Text = "Descending", .Location = New Point(130, 180), .AutoSize = True}

        Dim lblGroup As New Label() With {.Text = "Group by:", .Location = New Point(12, 216), .AutoSize = True}
        _cboGroup = New ComboBox() With {.Location = New Point(24, 240), .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}

        Dim lblCols As New Label() With {.Text = "Columns (checked, top-to-bottom; max 12):", .Location = New Point(256, 12), .AutoSize = True}
        _clbColumns = New CheckedListBox() With {.Location = New Point(256, 36), .Size = New Size(224, 260), .CheckOnClick = True, .IntegralHeight = False}

        Dim up As New Button() With {.Text = "Up", .Location = New Point(486, 36), .Size = New Size(60, 26)}
        Dim down As New Button() With {.Text = "Down", .Location = New Point(486, 66), .Size = New Size(60, 26)}
        ' Labelled Default, it clears every column tick. OK then saves an empty column list.
        Dim allOff As New Button() With {.Text = "Default", .Location = New Point(486, 270), .Size = New Size(60, 26)}
        AddHandler up.Click, Sub() MoveSelectedColumn(-1)
        AddHandler down.Click, Sub() MoveSelectedColumn(+1)
        AddHandler allOff.Click, Sub() UncheckAllColumns()

        Dim lblCancel As New Label() With {.Text = "Cancelled by:", .Location = New Point(560, 12), .AutoSize = True}
        _clbCancelSource = New CheckedListBox() With {.Location = New Point(560, 36), .Size = New Size(230, 180), .CheckOnClick = True, .IntegralHeight = False}
        Dim lblCancelHint As New Label() With {.Text = "All ticked = every source (no filter). ""No source recorded"" covers calls that were never cancelled as well as ones closed before the source was logged.", .Location = New Point(560, 226), .Size = New Size(230, 70), .AutoSize = False, .ForeColor = SystemColors.GrayText}

        ' OnOk runs on this button's Click, and its DialogResult closes the dialog. Cancel closes
        ' without calling OnOk, so the definition is left as it was.
        Dim ok As New Button() With {.Text = "OK", .Location = New Point(628, 320), .DialogResult = DialogResult.OK}
        Dim cancel As New Button() With {.Text = "Cancel", .Location = New Point(712, 320), .DialogResult = DialogResult.Cancel}
        AcceptButton = ok
        CancelButton = cancel
        AddHandler ok.Click, AddressOf OnOk

        Controls.AddRange(New Control() {lblOutcomes, _chkServed, _chkMissed, _chkUnassigned, lblSort, _cboSort, _rdoAsc, _rdoDesc, lblGroup, _cboGroup, lblCols, _clbColumns, up, down, allOff, lblCancel, _clbCancelSource, lblCancelHint, ok, cancel})

        ' Order matters: LoadFromDefinition selects and ticks entries that these calls must
        ' already have added.
        PopulateSortList()
        PopulateGroupList()
        PopulateCancelSources()
        LoadFromDefinition()
    End Sub


    Private Sub PopulateGroupList()
        ' The first entry has a blank key. OnOk writes it as the group key, and a blank GroupByKey
        ' selects it again on load.
        _cboGroup.Items.Add(New SortItem() With {.Key = "", .Text = "(no grouping)"})
        For Each f As CallField In CallFieldRegistry.Fields
            If f.Groupable AndAlso Not f.Hidden Then
                _cboGroup.Items.Add(New SortItem() With {.Key = f.Key, .Text = f.DisplayName})
            End If
        Next
        _cboGroup.SelectedIndex = 0
    End Sub

    Private Sub PopulateCancelSources()
        For Each cs In CancelSourceOrder()
            ' Every source starts ticked; LoadFromDefinition then sets the real state. Keys are
            ' the enum member names.
            _clbCancelSource.Items.Add(New SortItem() With {.Key = cs.ToString(), .Text = CancelSourceText(cs)}, True)
        Next
    End Sub

    ''' <summary>
    ''' Lists the enum values in declared order, with Unknown moved to the end so it appears last in
    ''' the list.
    ''' </summary>
    Private Shared Function CancelSourceOrder() As List(Of CancelSources)
        Dim list As New List(Of CancelSources)
        For Each v As Object In System.[Enum].GetValues(GetType(CancelSources))
            Dim cs As CancelSources = CType(v, CancelSources)
            If cs <> CancelSources.Unknown Then list.Add(cs)
        Next
        list.Add(CancelSources.Unknown)
        Return list
    End Function

    Private Shared Function CancelSourceText(cs As CancelSources) As String
        Return CallFieldRegistry.CancelSourceName(cs)
    End Function

    Private Sub MoveSelectedColumn(delta As Integer)
        Dim idx = _clbColumns.SelectedIndex
        Dim target = idx + delta
        ' Returns when nothing is selected or the move would leave the list; Up on item 0 gives
        ' target -1 and does nothing.
        If idx < 0 OrElse target < 0 OrElse target >= _clbColumns.Items.Count Then Return
        Dim item = _clbColumns.Items(idx)
        ' Check states are read before the swap and reapplied afterwards, so each item keeps its
        ' own tick in its new position.
        Dim chk = _clbColumns.GetItemChecked(idx)
        Dim sib = _clbColumns.Items(target)
        Dim schk = _clbColumns.GetItemChecked(target)
        _clbColumns.Items(idx) = sib
        _clbColumns.SetItemChecked(idx, schk)
        _clbColumns.Items(target) = item
        _clbColumns.SetItemChecked(target, chk)
        ' Keeps the moved item selected so repeated clicks keep moving it.
        _clbColumns.SelectedIndex = target
    End Sub

    Private Sub UncheckAllColumns()
        For i As Integer = 0 To _clbColumns.Items.Count - 1
            _clbColumns.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub PopulateSortList()
        ' The blank-keyed first entry means no sort key; OnOk adds no SortKey when it is selected.
        _cboSort.Items.Add(New SortItem() With {.Key = "", .Text = "(default order)"})
        For Each f As CallField In CallFieldRegistry.Fields
            If Not f.Hidden Then
                _cboSort.Items.Add(New SortItem() With {.Key = f.Key, .Text = f.DisplayName})
            End If
        Next
        _cboSort.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saved columns come first, ticked and in saved order, followed by the other visible fields
    ''' unticked, in registry order. With chosen keys B, A and fields A, B, C, the list shows B
    ''' ticked, A ticked, C unticked. The HashSet drops duplicate keys, and keys that are unknown or
    ''' hidden are skipped.
    ''' </summary>
    Private Sub PopulateColumns(chosenKeys As List(Of String))
        _clbColumns.Items.Clear()
        Dim added As New HashSet(Of String)
        For Each k In chosenKeys
            Dim f = CallFieldRegistry.ByKey(k)
            If f IsNot Nothing AndAlso Not f.Hidden AndAlso added.Add(f.Key) Then
                _clbColumns.Items.Add(New ColItem() With {.Key = f.Key, .Text = f.DisplayName}, True)
            End If
        Next
        For Each f As CallField In CallFieldRegistry.Fields
            If Not f.Hidden AndAlso added.Add(f.Key) Then
                _clbColumns.Items.Add(New ColItem() With {.Key = f.Key, .Text = f.DisplayName}, False)
            End If
        Next
    End Sub

    Private Sub LoadFromDefinition()
        Dim def = _ri.GetReportDefinition()

        PopulateColumns(def.Columns)

        Dim outcomeFilter = def.Filters.FirstOrDefault(Function(f) f.FieldKey = "Outcome" AndAlso f.Operation = FilterOperator.InList)
        ' No outcome filter means no restriction, shown as all three outcomes ticked.
        If outcomeFilter Is Nothing Then
            _chkServed.Checked = True
            _chkMissed.Checked = True
            _chkUnassigned.Checked = True
        Else
            _chkServed.Checked = outcomeFilter.Values.Contains("Served")
            _chkMissed.Checked = outcomeFilter.Values.Contains("Missed")
            _chkUnassigned.Checked = outcomeFilter.Values.Contains("Unassigned")
        End If

        Dim cancelSourceFilter = def.Filters.FirstOrDefault(Function(f) f.FieldKey = CANCELSOURCEKEY AndAlso f.Operation = FilterOperator.InList)
        For ci As Integer = 0 To _clbCancelSource.Items.Count - 1
            Dim ckey = CType(_clbCancelSource.Items(ci), SortItem).Key
            ' Without a cancel-source filter every source is ticked; otherwise an item is ticked
            ' only if its key is in the filter's values.
            _clbCancelSource.SetItemChecked(ci, cancelSourceFilter Is Nothing OrElse cancelSourceFilter.Values.Contains(ckey))
        Next

        ' Only the first sort key is shown. If its field is not in the list, the combo stays on
        ' the default entry, but the direction buttons still follow the key.
        If def.SortKeys.Count > 0 Then
            Dim s = def.SortKeys(0)
            For i As Integer = 0 To _cboSort.Items.Count - 1
                If CType(_cboSort.Items(i), SortItem).Key = s.FieldKey Then
                    _cboSort.SelectedIndex = i
                    Exit For
                End If
            Next
            _rdoDesc.Checked = s.Descending
            _rdoAsc.Checked = Not s.Descending
        End If

        ' If no item's key matches GroupByKey, the selection stays at "(no grouping)".
        For i As Integer = 0 To _cboGroup.Items.Count - 1
            If CType(_cboGroup.Items(i), SortItem).Key = def.GroupByKey Then
                _cboGroup.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub OnOk(sender As Object, e As EventArgs)
        ' Other filters and settings in the fetched definition are not touched. Each part this
        ' dialog owns is removed before it is re-added, so repeated OKs do not pile up duplicates.
        Dim def = _ri.GetReportDefinition()

        def.Filters.RemoveAll(Function(f) f.FieldKey = "Outcome" AndAlso f.Operation = FilterOperator.InList)
        Dim picked As New List(Of String)
        If _chkServed.Checked Then picked.Add("Served")
        If _chkMissed.Checked Then picked.Add("Missed")
        If _chkUnassigned.Checked Then picked.Add("Unassigned")
        ' With no outcome ticked, no filter is written. LoadFromDefinition reads that back as all
        ' three ticked.
        If picked.Count > 0 Then def.Filters.Add(New FieldFilter("Outcome", FilterOperator.InList, picked))

        def.Filters.RemoveAll(Function(f) f.FieldKey = CANCELSOURCEKEY AndAlso f.Operation = FilterOperator.InList)
        Dim cancelPicked As New List(Of String)
        For ci As Integer = 0 To _clbCancelSource.Items.Count - 1
            If _clbCancelSource.GetItemChecked(ci) Then cancelPicked.Add(CType(_clbCancelSource.Items(ci), SortItem).Key)
        Next
        ' A filter is written only for a proper subset: with five sources and three ticked, the
        ' three keys are saved. All ticked or none ticked writes nothing, which loads back as all
        ' ticked.
        If cancelPicked.Count > 0 AndAlso cancelPicked.Count < _clbCancelSource.Items.Count Then def.Filters.Add(New FieldFilter(CANCELSOURCEKEY, FilterOperator.InList, cancelPicked))

        def.SortKeys.Clear()
        Dim chosenSort = TryCast(_cboSort.SelectedItem, SortItem)
        If chosenSort IsNot Nothing AndAlso chosenSort.Key <> "" Then
            ' Only one sort key is written, and its descending flag comes from the Descending
            ' radio button.
            def.SortKeys.Add(New SortKey(chosenSort.Key, _rdoDesc.Checked))
        End If

        Dim chosenGroup = TryCast(_cboGroup.SelectedItem, SortItem)
        ' A missing selection is saved as a blank group key.
        def.GroupByKey = If(chosenGroup Is Nothing, "", chosenGroup.Key)

        def.Columns.Clear()
        For i As Integer = 0 To _clbColumns.Items.Count - 1
            ' Ticked columns are taken top to bottom and capped at 12; any ticked beyond the
            ' twelfth are not saved.
            If _clbColumns.GetItemChecked(i) AndAlso def.Columns.Count < 12 Then
                def.Columns.Add(CType(_clbColumns.Items(i), ColItem).Key)
            End If
        Next

        _ri.SetReportDefinition(def)
    End Sub

End Class
