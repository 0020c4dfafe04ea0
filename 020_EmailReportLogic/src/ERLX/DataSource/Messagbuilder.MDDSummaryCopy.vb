' Aggregates MDD records into per-user summary rows that count answered and timed-out calls, work
' out average response times and write themselves out as CSV lines with matching header text. A
' Grouper collects one person's records by creating an MDDSummary on the first Add and appending
' later ones to it. Its Adddtolist stamps the person number on the summary and pushes it into the
' caller's list. NGGrouper instead keeps one MDDSummaryNG per notification group id, and when it
' empties into the list it gives every group summary the combined answered count of all groups as
' its totalCount.
Imports EmailReportLogic.Reporting
Imports NMDAL2
Imports Debugger.DebugSettings.DebuggerSection
Imports System.Runtime.CompilerServices
Imports System.CodeDom

Namespace ERLX.DataSource
Partial Public Class Messagbuilder


#Region "Grouping"


    ''' <summary>
    ''' Summary row with the notification group as an extra CSV column; NGGrouper builds one of
    ''' these for each group id.
    ''' </summary>
    Public Class MDDSummaryNG
        Inherits Messagbuilder.MDDSummary
        '<summary>Summary report with notification group.</summary>
        Public Sub New(mdd As MDD)
            MyBase.New(mdd)
        End Sub


#Region "CSV Obj"

        ''' <summary>
        ''' The field order must match Columns below, with the group string placed third, between
        ''' the average time and the response count.
        ''' </summary>
        Public Overrides ReadOnly Property CSV As String
            Get
                Return UserName & "," & AverageTime & "," & NotifygroupString & "," & CStr(Count) & "," & CStr(TimeOutCount)
            End Get
        End Property

        Public Overrides ReadOnly Property Columns As String
            Get
                Return "User Name,Average Response Time,Notification Group,Response Count,Calls Closed by Time Out"
            End Get
        End Property

#End Region

    End Class

#End Region

    Partial Public Class MDDSummary
        Implements CR.CSV.ICSVObject, DevReportSettings.ICSVObject

        ''' <summary>
        ''' The constructor always seeds the list with a first record and sets totalCount to 1, so
        ''' _lst(0) exists for UserName and NotifygroupString.
        ''' </summary>
        Public Sub New(mdd As MDD)
            _lst = New List(Of MDD)
            totalCount = 1
            _lst.Add(mdd)
        End Sub

        ''' <summary>
        ''' Set by Adddtolist from the person number passed to the grouper.
        ''' </summary>
        Public Property PersonNumber As Long

        Public Sub Add(mdd As MDD)
            _lst.Add(mdd)
        End Sub

        ''' <summary>
        ''' Sums CustomerTime over entries that were neither closed nor timed out and divides the
        ''' ticks by totalCount, which stays 1 unless NGGrouper overwrites it; returns 0 when
        ''' totalCount is zero or less. Example: answered entries of 30 s and 50 s with totalCount 4
        ''' give 80 / 4 = 20 seconds.
        ''' </summary>
        Public ReadOnly Property PropAverageSecs As Double
            Get
                Dim retval As Double
                Dim total, avg As TimeSpan
                If totalCount > 0 Then
                    total = New TimeSpan
                    For Each item As MDD In _lst
                        If Not item.WasClosedorTimedout Then
                            total += item.CustomerTime
                        End If
                    Next
                    avg = New TimeSpan(CLng(total.Ticks / totalCount))
                    retval = avg.TotalSeconds
                Else
                    retval = 0
                End If
                Return retval
            End Get
        End Property

        Public ReadOnly Property UserName As String
            Get
                ' Upper-cases the first character and lower-cases the rest, so "jSMITH" becomes
                ' "Jsmith". It reads the first record's NMUser, which must hold at least one
                ' character.
                Return CStr(_lst(0).NMUser(0)).ToUpper() & _lst(0).NMUser.Substring(1).ToLower()
            End Get
        End Property

        ''' <summary>
        ''' Divides the total for answered calls by the count of all entries, closed or timed-out
        ''' ones included, so 60 s answered across 3 entries gives 20 seconds.
        ''' </summary>
        Public ReadOnly Property AverageTimeseconds As Double
            Get
                Dim total As TimeSpan
                total = New TimeSpan
                Dim avg As TimeSpan
                For Each item As MDD In _lst
                    If Not item.WasClosedorTimedout Then
                        total += item.CustomerTime
                    End If
                Next
                avg = New TimeSpan(CLng(total.Ticks / _lst.Count))
                Return avg.TotalSeconds
            End Get
        End Property

        ''' <summary>
        ''' Only timed-out entries are left out of this sum, and the divisor is again every entry in
        ''' the list.
        ''' </summary>
        Public ReadOnly Property AverageTimeSpan As TimeSpan
            Get
                Dim total As TimeSpan
                total = New TimeSpan
                For Each item As MDD In _lst
                    If Not item.WasTimedOut Then
                        total += item.CustomerTime
                    End If
                Next
                Return New TimeSpan(CLng(total.Ticks / _lst.Count))
            End Get
        End Property

        ''' <summary>
        ''' This is the value the CSV line uses: answered CustomerTime divided by the answered
        ''' Count. For example, 90 s over 3 answered calls formats as 30 s, and zero answered calls
        ''' gives the formatted zero TimeSpan instead of a division by zero.
        ''' </summary>
        Public ReadOnly Property AverageTime As String
            Get
                Dim total As TimeSpan
                total = New TimeSpan
                For Each item As MDD In _lst
                    If Not item.WasClosedorTimedout Then
                        total += item.CustomerTime
                    End If
                Next
                Dim answered As Long = Count
                If answered = 0 Then Return TimeSpanExtension.GetFormattedString(New TimeSpan)
                Return TimeSpanExtension.GetFormattedString(New TimeSpan(CLng(total.Ticks / answered)))
            End Get
        End Property

        Public ReadOnly Property NotifygroupString As String
            Get
                ' Read from the first record only; inside NGGrouper all records of one summary
                ' share a NotifyGroupId.
                Return _lst(0).NotifygroupString
            End Get
        End Property

        Public ReadOnly Property TotalCallCount As Double
            Get
                Return _lst.Count
            End Get
        End Property

        Public ReadOnly Property ClosedCallNotAcknowledgedCount As Long
            Get
                Dim cnt As Integer
                For Each item As MDD In _lst
                    If item.WasClosedWithNoAcknowlegement Then
                        cnt += 1
                    End If
                Next
                Return cnt
            End Get
        End Property

        Public ReadOnly Property TimeOutCount As Long
            Get
                Dim cnt As Integer
                For Each item As MDD In _lst
                    If item.WasTimedOut Then
                        cnt += 1
                    End If
                Next
                Return cnt
            End Get
        End Property

        ''' <summary>
        ''' Answered calls are entries whose WasClosedorTimedout is false, and the CSV line reports
        ''' this number as the Response Count.
        ''' </summary>
        Public ReadOnly Property Count As Long
            Get
                Dim cnt As Integer
                For Each item As MDD In _lst
                    If Not item.WasClosedorTimedout Then
                        cnt += 1
                    End If
                Next
                Return cnt
            End Get
        End Property

        Public Overridable ReadOnly Property CSV As String Implements CR.CSV.ICSVObject.CSV, DevReportSettings.ICSVObject.CSV
            Get
                Return UserName & "," & AverageTime & "," & CStr(Count) & "," & CStr(TimeOutCount)
            End Get
        End Property

        Public Overridable ReadOnly Property Columns As String Implements CR.CSV.ICSVObject.Columns, DevReportSettings.ICSVObject.Columns
            Get
                Return "User Name,Average Response Time,Response Count,Calls Closed by Time Out"
            End Get
        End Property

        ''' <summary>
        ''' Orders summaries by UserName using VB string comparison, which follows the Option
        ''' Compare setting; equal names give 0.
        ''' </summary>
        Public Function CompareTo(other As MDDSummary) As Integer
            Dim retval As Integer
            If UserName > other.UserName Then
                retval = 1
            ElseIf UserName = other.UserName Then
                retval = 0
            Else
                retval = -1
            End If
            Return retval
        End Function

        Partial Friend Class Grouper
            Public Sub New()
            End Sub
            Public Function Contains(mdd As MDD) As Boolean
                Return False
            End Function

            ''' <summary>
            ''' The first record creates the summary and later records are appended to it, so _mds
            ''' stays Nothing until Add has been called once.
            ''' </summary>
            Public Overridable Sub Add(mdd As MDD)
                If _mds Is Nothing Then _mds = New MDDSummary(mdd) Else _mds.Add(mdd)
            End Sub
            ''' <summary>
            ''' Writes personNum onto the single summary and appends that summary to the caller's
            ''' list.
            ''' </summary>
            Public Overridable Sub Adddtolist(lst As List(Of MDDSummary), personNum As Long)
                _mds.PersonNumber = personNum
                lst.Add(_mds)
            End Sub
            ''' <summary>
            ''' Orders groupers by the UserName of the summaries they wrap, with the same rules as
            ''' MDDSummary.CompareTo.
            ''' </summary>
            Public Function CompareTo(other As MDDSummary.Grouper) As Integer
                Dim retval As Integer
                If Me._mds.UserName > other._mds.UserName Then
                    retval = 1
                ElseIf Me._mds.UserName = other._mds.UserName Then
                    retval = 0
                Else
                    retval = -1
                End If
                Return retval
            End Function

            Public ReadOnly Property PersoNum As Long
                Get
                    Return _mds.PersonNumber
                End Get
            End Property

            Public ReadOnly Property UserName As String
                Get
                    Return _mds.UserName
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Splits one person's records by NotifyGroupId. _mds points at the first group created, so
        ''' the inherited UserName and PersoNum still work.
        ''' </summary>
        Private Class NGGrouper
            Inherits MDDSummary.Grouper
            Private _dict As Dictionary(Of Integer, MDDSummaryNG)
            Public Sub New()
                _dict = New Dictionary(Of Integer, MDDSummaryNG)
            End Sub
            Public Overrides Sub Add(mdd As MDD)
                Dim ngid As Integer = mdd.NotifyGroupId
                If Not _dict.ContainsKey(ngid) Then
                    _dict.Add(ngid, New MDDSummaryNG(mdd))
                    _mds = _dict(ngid)
                Else
                    _dict(ngid).Add(mdd)
                End If
            End Sub
            ''' <summary>
            ''' The first pass adds up the answered Count of every group. The second pass writes
            ''' that total into each group's totalCount before appending the group, so
            ''' PropAverageSecs for each group divides by the person's overall answered count.
            ''' Example: groups with 2 and 3 answered calls each get a totalCount of 5.
            ''' </summary>
            Public Overrides Sub Adddtolist(lst As List(Of MDDSummary), personNum As Long)
                Dim totalCount As Long
                For Each c As MDDSummaryNG In _dict.Values
                    totalCount += c.Count
                Next
                For Each mdd As MDDSummaryNG In _dict.Values
                    mdd.totalCount = totalCount
                    mdd.PersonNumber = personNum
                    lst.Add(mdd)
                Next
            End Sub
        End Class

    End Class
End Class

End Namespace
