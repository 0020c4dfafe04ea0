' Shows application log entries in a grid, read for a chosen date range and then narrowed in
' memory. LoadEntries asks AppLogReader for the range and caches the result in _allEntries.
' ApplyFilters then filters that cache by level, text and tags, sorts it, binds it and refreshes
' the detail box. Changes to the date edits, the background toggle, Refresh and the timer reload
' from the reader. Changes to search, level, tags and AND mode only re-filter the cache. The
' retention days are read from and saved to Registry, and shown in the purge prompt.
Imports System.Text
Imports DevExpress.XtraBars
Imports NMApp
Imports NMApp.AppLogging

Public Class frmAppLog

    ''' <summary>
    ''' Holds the reader's last result. It is Nothing until LoadEntries first runs, and ApplyFilters
    ''' checks for that.
    ''' </summary>
    Private _allEntries As List(Of AppLogEntry)
    ''' <summary>
    ''' Holds one toggle button per tag from AppLogger.AllTags. Each button's Text is the exact tag
    ''' string that ApplyFilters matches against entry tags.
    ''' </summary>
    Private ReadOnly _tagCheckBoxes As New List(Of CheckBox)

    '-----------------------------------------------------------------------------------------------
    Private Sub frmAppLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AppLogger.Inst.Log(AppLogLevel.Info, "frmAppLog", "Application Log form opened.", {"Startup"}, Nothing, False)

        ' Defaults are set before loading so LoadEntries reads today's dates. The tag buttons are
        ' created first so ApplyFilters sees the full checkbox list.
        InitDefaults()
        InitTagPills()
        LoadEntries()

    End Sub

    '-----------------------------------------------------------------------------------------------
    Private Sub InitDefaults()

        barFromEdit.EditValue = DateTime.Today
        barToEdit.EditValue = DateTime.Today
        barLevelEdit.EditValue = "All"

        Dim retention As Integer = Registry.Inst.AppLogRetentionDays
        ' A stored value of zero or less shows 14 days instead.
        barRetentionEdit.EditValue = If(retention > 0, retention, 14)

    End Sub

    '-----------------------------------------------------------------------------------------------
    Private Sub InitTagPills()

        For Each tag As String In AppLogger.AllTags

            Dim cb As New CheckBox With {
                .Text = tag,
                .Appearance = System.Windows.Forms.Appearance.Button,
                .AutoSize = True,
                .Margin = New Padding(2, 3, 2, 3),
                .Font = New Font("Microsoft Sans Serif", 7.8F)
            }
            ' Toggling a tag only re-filters the cached entries. It does not read from the log
            ' again.
            AddHandler cb.CheckedChanged, AddressOf OnTagFilterChanged

            flpTags.Controls.Add(cb)
            _tagCheckBoxes.Add(cb)

        Next

    End Sub

    '-----------------------------------------------------------------------------------------------
    Private Sub LoadEntries()

        Dim dtFrom As DateTime
        ' The edit value goes through CStr and is parsed back. A missing or unparsable value falls
        ' back to today.
        If Not DateTime.TryParse(CStr(If(barFromEdit.EditValue, DateTime.Today)), dtFrom) Then dtFrom = DateTime.Today
        Dim dtTo As DateTime
        If Not DateTime.TryParse(CStr(If(barToEdit.EditValue, DateTime.Today)), dtTo) Then dtTo = DateTime.Today
        ' Extends the end date to the last second of that day. For example, a To value of 5 March
        ' at 10:00 becomes 5 March 23:59:59, so the whole end day is included.
        dtTo = dtTo.Date.AddDays(1).AddSeconds(-1)

        'Load all LOGS  within the date range
        _allEntries = AppLogReader.GetEntries(dtFrom, dtTo, barShowBackground.Checked)

        ' Apply all non-date filters to the grid
        ApplyFilters()

    End Sub

    '-----------------------------------------------------------------------------------------------
    Private Sub ApplyFilters(Optional sender As Object = Nothing, Optional e As EventArgs = Nothing)

        ' Skips filtering when nothing has been loaded yet.
        If _allEntries Is Nothing Then Exit Sub

        ' Lower-casing both the search text and the fields gives a case-insensitive substring
        ' match.
        Dim searchText As String = CStr(If(barSearchEdit.EditValue, "")).Trim().ToLower()
        Dim levelText As String = CStr(If(barLevelEdit.EditValue, "All"))

        ' Which tags are checked?
        Dim checkedTags As List(Of String) = _tagCheckBoxes _
            .Where(Function(c) c.Checked) _
            .Select(Function(c) c.Text) _
            .ToList()

        Dim andMode As Boolean = chkAndMode.Checked

        Dim filtered As IEnumerable(Of AppLogEntry) = _allEntries

        ' Level filter - All shows everything except Background
        If levelText = "All" Then
            ' "All" still hides Background entries even when barShowBackground has loaded them.
            ' They appear only when the Background level is picked.
            filtered = filtered.Where(Function(en) en.Level <> AppLogLevel.Background)
        Else
            Dim parsedLevel As AppLogLevel
            ' The level name is parsed ignoring case. Unrecognised text applies no level filter at
            ' all, so Background entries then show as well.
            If System.Enum.TryParse(levelText, True, parsedLevel) Then
                filtered = filtered.Where(Function(en) en.Level = parsedLevel)
            End If
        End If

        ' Free-text search - Message or Detail
        If searchText <> "" Then
            filtered = filtered.Where(Function(en)
                                          ' Message is used without a null check, while Detail may
                                          ' be Nothing and is checked first.
                                          Return en.Message.ToLower().Contains(searchText) OrElse
                                              (en.Detail IsNot Nothing AndAlso en.Detail.ToLower().Contains(searchText))
                                      End Function)
        End If

        ' Tag filter
        If checkedTags.Count > 0 Then
            ' With tags A and B checked, AND mode keeps an entry tagged A,B,C but drops one tagged
            ' only A. OR mode keeps both.
            If andMode Then
                ' Entry must have ALL checked tags
                filtered = filtered.Where(Function(en) checkedTags.All(Function(t) en.Tags.Contains(t)))
            Else
                ' Entry must have ANY of the checked tags
                filtered = filtered.Where(Function(en) checkedTags.Any(Function(t) en.Tags.Contains(t)))
            End If
        End If


        ' Newest entries come first. FileIndex orders entries that share the same LoggedAt, so
        ' ties keep a stable order.
        Dim sorted = filtered.OrderByDescending(Function(en) en.LoggedAt) _
                                      .ThenByDescending(Function(en) en.FileIndex) _
                                      .ToList()


        AppLogBindingSource.DataSource = sorted
        ' False because only the list changed, not the shape of AppLogEntry.
        AppLogBindingSource.ResetBindings(False)

        ' The bound rows have changed, so the detail text is rebuilt from the row now focused.
        gvLog_FocusedRowChanged(gvLog, Nothing)


    End Sub

    '-----------------------------------------------------------------------------------------------
    ' Event handler
    '-----------------------------------------------------------------------------------------------
    Private Sub OnTagFilterChanged(sender As Object, e As EventArgs)
        ' Tag buttons are wired in code in InitTagPills, so this handler has no Handles clause.
        ApplyFilters()
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' When the user selects a row populate the Detail box
    ' Message first, then an empty line and the detail.
    '-----------------------------------------------------------------------------------------------
    Private Sub gvLog_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvLog.FocusedRowChanged
        ' GetFocusedRow returns no entry when the grid is empty, for example after a filter
        ' matches nothing. The event args are not used, so ApplyFilters can call this with
        ' Nothing.
        Dim entry = TryCast(gvLog.GetFocusedRow(), AppLogEntry)
        If entry Is Nothing Then
            txtDetail.Clear()
            Exit Sub
        End If

        ' Build the detail string
        Dim sb As New StringBuilder()
        ' The message goes first, and an empty Detail adds no blank line.
        sb.AppendLine(entry.Message)

        'Only add a Detail if present
        If Not String.IsNullOrEmpty(entry.Detail) Then
            sb.AppendLine()
            sb.AppendLine(entry.Detail)
        End If

        txtDetail.Text = sb.ToString()
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' Colour the rows based on log level
    '-----------------------------------------------------------------------------------------------
    Private Sub gvLog_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles gvLog.RowStyle
        ' Runs for each drawn row. Rows that are not an AppLogEntry keep the default colour.
        Dim entry = TryCast(gvLog.GetRow(e.RowHandle), AppLogEntry)
        If entry IsNot Nothing Then
            e.Appearance.BackColor = entry.LevelColour
        End If
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' Toolbar events
    '-----------------------------------------------------------------------------------------------
    Private Sub barRefresh_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barRefresh.ItemClick
        LoadEntries()
    End Sub

    Private Sub barFromEdit_EditValueChanged(sender As Object, e As EventArgs) Handles barFromEdit.EditValueChanged
        ' Editing either date reloads from the reader, because the cache only covers the previous
        ' range.
        LoadEntries()
    End Sub

    Private Sub barToEdit_EditValueChanged(sender As Object, e As EventArgs) Handles barToEdit.EditValueChanged
        LoadEntries()
    End Sub

    Private Sub barSearchEdit_EditValueChanged(sender As Object, e As EventArgs) Handles barSearchEdit.EditValueChanged
        ' Search and level changes work on the cached entries only.
        ApplyFilters()
    End Sub

    Private Sub barLevelEdit_EditValueChanged(sender As Object, e As EventArgs) Handles barLevelEdit.EditValueChanged
        ApplyFilters()
    End Sub

    Private Sub barShowBackground_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles barShowBackground.CheckedChanged
        ' Background entries are included or left out at read time, so toggling this needs a
        ' reload.
        LoadEntries()
    End Sub

    Private Sub chkAndMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkAndMode.CheckedChanged
        ApplyFilters()
    End Sub

    Private Sub barRetentionEdit_EditValueChanged(sender As Object, e As EventArgs) Handles barRetentionEdit.EditValueChanged
        Dim days As Integer
        ' Values that do not parse, or are below 1, are ignored. The edit keeps showing them but
        ' nothing is saved.
        If Integer.TryParse(CStr(If(barRetentionEdit.EditValue, 14)), days) AndAlso days >= 1 Then
            Registry.Inst.AppLogRetentionDays = days
            ' Saves only this one setting.
            Registry.Inst.SaveOne(NameOf(Registry.Inst.AppLogRetentionDays))
        End If
    End Sub

    Private Sub barExportCsv_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barExportCsv.ItemClick

        ' Exports the bound list, which holds the currently filtered and sorted rows rather than
        ' everything in _allEntries.
        Dim entries As List(Of AppLogEntry) = TryCast(AppLogBindingSource.DataSource, List(Of AppLogEntry))
        If entries Is Nothing OrElse entries.Count = 0 Then
            MsgBox("No entries to export.", MsgBoxStyle.Information)
            Exit Sub
        End If

        Using dlg As New SaveFileDialog()

            dlg.Filter = "CSV files|*.csv|All files|*.*"
            dlg.FileName = "AppLog_" & Now.ToString("yyyyMMdd_HHmmss")

            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub

            Dim lines As New List(Of String)
            lines.Add("Timestamp,Level,Source,Tags,Message,Detail")

            For Each entry In entries
                ' Embedded quotes are doubled so each quoted CSV field stays intact. A missing
                ' Detail is written as an empty field.
                Dim msg As String = entry.Message.Replace("""", """""")
                Dim det As String = If(entry.Detail, "").Replace("""", """""")
                lines.Add(String.Format("""{0}"",""{1}"",""{2}"",""{3}"",""{4}"",""{5}""",
                    entry.LoggedAt.ToString("dd/MM/yyyy HH:mm:ss"),
                    entry.LevelString,
                    entry.Source,
                    entry.TagsDisplay,
                    msg,
                    det))
            Next

            System.IO.File.WriteAllLines(dlg.FileName, lines, Encoding.UTF8)
            MsgBox(String.Format("Exported {0} entries.", entries.Count), MsgBoxStyle.Information)

        End Using

    End Sub

    Private Sub barPurge_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barPurge.ItemClick

        Dim retention As Integer = Registry.Inst.AppLogRetentionDays
        ' Uses the same fallback of 14 as InitDefaults when the stored value is below 1.
        If retention < 1 Then retention = 14

        Dim answer As MsgBoxResult = MsgBox(
            String.Format("Delete all AppLog files older than {0} days?", retention),
            MsgBoxStyle.Question Or MsgBoxStyle.YesNo,
            "Confirm Purge")

        If answer = MsgBoxResult.Yes Then
            ' The grid is reloaded after purging so that entries from deleted files disappear from
            ' view.
            AppLogger.Inst.Purge()
            LoadEntries()
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick reloads the current date range. ApplyFilters reapplies the filters that are
        ' already set.
        LoadEntries()
    End Sub

End Class
