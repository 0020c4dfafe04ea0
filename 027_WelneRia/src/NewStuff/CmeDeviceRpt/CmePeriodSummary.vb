' Accumulates zone count records into one row per day, week or month. The first record supplies
' the zone and date, and later records add to running entry and exit totals. The three-argument
' ShouldCreateNew tells whether a record falls outside the row's period, and it also stores that
' period, which then chooses the label format of CurrentPeriod. The row is written through the CSV
' getter interface and is never skipped.
Imports NMApp.Reports
Imports DAL.OBJ

Namespace NewStuff.CmeDeviceRpt
Public Class CmePeriodSummary
    Implements CountmeDeviceCSVBuilder.ICSVStringGetter
    Friend _cm As CmeZoneData
    Private _entries, _exits As Long
    Private _Zone_Parent As DAL.OBJ.Zone
    ''' <summary>
    ''' Stays ContinuouslyAdding until the three-argument ShouldCreateNew is called, so
    ''' CurrentPeriod shows the full long date until then.
    ''' </summary>
    Private _period As CmeReportperiods = CmeReportperiods.ContinuouslyAdding
    Public Sub New(cmd As CmeZoneData)
        _cm = cmd
        _entries = cmd.Entries
        _exits = cmd.Exits
    End Sub
    Public Function ShouldCreateNew(cmd As CmeZoneData) As Boolean
        If _cm.currentdate.Date <> cmd.currentdate.Date Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' A period value not listed below, such as ContinuouslyAdding, reaches the end of the function
    ''' and returns the default False.
    ''' </summary>
    Public Function ShouldCreateNew(cmd As CmeZoneData, StartDate As Date, period As CmeReportperiods) As Boolean
        _period = period
        Select Case period
            Case CmeReportperiods.Days
                If _cm.currentdate.Date <> cmd.currentdate.Date Then
                    Return True
                End If
                Return False

            Case CmeReportperiods.Weeks

                ' A record starts a new row only when its date is after the week end computed from
                ' the first record. Earlier dates never do.
                Dim sd As Date = _cm.currentdate.Date.StartOfWeek(DayOfWeek.Monday)
                Dim ed As Date = _cm.currentdate.Date.EndOfWeek(DayOfWeek.Monday)
                If cmd.currentdate.Date > ed Then
                    Return True
                End If
                Return False

            Case CmeReportperiods.Months
                ' Both month and year are compared, so the same month in different years counts as
                ' new.
                If (_cm.currentdate.Month <> cmd.currentdate.Month) Or (_cm.currentdate.Year <> cmd.currentdate.Year) Then
                    Return True
                End If
                Return False

        End Select
    End Function

    Public Sub Add(cmd As CmeZoneData)
        _entries += cmd.Entries
        _exits += cmd.Exits
    End Sub
    Public ReadOnly Property currentdate As Date
        Get
            Return _cm.currentdate.Date
        End Get
    End Property
    Public ReadOnly Property CurrentPeriod As String
        Get
            Select Case _period
                Case CmeReportperiods.ContinuouslyAdding
                    Return Format(_cm.currentdate, GPI.Dates.Standard.AusLongDate)
                Case CmeReportperiods.Weeks
                    ' The label runs from the Monday-based week start to six days later, in short
                    ' date form.
                    Dim sd As Date = _cm.currentdate.Date.StartOfWeek(DayOfWeek.Monday)
                    Dim str = Format(sd, GPI.Dates.Standard.AusShortDate)
                    str += " to " & Format(sd.AddDays(6), GPI.Dates.Standard.AusShortDate)
                    Return str
                ' Days and Months both show the first record's short date.
                Case Else

                    Return Format(_cm.currentdate, GPI.Dates.Standard.AusShortDate)

            End Select

        End Get

    End Property
    ''' <summary>
    ''' The Long total is narrowed to Integer on read.
    ''' </summary>
    Public ReadOnly Property Entries As Integer
        Get
            Return _entries
        End Get
    End Property
    Public ReadOnly Property Exits As Integer
        Get
            Return _exits
        End Get
    End Property

    Public ReadOnly Property ZoneName As String
        Get
            Return _cm.ZoneName
        End Get
    End Property
    Public Property Zone_Parent As DAL.OBJ.Zone
        Get
            Return _cm.Zone_Parent
        End Get
        Set(value As DAL.OBJ.Zone)
            ' This writes through to the wrapped record, so any other holder of that record sees
            ' the change.
            _cm.Zone_Parent = value
        End Set
    End Property

    Public ReadOnly Property ZoneId As Integer
        Get
            Return _cm?.Zone_ID
        End Get
    End Property

    Public ReadOnly Property CSVString As String Implements CountmeDeviceCSVBuilder.ICSVStringGetter.CSVString
        Get

            ' Fields are zone, long date, entries and exits, with no device column.
            Return _cm.ZoneName & "," & Format(currentdate, GPI.Dates.Standard.AusLongDate) & "," & Entries & "," & Exits

        End Get
    End Property

    Public ReadOnly Property ShouldRemove As Boolean Implements CountmeDeviceCSVBuilder.ICSVStringGetter.ShouldRemove
        Get
            Return False
        End Get
    End Property
End Class

End Namespace
