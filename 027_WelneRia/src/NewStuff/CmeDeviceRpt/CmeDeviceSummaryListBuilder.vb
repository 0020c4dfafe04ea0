' Turns a time-ordered list of count records for one device into report rows over a date range.
' BuildSummary lays out windows of the interval length, end to end, for as long as a window's
' start is within the end date. It drops each record into the first window that accepts it, then
' trims the empty windows at both ends while keeping the empty ones in between. BuildListDiscard
' is a separate path: it keeps the record nearest each interval boundary and folds the values of
' the records it did not keep into the next kept one. Both paths share state through each record's
' ShouldAdd flag.
Imports DAL.OBJ

Namespace NewStuff.CmeDeviceRpt
Public Class CmeDeviceSummaryListBuilder


    Private _startdate, _endDate As Date
    Private _intervalMinutes As Integer
    Private _device As CMeDevice

    Public Sub New(startdate As Date, intervalminutes As Integer, endDate As Date, device As CMeDevice)
        _startdate = startdate
        _intervalMinutes = intervalminutes
        _endDate = endDate
        _device = device
    End Sub

    Private Function GetnextDate(firstcme As CmeCountDirect) As Date
        ' Example: start 09:00, interval 15 and a record at 09:20 give 20 minutes elapsed.
        ' Ceiling(20/15) is 2, and 2×15−20 leaves 10 minutes, so the result is 09:30. A record
        ' exactly on a boundary returns its own time.
        Dim timesinceThisInterval = firstcme.curtime - _startdate 'Time since Start date/time
        Dim ivts As New TimeSpan(New TimeSpan(0, 1, 0).Ticks * _intervalMinutes)
        'How many intervals fit into time between interval date and time of entry.
        Dim intervalCount As Long = CLng(Math.Ceiling(timesinceThisInterval.Ticks / ivts.Ticks))
        Dim totaltimeSinceStart = New TimeSpan(intervalCount * ivts.Ticks - timesinceThisInterval.Ticks)
        'total time for 1st entry after interval date
        Return firstcme.curtime + totaltimeSinceStart
    End Function

    Public Function BuildListDiscard(lst As List(Of CmeCountDirect)) As List(Of CmeCountDirect)
        Dim newli As New List(Of CmeCountDirect)
        Dim cmeFirst, cmeSecond As CmeCountDirect
        Dim ndate As Date

        Dim cnt As Integer = 0
        ' A zero interval returns the input list itself rather than a new list, which also keeps
        ' GetnextDate from dividing by a zero-length span.
        If _intervalMinutes = 0 Then
            Return lst
        End If
        If lst.Count > 0 Then
            ndate = GetnextDate(lst(0))
        Else
            ndate = DateAdd(DateInterval.Minute, _intervalMinutes, _startdate) 'In case there are none 
            Return newli
        End If
        ' Each record except the last is paired with its successor against the current boundary,
        ' and the boundary moves one interval on whenever Checkcme picks a record.
        For Each cmd In lst
            If cnt < lst.Count - 1 Then
                cmeSecond = lst(cnt + 1)
                If Checkcme(cmd, cmeSecond, ndate, newli) Then
                    ndate = DateAdd(DateInterval.Minute, _intervalMinutes, ndate)

                End If
            End If
            cnt += 1
        Next

        ' The first and last records are always kept, with the first placed at the front.
        If lst(0).ShouldAdd = False Then
            lst(0).ShouldAdd = True
            newli.Insert(0, lst(0))
        End If
        If lst(lst.Count - 1).ShouldAdd = False Then
            lst(lst.Count - 1).ShouldAdd = True
            newli.Add(lst(lst.Count - 1))

        End If
        Dim removeli As New List(Of CmeCountDirect)
        ' Unpicked records are held until the next picked record, which absorbs their values
        ' through IncVals. Because the last record was flagged above, every held record finds a
        ' later flagged one.
        For Each cmd In lst 'Fix broken data. If there is a pirod after a other with no added numbers, combine them. (Seperate because of randomness in delay at launchpad/hub)
            If cmd.ShouldAdd = False Then
                removeli.Add(cmd)
            Else
                For Each cd As CmeCountDirect In removeli

                    cmd.IncVals(cd)

                Next
                removeli.Clear()
            End If
        Next
        Return newli
    End Function

    ''' <summary>
    ''' Acts only once the successor is past the boundary. If the current record is at or before the
    ''' boundary, the closer of the two is picked, and a tie goes to the current record. For
    ''' example, boundary 09:30, current 09:28 and next 09:31 picks the next one. If both are past
    ''' the boundary, the current record is picked. True tells the caller to advance the boundary.
    ''' </summary>
    Private Function Checkcme(cme As CmeCountDirect, nextcme As CmeCountDirect, nextdate As Date, lst As List(Of CmeCountDirect)) As Boolean
        If nextcme.curtime > nextdate Then
            If cme.curtime <= nextdate Then
                If (nextcme.curtime - nextdate) < (nextdate - cme.curtime) Then
                    nextcme.ShouldAdd = True
                    lst.Add(nextcme)
                Else
                    ' The guard stops a record that was already picked as the successor in the
                    ' previous pair from being added twice.
                    If Not cme.ShouldAdd Then lst.Add(cme)
                    cme.ShouldAdd = True
                End If
                Return True
            End If
            If cme.curtime < nextdate Then
                'Not end of range and current date < range
            Else
                If Not cme.ShouldAdd Then lst.Add(cme)
                cme.ShouldAdd = True
                Return True
            End If
        End If
        Return False
    End Function
    Public Function BuildSummary(lst As List(Of CmeCountDirect)) As List(Of CmDevSummary)
        Dim [cdate] As Date = _startdate
        Dim summaryli As New List(Of CmDevSummary)
        Dim index As Integer
        ' With no positive interval, each record gets its own open-ended summary, and all of them
        ' have index 0.
        If _intervalMinutes <= 0 Then
            For Each cd As CmeCountDirect In lst
                Dim summ As New CmDevSummary(cd, index, _device)
                summaryli.Add(summ)
            Next
        Else
            While [cdate] <= _endDate
                Dim summ As New CmDevSummary(_startdate, _intervalMinutes, index, _device)
                summaryli.Add(summ)
                [cdate] = summ.EndTime
                index += 1
            End While
            Dim lstindex As Integer
            For Each cd As CmeCountDirect In lst
                ' Scanning starts at the window of the last placed record, so the input must be in
                ' time order. The check reads ShouldAdd, so a record that is already flagged on
                ' entry stops at the first window tried.
                For i As Integer = lstindex To summaryli.Count - 1
                    summaryli(i).AddIfinperiod(cd)
                    If cd.ShouldAdd Then
                        lstindex = i
                        Exit For
                    End If
                Next
            Next
            ' These find the first and last non-empty windows. If every window is empty, both stay
            ' −1, i > −1 holds for every i, and the whole list is removed.
            Dim start As Integer = -1
            Dim last As Integer = -1
            For i As Integer = 0 To summaryli.Count - 1
                If summaryli(i).ShouldRemove = False Then
                    If start = -1 Then start = i
                    last = i
                End If
            Next
            ' The loop runs backwards so that RemoveAt does not shift indices still to be visited.
            For i As Integer = summaryli.Count - 1 To 0 Step -1
                If summaryli(i).ShouldRemove Then
                    If i < start Then
                        summaryli.RemoveAt(i)
                    ElseIf i > last Then

                        summaryli.RemoveAt(i)
                    End If
                End If


            Next
        End If

        Return summaryli
    End Function


End Class
End Namespace
