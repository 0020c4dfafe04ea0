' Groups ordered zone data rows into period summaries, holding the start date and report period
' given at construction and passing both to ShouldCreateNew for each row after the first; a row
' that opens a new summary becomes the current one, otherwise it is added to it.
Imports NMApp.Reports
Imports DAL.OBJ
Imports WelneRia.NewStuff.CmeDeviceRpt
Public Class CmeZonePeriodBuilder
    Private _startdate As Date
    Private _period As CmeReportperiods
    Public Sub New(startdate As Date, period As CmeReportperiods)
        _startdate = startdate
        _period = period
    End Sub
    Public Function BuildSummary(lst As List(Of CmeZoneData)) As List(Of CmePeriodSummary)
        Dim reslist As New List(Of CmePeriodSummary)
        Dim cur As CmePeriodSummary = Nothing
        For Each cce As CmeZoneData In lst
            If cur Is Nothing Then
                cur = New CmePeriodSummary(cce)
                reslist.Add(cur)
            Else
                If cur.ShouldCreateNew(cce, _startdate, _period) Then
                    cur = New CmePeriodSummary(cce)
                    reslist.Add(cur)
                Else
                    cur.Add(cce)
                End If

            End If

        Next
        Return reslist
    End Function

End Class
