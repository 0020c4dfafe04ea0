' Run loads every call in a date range and writes one text block per call. Each block shows the
' call's timestamps, its escalation rows with computed deadlines, a derived outcome and any flags,
' and running totals are kept as it goes. Each call is also converted with
' CallModel.CallRecord.FromMessageData, and its outcome, top level and cancel state are compared
' with the values derived here. The converted models then feed the CSV export. Errors are caught
' per call, so one bad row is counted and logged without stopping the run. The summary header is
' built last and placed ahead of the per-call log.
Imports System.Text

Imports NMApp
Imports NMApp.Misc
Imports NMApp.Reports

Imports SQLLib.Serv

Imports DAL.OBJ
Imports DAL.ArchOld.Objects.SqlDirect

Imports GPI.Dates.Standard

Namespace DevReportStuff

''' <summary>
''' Read-only verification of call data.
'''
''' Reads every call in a date range (assigned AND unassigned) and for each call
''' reconstructs, as simple facts, the lifecycle, the escalations attempted (and
''' which level was reached) and the outcome.  Every call is also projected through
''' CallModel.CallRecord so the model's interpretation is cross-checked call-by-call
''' against the raw fact reading.
''' </summary>
Public Class CallDataAudit

    ''' <summary>
    ''' Text holds the header, summary and full per-call log; Summary is the one-line totals string
    ''' on its own.
    ''' </summary>
    Public Class AuditResult
        Public Text As String = ""
        Public Summary As String = ""
        Public CallCount As Integer
        ' CSV of the per-call fact table (one row per call) for the same date range.
        Public Csv As String = ""
    End Class

    ' ------------------------------------------------------------------
    '  Run the audit.
    ' ------------------------------------------------------------------
    Public Function Run(ByVal startDate As Date, ByVal endDate As Date) As AuditResult

        Dim AR As New AuditResult
        Dim sb As New StringBuilder

        ' The direct filler is loaded at most once, before FillList below relies on it.
        If Not DataSourceBuilding.MessageDataDirectFiller.Inst.WasLoaded Then DataSourceBuilding.MessageDataDirectFiller.Inst.Load(False)
        ' Escalation rows are loaded once, keyed by primary key, so each call's id list is looked
        ' up without further queries.
        Dim escalationsByID = Escalation.DB.GetAllDictPK(Of Integer)(Escalation.Prop.EscalationGroup_Parent, "")

        ' Show EVERY call recorded in the period: assigned and unassigned, finalised
        ' or not.
        Dim AllCals = ReportBuilder.GetMessageDataandArchived(startDate, endDate, Now, New AllCallsRestriction)
        ' Runs the fetched calls through the loaded filler before the loop reads their fields.
        DataSourceBuilding.MessageDataDirectFiller.Inst.FillList(AllCals)

        ' Each call that reaches the outcome step adds one to exactly one of served, missed or
        ' unassigned. A call that throws before then is counted only in callswithModelError.
        Dim totalCalls As Integer = 0
        Dim outcomeServed As Integer = 0
        Dim outcomeMissed As Integer = 0
        Dim outcomeUnassigned As Integer = 0
        Dim escalatedPastDispatch As Integer = 0       ' calls with a real escalation at level >= 1
        ' data-quality / oddity spotting counts
        Dim callDataMisMatch As Integer = 0              ' CallRecord verdict disagreed with the raw facts, or its conversion threw
        Dim callswithAnomalies As Integer = 0            ' calls with notable data-quality flags worth spot-checking
        Dim callsWithoutEscalations As Integer = 0       ' calls with no escalation records
        Dim callswithModelError As Integer = 0        ' exception during processing

        ' Holds only calls whose CallRecord conversion succeeded, so models.Count can be lower
        ' than totalCalls.
        Dim models = New List(Of CallModel.CallRecord)
        For Each md In AllCals

            totalCalls += 1
            ' Any exception in this block is counted as an error. Lines already appended for the
            ' call stay in the log, followed by the error line.
            Try
                ' collect any notable data-quality anomalies for this call
                Dim anomalies = New List(Of String)

                Dim tReceived = md.Time_Received
                Dim tNotified = md.Time_Notified
                Dim tFinalised = md.TimeFinalised
                ' When TimeFinalised is not set, this difference has no meaning; the two checks
                ' below flag that case or a finalise time before receipt.
                Dim customerTime = tFinalised - tReceived
                If tFinalised = EMPTYDATE Then anomalies.Add("no TimeFinalised")
                If customerTime.Ticks < 0 Then anomalies.Add("negative CustomerTime")

                '  Escalation history for the call.
                Dim esclist As New List(Of Escalation)
                ' Escalations is comma-separated id text, and Nothing is treated as empty.
                ' Non-numeric or unknown ids are skipped silently, e.g. "12, x, 99" with no row 99
                ' keeps only row 12.
                For Each sid In If(md.Escalations, "").Split(",")
                    Dim iid As Integer
                    If Integer.TryParse(sid.Trim, iid) AndAlso escalationsByID.ContainsKey(iid) Then esclist.Add(escalationsByID(iid))
                Next
                esclist.Sort()

                '  Raw human-readable fact log.
                sb.AppendLine("[Call#" & GetCallId(md.dr) & "] " & SafeStr(md.Notification_TypeString) & "   zone=" & SafeStr(md.ZoneString) & "   machine=" & SafeStr(md.Machine_IDString))
                sb.AppendLine("  Received:   " & FmtDate(tReceived))
                ' The wait is shown only for notified calls; unassigned calls print n/a.
                Dim notifiedWait = If(tNotified = EMPTYDATE, "n/a", FmtTs(tNotified - tReceived))
                sb.AppendLine("  Notified:   " & FmtDate(tNotified) & "   (initial wait " & notifiedWait & ")")
                If md.TimeDispatched <> EMPTYDATE Then sb.AppendLine("  Dispatched: " & FmtDate(md.TimeDispatched))
                sb.AppendLine("  Finalised:  " & FmtDate(tFinalised) & "   (customer time " & FmtTs(customerTime) & ")")
                sb.AppendLine("  Assignment: Notified=" & If(tNotified = EMPTYDATE, "NO", "yes") & "   NMUser_ID=" & SafeStr(md.NMUser_ID) & "   UserTarget_ID=" & SafeStr(md.UserTarget_ID))

                '  Escalations attempted + earliest escalation deadline + top level.
                Dim earliestDeadline As TimeSpan = TimeSpan.MaxValue
                Dim topLevel As Integer = 0
                ' Starts from the call's CancelSource and is also set by any Cancelled escalation
                ' row below.
                Dim cancelledByEscalation As Boolean = (md.CancelSource = CancelSources.CancelledByEscalation)
                If esclist.Count = 0 Then
                    sb.AppendLine("  Escalations attempted: none")
                    callsWithoutEscalations += 1
                Else
                    sb.AppendLine("  Escalations attempted: " & esclist.Count)
                    For Each esc In esclist
                        ' anchor the escalation off the start the escalation row specifies
                        Dim anchor As Date
                        ' Picks the call timestamp the row's deadline counts from; any other start
                        ' type gives EMPTYDATE and is reported as not set.
                        Select Case esc.StartTimeType
                            Case EscalationStartTime.OnReceived : anchor = tReceived
                            Case EscalationStartTime.OnNotified : anchor = tNotified
                            Case EscalationStartTime.OnDispatch : anchor = md.TimeDispatched
                            Case EscalationStartTime.OnArrive_Site : anchor = md.TimeArrived
                            Case EscalationStartTime.OnAcknowlege : anchor = md.TimeAcknowleged
                            Case Else : anchor = EMPTYDATE
                        End Select

                        ' which levels 1 - n render the call as Escalated
                        Dim countsAsEscalation As Boolean = RealEscalationTypes.Contains(esc.EscalationType) AndAlso esc.EscalationLevel >= 1

                        ' calculate the escalation deadline based on the anchor
                        '   - the anchor must have been set
                        Dim anchorDesc As String
                        ' A missing anchor is flagged as an anomaly only for notified calls,
                        ' because unassigned calls lack later timestamps by design.
                        If anchor = EMPTYDATE Then
                            anchorDesc = "anchor(" & esc.StartTimeType.ToString() & ") not set"
                            If tNotified <> EMPTYDATE Then anomalies.Add("L" & esc.EscalationLevel & " anchor " & esc.StartTimeType.ToString() & " not set")
                        Else
                            ' Example: received 10:00, notified 10:05, an OnNotified row of 15
                            ' minutes gives a deadline of 10:20 and a margin of 20m 0s from
                            ' receipt.
                            Dim deadline As Date = anchor + esc.TimeSpan
                            Dim marginAfterReceipt As TimeSpan = deadline - tReceived
                            anchorDesc = "deadline +" & FmtTs(marginAfterReceipt) & " from receipt (@" & FmtTime(deadline) & ")"
                            ' Only Monitoring or Management rows at level 1 or higher count toward
                            ' the earliest deadline; level-0 and Cancelled rows are only logged.
                            If countsAsEscalation AndAlso marginAfterReceipt < earliestDeadline Then earliestDeadline = marginAfterReceipt
                        End If
                        ' topLevel takes every row type, including Cancelled. A call whose only
                        ' row is a Cancelled L2 still gets topLevel 2, but its outcome comes out
                        ' as MISSED because cancellation is checked first.
                        If esc.EscalationLevel > topLevel Then topLevel = esc.EscalationLevel
                        If esc.EscalationType = EscalationType.Cancelled Then cancelledByEscalation = True

                        Dim escExtra As String = ""
                        If esc.EscalationLevel = 0 Then escExtra = "   (initial dispatch)"
                        ' Assigned after the level-0 label, so a Cancelled row at level 0 shows
                        ' the cancel label.
                        If esc.EscalationType = EscalationType.Cancelled Then escExtra = "   (auto-cancel / timeout)"
                        sb.AppendLine("    L" & esc.EscalationLevel & " " & esc.EscalationType.ToString().Replace("_", " ") & "  start=" & esc.StartTimeType.ToString().Replace("On_", "") & " dur=" & esc.DurationMinutes & "m" & esc.DurationSeconds & "s  -> " & anchorDesc & escExtra)
                    Next
                    ' Counted once per call, however many qualifying rows it has.
                    If esclist.Any(Function(e) RealEscalationTypes.Contains(e.EscalationType) AndAlso e.EscalationLevel >= 1) Then escalatedPastDispatch += 1
                End If

                ' ---- top (highest escalation level) ----
                Dim topEscalated As Boolean = (topLevel >= 1)
                Dim cancelledBy_Esclation As Boolean = cancelledByEscalation
                sb.AppendLine("  Top escalation level: " & topLevel & "    Cancelled-by-escalation: " & If(cancelledByEscalation, "yes", "no"))
                If earliestDeadline <> TimeSpan.MaxValue Then
                    ' A positive margin means the call was finalised after the deadline. Example:
                    ' 25m customer time against a 20m deadline prints +5m 0s.
                    sb.AppendLine("  Earliest escalation deadline (L>=1): " & FmtTs(earliestDeadline) & "    (customer-time margin " & FmtSigned(customerTime - earliestDeadline) & ")")
                Else
                    sb.AppendLine("  Earliest escalation deadline (L>=1): none")
                End If

                ' ---- outcome naming logic -----

                Dim outcomeLabel As String
                Dim outcomeReason As String
                ' Precedence is: not notified, then cancelled by escalation, then escalated. Both
                ' remaining branches give SERVED and differ only in the reason text.
                If tNotified = EMPTYDATE Then
                    outcomeLabel = "UNASSIGNED"
                    outcomeReason = "received but there was no relevant user to assign/notify"
                    outcomeUnassigned += 1
                ElseIf cancelledBy_Esclation Then
                    outcomeLabel = "MISSED"
                    outcomeReason = "auto-cancelled by escalation (timeout)"
                    outcomeMissed += 1
                ElseIf topEscalated Then
                    outcomeLabel = "SERVED"
                    outcomeReason = "escalated to level " & topLevel & " but attended"
                    outcomeServed += 1
                Else
                    outcomeLabel = "SERVED"
                    outcomeReason = "handled within initial dispatch"
                    outcomeServed += 1
                End If
                sb.AppendLine("  Outcome: " & outcomeLabel & "   (" & outcomeReason & ")")

                ' ----  Cross check the CallRecord model ----
                Try
                    Dim m As CallModel.CallRecord = CallModel.CallRecord.FromMessageData(md, escalationsByID, Nothing)
                    models.Add(m)

                    ' The model's Outcome enum name, upper-cased, must equal the label here, so
                    ' its names must read Served, Missed and Unassigned. A disagreement on any of
                    ' the three values counts the call once.
                    Dim modelAgrees As Boolean = (m.Outcome.ToString().ToUpperInvariant() = outcomeLabel) AndAlso (m.TopEscalationLevel = topLevel) AndAlso (m.CancelledByEscalation = cancelledByEscalation)
                    If Not modelAgrees Then
                        callDataMisMatch += 1
                        sb.AppendLine("  ** MODEL MISMATCH: CallRecord says outcome=" & m.Outcome.ToString().ToUpperInvariant() & "  topLevel=" & m.TopEscalationLevel & "  cancelledByEsc=" & (If(m.CancelledByEscalation, "yes", "no")))
                    End If
                Catch ex As Exception
                    ' A conversion failure counts as a mismatch, not as an error, and the call
                    ' still goes on to the flag checks.
                    callDataMisMatch += 1
                    sb.AppendLine("  ** MODEL ERROR (" & ex.GetType().Name & "): " & ex.Message)
                End Try

                '  Anomalies
                Dim flags As New List(Of String)
                ' Flags are for information only and do not add to the anomaly count.
                If md.ManualRemove Then flags.Add("manual-remove")
                If md.CancelSource <> CancelSources.NA Then flags.Add("cancel:" & md.CancelSource.ToString())
                If flags.Count > 0 Then sb.AppendLine("  Flags: " & String.Join(", ", flags))
                If anomalies.Count > 0 Then
                    sb.AppendLine("  ** ANOMALIES: " & String.Join("; ", anomalies))
                    callswithAnomalies += 1
                End If

            Catch ex As Exception
                ' Adds the failing method and its type to the log line when the exception carries
                ' that information.
                callswithModelError += 1
                Dim at = If(ex.TargetSite IsNot Nothing, " [at " & ex.TargetSite.DeclaringType?.Name & "." & ex.TargetSite.Name & "]", "")
                sb.AppendLine("  ** ERROR (" & ex.GetType().Name & "): " & ex.Message & at)
            End Try
            sb.AppendLine()
        Next

        ' --- CSV export - one row per call, built from the models already created in the loop above.
        Try
            ' Built from the successfully converted models only. On failure Csv is left empty and
            ' the error is appended at the end of the detail log.
            AR.Csv = CallModel.CallFieldRegistry.BuildCsv(models)
        Catch ex As Exception
            AR.Csv = ""
            sb.AppendLine("** CSV EXPORT ERROR (" & ex.GetType().Name & "): " & ex.Message)
        End Try

        AR.CallCount = totalCalls
        AR.Summary = String.Format(
            "Calls: {0}   Served: {1}   Missed: {2}   Unassigned: {3}   Escalated(past dispatch): {4}   Anomalies: {5}   Errors: {6}",
            totalCalls, outcomeServed, outcomeMissed, outcomeUnassigned, escalatedPastDispatch, callswithAnomalies, callswithModelError)
        ' The OK text counts only calls that were compared. Calls that failed before the
        ' cross-check only show under Errors.
        AR.Summary &= "   CallRecord cross-check: " & If(callDataMisMatch = 0, "OK (" & models.Count & "/" & totalCalls & " match)", "MISMATCHES: " & callDataMisMatch)

        ' header and summary ahead of the per-call log
        Dim full As New StringBuilder
        ' Built separately because the summary is only known after the loop, yet it must appear
        ' above the detail.
        full.AppendLine("=== Call Data Audit (read-only verification spike) ===")
        full.AppendLine("Period:      " & GetAusLongDate(startDate) & "  ->  " & GetAusLongDate(endDate))
        full.AppendLine("Restriction: ALL calls in period (assigned or not).")
        full.AppendLine("Generated:   " & Now.ToString("yyyy-MM-dd HH:mm:ss"))
        full.AppendLine()
        full.AppendLine("=== SUMMARY ===")
        full.AppendLine(AR.Summary)
        full.AppendLine()
        full.AppendLine("=== PER-CALL DETAIL ===")
        full.Append(sb.ToString())
        AR.Text = full.ToString()
        Return AR
    End Function

    ' ------------------------------------------------------------------
    '  Result / formatting helpers
    ' ------------------------------------------------------------------
    Private Shared ReadOnly RealEscalationTypes As EscalationType() = {EscalationType.Monitoring, EscalationType.Management}

    ''' <summary>All calls in the period: no OnlyFinalisedandNotifiedCalls / OnlyManualRemove filter.</summary>
    Private Class AllCallsRestriction
        Implements IDataRestriction

        ''' <summary>
        ''' Turns off both filters so the fetch returns finalised and unfinalised, notified and
        ''' unnotified calls alike; ReportType is set to Ignored.
        ''' </summary>
        Public ReadOnly Property OnlyFinalisedandNotifiedCalls As Boolean Implements IDataRestriction.OnlyFinalisedandNotifiedCalls
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property ReportType As NMApp.Reports.ReportTypes Implements IDataRestriction.ReportType
            Get
                Return NMApp.Reports.ReportTypes.Ignored
            End Get
        End Property
        Public ReadOnly Property OnlyManualRemove As Boolean Implements IDataRestriction.OnlyManualRemove
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Turns Nothing into an empty string so the log concatenations never see a null.
    ''' </summary>
    Private Shared Function SafeStr(ByVal o As Object) As String
        Return If(o Is Nothing, "", o.ToString())
    End Function

    ''' <summary>The MessageData_ID (the call's unique id) from a MessageDataDirect row, or "?" if not present.</summary>
    Private Shared Function GetCallId(ByVal dr As System.Data.DataRow) As String
        ' Any failure reading the row, or a missing or DBNull id, yields "?".
        Try
            If dr IsNot Nothing AndAlso dr.Table IsNot Nothing AndAlso dr.Table.Columns.Contains("MessageData_ID") Then
                Dim v = dr("MessageData_ID")
                If v IsNot Nothing AndAlso Not IsDBNull(v) Then Return v.ToString()
            End If
        Catch
        End Try
        Return "?"
    End Function
    Private Shared Function FmtDate(ByVal d As Date) As String
        ' Years before 1900 are also shown as not set.
        If d = ALTEVIA.Dates.Standard.EMPTYDATE OrElse d.Year < 1900 Then Return "(not set)"
        Return d.ToString("yyyy-MM-dd HH:mm:ss")
    End Function
    Private Shared Function FmtTime(ByVal d As Date) As String
        If d = ALTEVIA.Dates.Standard.EMPTYDATE OrElse d.Year < 1900 Then Return "(not set)"
        Return d.ToString("HH:mm:ss")
    End Function

    ''' <summary>
    ''' Drops the sign and floors whole hours, truncating fractional seconds; e.g. 2 days 3 hours
    ''' gives "51h 0m 0s", and 90m 5s gives "1h 30m 5s".
    ''' </summary>
    Private Shared Function FmtTs(ByVal ts As TimeSpan) As String
        If ts.Ticks < 0 Then ts = ts.Negate()
        If ts.TotalHours >= 1 Then Return CInt(Math.Floor(ts.TotalHours)) & "h " & ts.Minutes & "m " & ts.Seconds & "s"
        Return ts.Minutes & "m " & ts.Seconds & "s"
    End Function
    ''' <summary>
    ''' Zero is shown with a plus sign.
    ''' </summary>
    Private Shared Function FmtSigned(ByVal ts As TimeSpan) As String
        Return If(ts.Ticks >= 0, "+", "-") & FmtTs(ts)
    End Function
End Class
End Namespace
