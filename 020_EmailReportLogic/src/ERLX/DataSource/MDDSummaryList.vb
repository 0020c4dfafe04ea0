Namespace ERLX.DataSource
Partial Public Class Messagbuilder

    ''' <summary>
    ''' The attendant summaries of one report, the grouper of each person and the overall average.
    ''' </summary>
    Partial Public Class SummaryCombo
        Public lstms As New List(Of MDDSummary)
        Friend dict As Dictionary(Of Long, MDDSummary.Grouper)
    End Class

    Partial Public Class MDDSummary
        ''' <summary>
        ''' One summary per attendant, or per attendant and notification group unless the grouping
        ''' is NotificationsIn1Group, sorted by user name. Calls with no attendant are left out, and
        ''' so are attendants in none of the user groups of rps when it names any.
        ''' </summary>
        Public Shared Function GetsummaryList(lst As List(Of MDD), rps As RPersistInfo) As SummaryCombo
            Dim sc As New SummaryCombo
            Dim ugs As List(Of Integer) = GetCSVIntList(If(rps.UserGroups, ""))
            Dim total As New TimeSpan
            Dim cnt As Integer
            For Each m In lst
                If m.NMUser_Parent Is Nothing OrElse m.NMUser = "" Then Continue For
                If ugs.Count > 0 AndAlso Not m.ContainsUser(ugs) Then Continue For
                Dim gr As Grouper = Nothing
                If Not sc.dict.TryGetValue(m.NMUser_ID, gr) Then
                    If rps.MessageGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group Then
                        gr = New Grouper
                    Else
                        gr = New NGGrouper
                    End If
                    sc.AddGrouper(gr, m.NMUser_ID)
                End If
                gr.Add(m)
                ' The same rule as AverageTime: closed or timed-out calls add no time and don't count.
                If Not m.WasClosedorTimedout Then
                    total += m.CustomerTime
                    cnt += 1
                End If
            Next
            Dim groupers = sc.dict.ToList
            groupers.Sort(Function(a, b) a.Value.CompareTo(b.Value))
            For Each kv In groupers
                kv.Value.Adddtolist(sc.lstms, kv.Key)
            Next
            If cnt > 0 Then sc.totaveragets = New TimeSpan(CLng(total.Ticks / cnt))
            Return sc
        End Function
    End Class

End Class
End Namespace
