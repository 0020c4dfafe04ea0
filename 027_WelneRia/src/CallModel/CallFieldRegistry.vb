' Holds one fixed, ordered list of call field descriptors, built once when the class is first
' used, and a key lookup built from that same list. It also turns call records into CSV text using
' those descriptors. Each descriptor pairs a key and header text with a getter that reads one
' value from a CallRecord. Export walks the chosen descriptors twice: once for the header row from
' the display names, then once per record through each descriptor's display value. Every header
' and cell passes through CsvEscape.
Namespace CallModel

    ''' <summary>
    ''' Central source of truth for every field of a call.
    ''' Add new fields here only.  CSV export and the grid and filter flags
    ''' of each field are taken from this list.
    ''' Use with:  CallFieldRegistry.Fields
    ''' </summary>
    Public Class CallFieldRegistry
        ''' <summary>
        ''' Built once on first use of the class. List order is the default column order for exports
        ''' and the order that Fields reports.
        ''' </summary>
        Private Shared ReadOnly _fields As List(Of CallField) = BuildFields()
        ''' <summary>
        ''' Must be declared after _fields, because shared initializers run in textual order and
        ''' this one reads _fields. ToDictionary throws on a repeated key, so two entries with the
        ''' same key would make the class fail to initialize. Keys are compared case-sensitively.
        ''' </summary>
        Private Shared ReadOnly _byKey As Dictionary(Of String, CallField) = _fields.ToDictionary(Function(f) f.Key)

        ''' <summary>
        ''' Exposes the list in registration order with hidden entries included; callers such as
        ''' BuildCsv do their own filtering on Hidden.
        ''' </summary>
        Public Shared ReadOnly Property Fields As IReadOnlyList(Of CallField)
            Get
                Return _fields
            End Get
        End Property

        ''' <summary>
        ''' An unknown key returns Nothing rather than throwing, so callers must check the result. A
        ''' Nothing key, however, makes TryGetValue throw.
        ''' </summary>
        Public Shared Function ByKey(key As String) As CallField
            Dim f As CallField = Nothing
            _byKey.TryGetValue(key, f)
            Return f
        End Function

        Private Shared Function BuildFields() As List(Of CallField)
            ' Each entry passes, in order: key, header text, value type, a getter that boxes the
            ' record's value to Object, three flags and a final optional name. Only the Outcome
            ' getter turns its value into text; the other getters return the raw value.
            Dim list As New List(Of CallField)

            ' ── Identifiers ─────────────────────────────────────────────────────
            list.Add(New CallField("CallId", "Call #", CallFieldType.[String],
                Function(r) DirectCast(r.CallId, Object), False, False, False, Nothing))
            list.Add(New CallField("Outcome", "Outcome", CallFieldType.Outcome,
                Function(r) DirectCast(r.Outcome.ToString(), Object), True, True, False, Nothing))
            list.Add(New CallField("TimeReceived", "Received", CallFieldType.DateTime,
                Function(r) DirectCast(r.TimeReceived, Object), True, False, False, Nothing))

            ' ── Timestamps ──────────────────────────────────────────────────────
            list.Add(New CallField("TimeNotified", "Notified", CallFieldType.DateTime, Function(r) DirectCast(r.TimeNotified, Object), True, False, False, Nothing))
            list.Add(New CallField("TimeDispatched", "Dispatched", CallFieldType.DateTime, Function(r) DirectCast(r.TimeDispatched, Object), True, False, False, Nothing))
            list.Add(New CallField("TimeArrived", "Arrived", CallFieldType.DateTime, Function(r) DirectCast(r.TimeArrived, Object), True, False, False, Nothing))
            list.Add(New CallField("TimeAcknowleged", "Acknowledged", CallFieldType.DateTime, Function(r) DirectCast(r.TimeAcknowleged, Object), True, False, False, Nothing))
            list.Add(New CallField("TimeFinalised", "Finalised", CallFieldType.DateTime, Function(r) DirectCast(r.TimeFinalised, Object), True, False, False, Nothing))
            ' This is the only entry whose final argument is not Nothing. Its getter reads
            ' DayOfWeekName even though its key is DayOfWeek.
            list.Add(New CallField("DayOfWeek", "Day of Week", CallFieldType.[String],
                Function(r) DirectCast(r.DayOfWeekName, Object), True, True, False, "DayOfWeekName"))

            ' ── Computed time periods ────────────────────────────────────────────
            list.Add(New CallField("InitialWait", "Initial Wait", CallFieldType.[Decimal], Function(r) DirectCast(r.InitialWait, Object), True, False, False, Nothing))
            list.Add(New CallField("CustomerTime", "Customer Time", CallFieldType.[Decimal], Function(r) DirectCast(r.CustomerTime, Object), True, False, False, Nothing))
            list.Add(New CallField("ServedResponseTime", "Response Time (served)", CallFieldType.[Decimal], Function(r) DirectCast(r.ServedResponseTime, Object), True, False, False, Nothing))
            list.Add(New CallField("WaitingTime", "Waiting Time", CallFieldType.[Decimal], Function(r) DirectCast(r.WaitingTime, Object), True, False, False, Nothing))

            ' ── Notification entities ────────────────────────────────────────────
            list.Add(New CallField("EventName", "Notification", CallFieldType.[String], Function(r) DirectCast(r.EventName, Object), True, True, False, Nothing))
            list.Add(New CallField("NotifyGroupName", "Notification Group", CallFieldType.[String], Function(r) DirectCast(r.NotifyGroupName, Object), True, True, False, Nothing))
            list.Add(New CallField("ZoneName", "Zone", CallFieldType.[String], Function(r) DirectCast(r.ZoneName, Object), True, True, False, Nothing))
            list.Add(New CallField("VenueName", "Venue", CallFieldType.[String], Function(r) DirectCast(r.VenueName, Object), True, True, False, Nothing))
            list.Add(New CallField("SequenceName", "Sequence", CallFieldType.[String], Function(r) DirectCast(r.SequenceName, Object), True, True, False, Nothing))

            ' ── Member entities ──────────────────────────────────────────────────
            list.Add(New CallField("AttendantName", "Attendant", CallFieldType.[String], Function(r) DirectCast(r.AttendantName, Object), True, True, False, Nothing))
            list.Add(New CallField("MachineId", "Machine", CallFieldType.[String], Function(r) DirectCast(r.MachineId, Object), True, True, False, Nothing))
            list.Add(New CallField("MemberId", "Member ID", CallFieldType.[String], Function(r) DirectCast(r.MemberId, Object), True, False, False, Nothing))
            list.Add(New CallField("MemberName", "Member", CallFieldType.[String], Function(r) DirectCast(r.MemberName, Object), True, False, False, Nothing))
            list.Add(New CallField("TierName", "Tier", CallFieldType.[String], Function(r) DirectCast(r.TierName, Object), True, True, False, Nothing))

            ' ── Product and escalation ───────────────────────────────────────────
            list.Add(New CallField("ProductName", "Product", CallFieldType.[String], Function(r) DirectCast(r.ProductName, Object), True, True, False, Nothing))
            list.Add(New CallField("TopEscalationLevel", "Top Escalation Level", CallFieldType.Int32, Function(r) DirectCast(r.TopEscalationLevel, Object), True, True, False, Nothing))
            list.Add(New CallField("ReachedRealEscalation", "Escalated", CallFieldType.EscLevelMissed, Function(r) DirectCast(r.ReachedRealEscalation, Object), True, True, False, Nothing))
            list.Add(New CallField("CancelledByEscalation", "Auto-Cancelled", CallFieldType.EscLevelMissed, Function(r) DirectCast(r.CancelledByEscalation, Object), True, True, False, Nothing))
            list.Add(New CallField("ManualRemove", "Manually Closed", CallFieldType.EscLevelMissed, Function(r) DirectCast(r.ManualRemove, Object), True, False, False, Nothing))

            ' ── Assignment and cancellation ───────────────────────────
            list.Add(New CallField("WasNotified", "Assigned", CallFieldType.EscLevelMissed, Function(r) DirectCast(r.WasNotified, Object), True, True, False, Nothing))
            ' Goes through CancelSourceName so that a None_ source exports as an empty cell
            ' instead of the enum member name.
            list.Add(New CallField("CancelSource", "Cancel Source", CallFieldType.[String],
                Function(r) DirectCast(CancelSourceName(r.CancelSource), Object),
                True, True, False, Nothing))

            ' ── Hidden / special key fields ───────────────────────────────
            list.Add(New CallField("ZoneId", "Zone Id", CallFieldType.Int32, Function(r) DirectCast(r.ZoneId, Object), True, False, True, Nothing))
            list.Add(New CallField("NotifyEventId", "Notification Id", CallFieldType.Int32, Function(r) DirectCast(r.NotifyEventId, Object), True, False, True, Nothing))
            list.Add(New CallField("NotifyGroupId", "Notification Group Id", CallFieldType.Int32, Function(r) DirectCast(r.NotifyGroupId, Object), True, False, True, Nothing))
            list.Add(New CallField("MemberGroupId", "Tier Id", CallFieldType.Int32, Function(r) DirectCast(r.MemberGroupId, Object), True, False, True, Nothing))
            list.Add(New CallField("DayOfWeekNumber", "Day of Week Number", CallFieldType.Int32, Function(r) DirectCast(r.DayOfWeekNumber, Object), True, False, True, Nothing))

            Return list
        End Function

        ''' <summary>
        ''' The text of a cancel source: "" for None_, else its name.
        ''' </summary>
        Public Shared Function CancelSourceName(cs As NMApp.Misc.CancelSources) As String
            ' Any other value is written as its enum member name via ToString.
            Return If(cs = NMApp.Misc.CancelSources.None_, "", cs.ToString())
        End Function

        ''' <summary>
        ''' Build a one-row-per-call CSV string using column order for headers.
        ''' Escapes double-quotes inside cell values.
        ''' </summary>
        Public Shared Function BuildCsv(records As IEnumerable(Of CallRecord)) As String
            ' Default export: every field not marked Hidden, in registration order.
            Return BuildCsvCols(records, _fields.Where(Function(f) Not f.Hidden).ToList())
        End Function

        ''' <summary>
        ''' Build CSV for a restricted / ordered set of columns (by key).
        ''' Hidden fields are excluded regardless of the keys passed in.
        ''' </summary>
        Public Shared Function BuildCsv(records As IEnumerable(Of CallRecord),
                                        columnKeys As IEnumerable(Of String)) As String
            ' Columns follow the order of columnKeys. Unknown keys and hidden fields are skipped
            ' without error, and a key given twice produces two identical columns.
            Dim cols As New List(Of CallField)()
            If columnKeys IsNot Nothing Then
                For Each k In columnKeys
                    Dim f = ByKey(k)
                    If f IsNot Nothing AndAlso Not f.Hidden Then cols.Add(f)
                Next
            End If
            ' When nothing usable remains, the export falls back to all visible fields rather than
            ' emitting a file with no columns. Examples are a Nothing list, or keys {"ZoneId",
            ' "NoSuchKey"}, where one is hidden and one is unknown.
            If cols.Count = 0 Then Return BuildCsv(records)
            Return BuildCsvCols(records, cols)
        End Function

        Private Shared Function BuildCsvCols(records As IEnumerable(Of CallRecord),
                                              cols As List(Of CallField)) As String
            Dim sb As New System.Text.StringBuilder()
            ' The header row uses each field's display name, escaped like any cell. AppendLine
            ' ends each row with Environment.NewLine, so an empty records sequence yields only the
            ' header line.
            sb.AppendLine(String.Join(",", cols.Select(Function(f) CsvEscape(f.DisplayName))))
            For Each rec In records
                ' Copies the loop variable into a local before the lambda captures it. String.Join
                ' runs the lambda at once, so each row reads the current record.
                Dim r = rec
                sb.AppendLine(String.Join(",", cols.Select(Function(f) CsvEscape(f.GetDisplayValue(r)))))
            Next
            Return sb.ToString()
        End Function

        Friend Shared Function CsvEscape(s As String) As String
            If s Is Nothing Then Return ""
            ' Quoting is needed only when a comma, quote, CR or LF would otherwise break the row
            ' or column boundaries.
            If s.Contains(",") OrElse s.Contains("""") OrElse s.Contains(vbCr) OrElse s.Contains(vbLf) Then
                ' Inner quotes are doubled inside the wrapping quotes, so a"b,c becomes "a""b,c".
                Return """" & s.Replace("""", """""") & """"
            End If
            Return s
        End Function

    End Class

End Namespace
