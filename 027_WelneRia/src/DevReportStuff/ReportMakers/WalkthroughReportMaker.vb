Option Strict On
Option Explicit On

Imports WelneRia.NMReportX
Imports WelneRia.WalkthroughModel
Imports System.Text
Imports DAL.OBJ
Imports GPI.ReportDates
Imports NMApp.Misc
Imports DevReports
Imports WelneRia.Logging

'''This is meant to be a summary report for Walkthroughs

'This should be straight forward. A list of all runs in the reporting period
'including (where possible) who was "on the spot" and the outcome of the run
'then the individual steps and their outcome for the run

Namespace DevReportStuff.ReportMakers
  ''' <summary>
  ''' Produces a summary of Walkthrough runs for a reporting period
  ''' </summary>
  ''' <remarks></remarks>
  Public Class WalkthroughReportMaker
    Inherits RMakerBase(Of rptWalkthroughRuns)


#Region " init "

    Public Sub New()
      MyBase.New
    End Sub

    Protected Overrides Function GetReportname() As String
      Return "Walkthroughs"
    End Function

    Protected Overrides Function GetNewRptInfo() As IReportInfo(Of rptWalkthroughRuns)
      Return New rptWalkthroughRuns.ReportInfo
    End Function

    Public Overrides Sub Init()

    End Sub

#End Region

#Region " datasource "

    Private _rowCount As Int32

    Private _runCount As Int32
    ''' <summary>
    ''' Returns the list of run-step pairs for the report period
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Uses a function in the DAL to get the data</remarks>
    Public Overrides Function Getdatasource1() As Object

      Dim rows As New List(Of WalkthroughRow)

      ' With no period set, an empty list is returned rather than Nothing, so the report still
      ' binds and prints with no rows.
      If ReportPeriods Is Nothing Then
        ReportLog.Warn("Walkthrough report: no date range set - nothing to report.")
        Return rows
      End If

      Dim run_list As List(Of WalkthroughRun)

      Try
        run_list = WalkthroughRun.DB.GetRunsAndStepsForPeriod(ReportPeriods.ReportStart, ReportPeriods.ReportEnd)
      Catch e As Exception
        ' Expected when the database schema hasn't yet been upgraded to include
        ' the WalkthroughRun/WalkthroughRunStep tables. We degrade gracefully to
        ' "no data" instead of sending the user a report-generation error.
        ReportLog.Failure("Walkthrough report: could not read the walkthrough tables. If this site has not been upgraded for walkthroughs yet, that is why.", e)
        ' Returns before the counters are set, so _runCount and _rowCount are not updated on this
        ' path.
        Return rows
      End Try

      ' The DAL result may be Nothing. Replacing it with an empty list lets the Count below run
      ' without a null check.
      If run_list Is Nothing Then run_list = New List(Of WalkthroughRun)

      ' _runCount counts runs and _rowCount counts step rows. A run with no steps still yields one
      ' row, so rows are never fewer than runs. For example, runs with 3 steps and 0 steps give 2
      ' runs and 4 rows.
      _runCount = run_list.Count
      rows = WalkthroughRow.FromRuns(run_list)
      _rowCount = rows.Count

      ' This is zero only when no runs were returned, because every run contributes at least one
      ' row.
      If rows.Count = 0 Then
        ReportLog.Warn("Walkthrough report has NO DATA for " & ReportRangeText() & " - no walkthrough started in that period.")
      Else
        ReportLog.Info("Walkthrough report: " & _runCount.ToString() & " run(s), " & _rowCount.ToString() & " step row(s) for " & ReportRangeText())
      End If

      Return rows
    End Function

#End Region

#Region " output control "

    Public Overrides Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator

      Return New CSVAttach(Me)
    End Function

    Private Class CSVAttach
      Inherits CSVAttachCreator

      Public Sub New(ByVal rmaker As IReportmaker)
        MyBase.New(rmaker)
      End Sub

      ''' <summary>
      ''' Walkthrough CSV is customised to show the user the steps in detail rather
      ''' than putting in a lot of summary data.
      ''' </summary>
      Public Overrides Function GetCSVStringfromlst(lst As System.Collections.IList) As String
        ' An empty or missing list gives an empty string with no header line at all.
        If lst Is Nothing OrElse lst.Count = 0 Then Return ""

        Dim sb As New StringBuilder
        ' These 15 header names must stay in the same order as the fields joined below, or the
        ' columns shift.
        sb.AppendLine("Walkthrough,Run date,Run started,Attendant,Run outcome,Step,Step name,Location,Sent,Closed,Took,Outcome,Closed by,At location,Comment")

        For Each obj As Object In lst
          Dim row As WalkthroughRow = TryCast(obj, WalkthroughRow)
          ' Items that are not WalkthroughRow are dropped silently rather than failing the export.
          If row Is Nothing Then Continue For

          sb.AppendLine(String.Join(",",
                                    Q(row.RunName),
                                    Q(row.RunDate),
                                    Q(row.RunStarted),
                                    Q(row.Attendant),
                                    Q(row.RunOutcome),
                                    Q(row.StepNumber.ToString()),
                                    Q(row.StepName),
                                    Q(row.LocationName),
                                    Q(row.Raised),
                                    Q(row.Closed),
                                    Q(row.Duration),
                                    Q(row.Outcome),
                                    Q(row.ClosedBy),
                                    Q(row.Verified),
                                    Q(row.Comment)))
        Next

        Return sb.ToString()
      End Function

      Private Shared Function Q(ByVal s As String) As String
        If s Is Nothing Then s = ""
        ' Every field is quoted and embedded quotes are doubled, so say "hi" becomes "say ""hi""".
        ' CR and LF each become a space so a record never spans lines, which means a CRLF turns
        ' into two spaces.
        Return """" & s.Replace("""", """""").Replace(vbCr, " ").Replace(vbLf, " ") & """"
      End Function

    End Class
#End Region

  End Class
End Namespace
