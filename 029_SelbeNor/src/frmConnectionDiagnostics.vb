''' <summary>
''' Builds a health table of connections from the last 24 hours of activity log. It records each
''' connection's newest received and newest sent time and classifies the newer of the two against a
''' configurable stale threshold. It then binds the rows, sorted oldest-first, to a grid. The grid's
''' row-style handler paints each row in the colour chosen during classification. Form load, the
''' refresh button and the timer all call the same reload, which replaces the whole row list and
''' reports any error in the status caption instead of raising it.
''' </summary>
Public Class frmConnectionDiagnostics

    ''' <summary>
    ''' One grid row; SortKey stays at DateTime.MinValue when a connection has no logged activity,
    ''' which makes such rows sort first.
    ''' </summary>
    Public Class ConnRow
        Public Property Connection As String = ""
        Public Property ConnType As String = ""
        Public Property LastReceived As String = "-"
        Public Property LastSent As String = "-"
        Public Property Status As String = ""
        Public Property SortKey As DateTime = DateTime.MinValue
        Public Property RowColour As Color = Color.White
    End Class

    ' A row is flagged STALE if its newest activity is older than twice the
    ' configured stale minutes; it is quiet/slowing if between threshold and 2x.
    Private Const LookbackHours As Integer = 24

    Private Sub frmConnectionDiagnostics_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' A zero or negative setting falls back to 5 minutes, so classification always works with a
    ''' positive threshold.
    ''' </summary>
    Private Function ThresholdMinutes() As Integer
        Dim m As Integer = NMApp.Registry.Inst.DiagnosticStaleMinutes
        If m < 1 Then m = 5
        Return m
    End Function

    Private Sub LoadData()
        Try
            Dim threshold As Integer = ThresholdMinutes()

            ' Every configured connection
            Dim connections As List(Of DAL.OBJ.NMConnection) = DAL.Serv.NMConnectionSv.Inst.GetByContype()

            ' Recent activity log (sent / received per connection)
            Dim logs As List(Of DAL.OBJ.ActivityLog) =
                DAL.Serv.ActivityLogSv.Inst.GetlogsfromDate(Now.AddHours(-LookbackHours))

            ' Log entries are not assumed to be ordered, so each timestamp is compared with the
            ' stored one and only the newest per connection id and direction is kept; other
            ' message types are ignored.
            Dim lastRecv As New Dictionary(Of Integer, DateTime) ' connectionId -> Received
            Dim lastSent As New Dictionary(Of Integer, DateTime) ' connectionId -> Sent
            For Each al As DAL.OBJ.ActivityLog In logs
                Dim connId As Integer = al.NMConnection_ID
                If al.MessageType = NMApp.ActivityLogType.Received Then
                    If Not lastRecv.ContainsKey(connId) OrElse al.Date_Time > lastRecv(connId) Then
                        lastRecv(connId) = al.Date_Time
                    End If
                ElseIf al.MessageType = NMApp.ActivityLogType.Sent Then
                    If Not lastSent.ContainsKey(connId) OrElse al.Date_Time > lastSent(connId) Then
                        lastSent(connId) = al.Date_Time
                    End If
                End If
            Next

            Dim rows As New List(Of ConnRow)
            Dim problems As Integer = 0

            For Each conn As DAL.OBJ.NMConnection In connections
                Dim connKey As Object = conn.PrimaryKey

                ' CInt matches the Integer keys of the dictionaries; a connection with no entry in
                ' the log window gets Nothing for that direction.
                Dim recv As DateTime? = If(lastRecv.ContainsKey(CInt(connKey)), CType(lastRecv(CInt(connKey)), DateTime?), Nothing)
                Dim snt As DateTime? = If(lastSent.ContainsKey(CInt(connKey)), CType(lastSent(CInt(connKey)), DateTime?), Nothing)
                Dim latest As DateTime? = MaxNullable(recv, snt)

                Dim r As New ConnRow()
                r.Connection = conn.DeviceName
                r.ConnType = conn.Target.ToString().Replace("_", " ")
                r.LastReceived = FormatStamp(recv)
                r.LastSent = FormatStamp(snt)
                If latest.HasValue Then r.SortKey = latest.Value

                ' With threshold 5, activity 7 minutes old falls in 5 < 7 <= 10 and shows Slowing
                ' without counting as a problem, while 12 minutes old is STALE and counted; no
                ' data at all uses the same red as STALE.
                If Not latest.HasValue Then
                    r.Status = String.Format("No data in last {0}h", LookbackHours)
                    r.RowColour = Color.FromArgb(255, 210, 210)
                    problems += 1
                Else
                    Dim ageMin As Double = (Now - latest.Value).TotalMinutes
                    If ageMin <= threshold Then
                        r.Status = "OK"
                        r.RowColour = Color.FromArgb(215, 245, 215)
                    ElseIf ageMin <= threshold * 2 Then
                        r.Status = String.Format("Slowing - last data {0} ago", AgoText(latest.Value))
                        r.RowColour = Color.FromArgb(255, 245, 190)
                    Else
                        r.Status = String.Format("STALE - no data for {0}", AgoText(latest.Value))
                        r.RowColour = Color.FromArgb(255, 210, 210)
                        problems += 1
                    End If
                End If

                rows.Add(r)
            Next

            ' Ascending SortKey puts connections with no data first, then the longest-quiet ones,
            ' so problem rows appear at the top.
            rows = rows.OrderBy(Function(x) x.SortKey).ToList()

            ConnBindingSource.DataSource = rows
            ' ResetBindings(False) makes the grid reread the new list without refreshing its
            ' column metadata.
            ConnBindingSource.ResetBindings(False)

            ' The first count covers every configured connection; the problem count includes only
            ' no-data and STALE rows, not Slowing ones.
            lblStatus.Caption = String.Format("{0} connection(s), {1} with problems. Stale threshold: {2} min. Refreshed {3}.",
                                              connections.Count, problems, threshold, Now.ToString("HH:mm:ss"))

        Catch ex As Exception
            lblStatus.Caption = "Error loading diagnostics: " & ex.Message
        End Try
    End Sub

    Private Shared Function FormatStamp(d As DateTime?) As String
        If Not d.HasValue Then Return "-"
        Return d.Value.ToString("yyyy-MM-dd HH:mm:ss") & " (" & AgoText(d.Value) & " ago)"
    End Function

    Private Shared Function AgoText(d As DateTime) As String
        Dim span As TimeSpan = (Now - d)
        ' Picks the first unit whose span is under its limit; CInt rounds, so 90 seconds gives 1.5
        ' minutes and shows "2m", and 59.7 seconds shows "60s".
        If span.TotalSeconds < 60 Then Return CInt(span.TotalSeconds) & "s"
        If span.TotalMinutes < 60 Then Return CInt(span.TotalMinutes) & "m"
        If span.TotalHours < 24 Then Return CInt(span.TotalHours) & "h"
        Return CInt(span.TotalDays) & "d"
    End Function

    Private Shared Function MaxNullable(a As DateTime?, b As DateTime?) As DateTime?
        If a.HasValue AndAlso b.HasValue Then
            ' On equal timestamps the first argument is returned.
            Return If(a.Value >= b.Value, a, b)
        ElseIf a.HasValue Then
            Return a
        Else
            Return b
        End If
    End Function

    Private Sub gvConn_RowStyle(sender As Object,
                                e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) _
        Handles gvConn.RowStyle
        ' When the handle does not map to a ConnRow, TryCast yields Nothing and the row keeps its
        ' default appearance.
        Dim cr As ConnRow = TryCast(gvConn.GetRow(e.RowHandle), ConnRow)
        If cr IsNot Nothing Then
            e.Appearance.BackColor = cr.RowColour
        End If
    End Sub

    Private Sub barRefresh_ItemClick(sender As Object,
                                     e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles barRefresh.ItemClick
        LoadData()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick rebuilds everything from the data layer, so ages and statuses move forward
        ' even when no new activity is logged.
        LoadData()
    End Sub
End Class
