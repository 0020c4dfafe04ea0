' Folds ordered device count rows into daily summaries: the first row opens a CmDevDaily, and each
' later row joins the current summary unless ShouldCreateNew starts another, so only neighbouring
' rows merge; an empty list gives an empty result.
Imports CR.DataModels.CounterfeitDevWorker
Imports WelneRia.NewStuff.CmeDeviceRpt
Public Class CmeDeviceDailyBuilder
    Public Shared Function BuildSummary(lst As List(Of DAL.OBJ.CmeCountDirect)) As List(Of CmDevDaily)
        Dim reslist As New List(Of CmDevDaily)
        Dim cur As CmDevDaily = Nothing
        For Each cce As DAL.OBJ.CmeCountDirect In lst
            If cur Is Nothing Then
                cur = New CmDevDaily(cce)
                reslist.Add(cur)
            Else
                If cur.ShouldCreateNew(cce) Then
                    cur = New CmDevDaily(cce)
                    reslist.Add(cur)
                Else
                    cur.Add(cce)
                End If

            End If

        Next
        Return reslist
    End Function

End Class
