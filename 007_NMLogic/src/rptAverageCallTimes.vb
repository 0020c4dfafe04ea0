Partial Public Class rptAverageCallTimes


End Class
