' Aggregates individual MDD response records into per-user summaries for a report, computing
' averages and counts and writing them out as CSV rows. A Grouper is fed records through Add,
' which creates one MDDSummary on the first record. Adddtolist then stamps the person number on it
' and appends it to the output list. NGGrouper instead keeps one MDDSummaryNG per notification
' group id, and when appending it sets each group's totalCount to the person's combined response
' count. Summaries order by user name through CompareTo, and MDDSummaryNG adds a notification
' group column to the CSV.
Imports System.Data.SqlClient
Imports DevReportSettings
Imports EmailReportLogic.ERLX.ExtensionMethods
Imports EmailReportLogic.ERLXExtensionMethods

Namespace ERLX.DataSource
Partial Public Class Messagbuilder

#Region "MDD Summary"
  ''' <summary>
  ''' Do not change the name of this variable, it is used in the Levels telerik Template Grouped by Message creator
  ''' </summary>
  Public Class MDDSummary
    Implements CR.CSV.ICSVObject, ICSVObject
    ''' <summary>
    ''' Person number
    ''' </summary>
    Public Property PersonNumber As Long

    ''' <summary>
    ''' Divisor for PropAverageSecs. It starts at 1 for a standalone summary, and NGGrouper replaces
    ''' it with the sum of Count over all of the person's groups.
    ''' </summary>
    Friend totalCount As Long

    ''' <summary>
    ''' A summary is never empty: it is built from its first record, which later supplies UserName
    ''' and NotifygroupString.
    ''' </summary>
    Sub New(ByVal mdd As MDD)
      totalCount = 1
      Me._lst.Add(mdd)

    End Sub
    Sub Add(ByVal mdd As MDD)
      Me._lst.Add(mdd)
    End Sub
    ''' <summary>
    ''' Sums CustomerTime of records that were neither closed nor timed out and divides by
    ''' totalCount, not by this summary's own count. For groups with 30s over 3 responses and 10s
    ''' over 1 response, totalCount is 4, giving 7.5s and 2.5s, which add up to the person's overall
    ''' 10s average.
    ''' </summary>
    Public ReadOnly Property PropAverageSecs As Double
      Get

        If Me.totalCount > 0 Then

          Dim propSum As New TimeSpan()
          For Each mdd As MDD In _lst
            If mdd.WasClosedorTimedout = False Then
              propSum += mdd.CustomerTime
            End If

          Next
          Dim resultTs As New TimeSpan(CType(propSum.Ticks / totalCount, Int64))
          Return resultTs.TotalSeconds
        End If
        Return 0
      End Get

    End Property

    Public ReadOnly Property UserName() As String
      Get
        ' Capitalises the first record's user name: the first character is upper-cased and the
        ' rest lower-cased, so sMITH becomes Smith.
        Dim strRet As String = _lst(0).NMUser(0)
        strRet = strRet.ToUpper
        strRet &= _lst(0).NMUser.Substring(1).ToLower

        Return strRet
      End Get
    End Property
    Private _lst As New List(Of MDD)
    ''' <summary>
    ''' Divides the answered time by every record, including closed and timed-out ones; answers of
    ''' 10s and 20s plus one time-out give 30s / 3 = 10s.
    ''' </summary>
    Public ReadOnly Property AverageTimeseconds As Double


      Get

        Dim propSum As New TimeSpan()
        For Each mdd As MDD In _lst
          If mdd.WasClosedorTimedout = False Then
            propSum += mdd.CustomerTime
          End If

        Next
        Dim resultTs As New TimeSpan(CType(propSum.Ticks / Me._lst.Count, Int64))
        Return resultTs.TotalSeconds
      End Get

    End Property
    Public ReadOnly Property AverageTimeSpan As TimeSpan
      Get
        ' Only timed-out records are left out of the sum, so closed-but-unanswered times still
        ' count, and the divisor is every record in the list.
        Dim propSum As New TimeSpan()
        For Each mdd As MDD In _lst
          If mdd.WasTimedOut = False Then
            propSum += mdd.CustomerTime
          End If

        Next
        Return New TimeSpan(CType(propSum.Ticks / Me._lst.Count, Int64))

      End Get

    End Property
    ''' <summary>
    ''' Returns the average time as a formatted string
    ''' </summary>
    Public ReadOnly Property AverageTime() As String
      Get
        Dim propSum As New TimeSpan()
        For Each mdd As MDD In _lst
          If mdd.WasClosedorTimedout = False Then
            propSum += mdd.CustomerTime
          End If

        Next
        ' Only the calls that add time count in the divisor.
        If Me.Count = 0 Then Return TimeSpan.Zero.GetFormattedString
        ' With 10s and 20s answered and one time-out, this gives 30s / 2 = 15s; the check above
        ' returns a formatted zero instead of dividing by zero.
        Dim resultTs As New TimeSpan(CType(propSum.Ticks / Me.Count, Int64))

        Return resultTs.GetFormattedString
      End Get

    End Property
    ''' <summary>
    ''' This is only used by the <see cref="MDDSummary"/> class
    ''' </summary>
    Public ReadOnly Property NotifygroupString() As String
      Get
        Return _lst(0).NotifygroupString
      End Get
    End Property
    Public ReadOnly Property TotalCallCount() As Double
      Get
        Return Me._lst.Count()
      End Get
    End Property
    Public ReadOnly Property ClosedCallNotAcknowledgedCount As Long
      Get
        Dim count As Integer
        For Each mdd As MDD In Me._lst
          If mdd.WasClosedWithNoAcknowlegement = True Then
            count += 1
          End If

        Next

        Return count
      End Get
    End Property

    Public ReadOnly Property TimeOutCount() As Long
      Get
        Dim count As Integer
        For Each mdd As MDD In Me._lst
          If mdd.WasTimedOut = True Then
            count += 1
          End If

        Next

        Return count
      End Get
    End Property

    ''' <summary>
    ''' Counts responses that were neither closed nor timed out; AverageTime and the CSV response
    ''' column both depend on this figure.
    ''' </summary>
    Public ReadOnly Property Count() As Long

      Get
        Dim cnt As Integer
        For Each mdd As MDD In Me._lst
          If mdd.WasClosedorTimedout = False Then
            cnt += 1
          End If

        Next

        Return cnt
      End Get
    End Property
    ''' <summary>
    ''' Returns the <see cref="AverageTime"/>, <see cref="Count"/> and <see cref="TimeOutCount"/> 
    ''' </summary>
    Public Overridable ReadOnly Property CSV As String Implements CR.CSV.ICSVObject.CSV, ICSVObject.CSV
      Get

        ' Field order must stay in step with the header text returned by Columns.
        Return Me.UserName & "," & Me.AverageTime & "," & Me.Count & "," & TimeOutCount
      End Get
    End Property

    ''' <summary>
    ''' Returns the field names for the <see cref="CSV"/> string
    ''' </summary>
    Public Overridable ReadOnly Property Columns As String Implements CR.CSV.ICSVObject.Columns, ICSVObject.Columns
      Get

        Return "User Name" & "," & "Average Response Time" & "," & "Response Count" & "," & "Calls Closed by Time Out"

      End Get
    End Property
    ''' <summary>
    ''' Orders summaries by UserName, returning 1, 0 or -1 from Visual Basic string comparison.
    ''' </summary>
    Public Function CompareTo(ByVal other As MDDSummary) As Integer

      If Me.UserName > other.UserName Then
        Return 1
      ElseIf Me.UserName = other.UserName Then
        Return 0
      Else
        Return -1
      End If
    End Function

    Friend Class Grouper
      Protected _mds As MDDSummary

      Public Function Contains(ByVal mdd As MDD) As Boolean
        Return False
      End Function

      Public Overridable Sub Add(ByVal mdd As MDD)
        If _mds Is Nothing Then
          _mds = New MDDSummary(mdd)
        Else
          _mds.Add(mdd)
        End If
      End Sub

      ''' <summary>
      ''' Must follow at least one Add, since _mds is only created there; each call stamps and
      ''' appends that same summary object.
      ''' </summary>
      Public Overridable Sub Adddtolist(ByVal lst As List(Of MDDSummary), ByVal personNum As Long)
        _mds.PersonNumber = personNum
        lst.Add(_mds)
      End Sub

      Public Function CompareTo(ByVal other As Grouper) As Integer

        If _mds.UserName > other._mds.UserName Then
          Return 1
        ElseIf _mds.UserName = other._mds.UserName Then
          Return 0
        Else
          Return -1
        End If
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

    Private Class NGGrouper
      Inherits Grouper

      Private _dict As New Dictionary(Of Integer, MDDSummaryNG)

      Public Overrides Sub Add(ByVal mdd As MDD)
        Dim groupId As Integer = mdd.NotifyGroupId
        If Not _dict.ContainsKey(groupId) Then
          _dict.Add(groupId, New MDDSummaryNG(mdd))
          ' Points the inherited _mds at the first group's summary so UserName, PersoNum and
          ' CompareTo from Grouper keep working for this grouper.
          _mds = _dict(groupId)
        Else
          _dict(groupId).Add(mdd)
        End If
      End Sub

      Public Overrides Sub Adddtolist(ByVal lst As List(Of MDDSummary), ByVal personNum As Long)
        ' The first pass totals responses across all groups, and the second hands that total to
        ' every group as its PropAverageSecs divisor, so the total must be complete before any
        ' group is stamped.
        Dim total As Long
        For Each summary As MDDSummaryNG In _dict.Values
          total += summary.Count
        Next
        For Each summary As MDDSummaryNG In _dict.Values
          summary.totalCount = total
          summary.PersonNumber = personNum
          lst.Add(summary)
        Next
      End Sub
    End Class

  End Class
  ''' <summary>
  ''' Use this class when you want to break down the average times per person by notification group 
  ''' </summary>
  Public Class MDDSummaryNG
    Inherits EmailReportLogic.ERLX.DataSource.Messagbuilder.MDDSummary


    Public Sub New(ByVal mdd As EmailReportLogic.ERLX.DataSource.Messagbuilder.MDD)
      MyBase.New(mdd)

    End Sub
    Public Overrides ReadOnly Property CSV As String
      Get
        ' Same as the base row with the notification group inserted after the average time,
        ' matching the header order in Columns below.
        Return Me.UserName & "," & Me.AverageTime & "," & Me.NotifygroupString & "," & Me.Count & "," & TimeOutCount

      End Get
    End Property

    Public Overrides ReadOnly Property Columns As String
      Get

        Return "User Name" & "," & "Average Response Time" & "," & "Notification Group" & "," & "Response Count" & "," & "Calls Closed by Time Out"

      End Get
    End Property
  End Class
#End Region

End Class
End Namespace
