Imports DAL.OBJ

Namespace NewStuff
''' <summary>
''' Thins zone data to about one item per interval after startdate. Values of skipped items are
''' added into the next kept item.
''' </summary>
Public Class CmeZoneSummaryListBuilder
    Dim _startdate As DateTime
    Dim _intervalMinutes As Integer
    Public Sub New(startdate As DateTime, intervalminutes As Integer)
        _startdate = startdate
        _intervalMinutes = intervalminutes

    End Sub
    ''' <summary>
    ''' Next interval boundary at or after the first item. With start 10:00, interval 15 and first
    ''' item at 10:07: diff is 7 min, Ceiling(7/15) = 1, 15 - 7 = 8 min, so 10:15. An item exactly
    ''' on a boundary returns itself.
    ''' </summary>
    Private Function GtnextDate(firstcme As CmeZoneData) As DateTime
        Dim diff = firstcme.currentdate - _startdate
        Dim tsinterval = New TimeSpan(New TimeSpan(0, 1, 0).Ticks * _intervalMinutes)
        Dim intsinperiod As Long = Math.Ceiling(diff.Ticks / tsinterval.Ticks)
        Dim tsbacktonextinterval = New TimeSpan(intsinperiod * tsinterval.Ticks - diff.Ticks)
        Return firstcme.currentdate + tsbacktonextinterval
    End Function
    Public Function BuildListDiscard(lst As List(Of CmeZoneData)) As List(Of CmeZoneData)
        Dim retlst As New List(Of CmeZoneData)

        Dim nextDate As DateTime
        Dim nextcme As CmeZoneData
        Dim cur As Integer = 0
        ' Sorts the caller's list in place. This happens even when the interval is 0.
        lst.Sort()
        ' An interval of 0 returns the input list itself: no thinning and no folding.
        If _intervalMinutes = 0 Then Return lst
        If lst.Count > 0 Then
            nextDate = GtnextDate(lst(0))
        Else
            nextDate = DateAdd(DateInterval.Minute, _intervalMinutes, _startdate)
        End If


        For Each cme In lst
            ' The last item has no successor. It is handled after the loop.
            If cur < lst.Count - 1 Then

                nextcme = lst(cur + 1)
                If Checkcme(cme, nextcme, nextDate, retlst) Then
                    nextDate = DateAdd(DateInterval.Minute, _intervalMinutes, nextDate)
                End If
            End If
            cur += 1
        Next
        ' The first and last items are always kept, so the range ends still appear.
        If lst.Count > 0 Then
            If lst(0).ShouldAdd = False Then
                lst(0).ShouldAdd = True
                retlst.Insert(0, lst(0))
            End If
            If lst(lst.Count - 1).ShouldAdd = False Then
                lst(lst.Count - 1).ShouldAdd = True
                retlst.Add(lst(lst.Count - 1))
            End If
        End If
        ' Because the last item is always kept, every skipped item gets folded into a later kept
        ' item.
        Dim lstadd = New List(Of CmeZoneData)
        For Each cme In lst
            If cme.ShouldAdd = False Then
                lstadd.Add(cme)
            Else
                For Each m In lstadd
                    cme.IncVals(m)

                Next
                lstadd.Clear()
            End If
        Next


        Return retlst
    End Function
    ''' <summary>
    ''' If the boundary falls between cme and nextcme, the closer one is kept, and a tie keeps cme.
    ''' If cme is at or past the boundary, cme is kept. Returns True when a boundary is used up.
    ''' </summary>
    Private Function Checkcme(cme As CmeZoneData, nextcme As CmeZoneData, nextdate As DateTime, lst As List(Of CmeZoneData)) As Boolean
        If nextcme.currentdate > nextdate Then
            If cme.currentdate <= nextdate Then
                If nextcme.currentdate - nextdate < nextdate - cme.currentdate Then
                    nextcme.ShouldAdd = True
                    lst.Add(nextcme)
                Else
                    If Not cme.ShouldAdd Then lst.Add(cme)
                    cme.ShouldAdd = True
                End If
                Return True
            ElseIf cme.currentdate >= nextdate Then

                If Not cme.ShouldAdd Then lst.Add(cme)
                cme.ShouldAdd = True
                Return True
            End If
        End If
        Return False
    End Function
End Class
End Namespace
