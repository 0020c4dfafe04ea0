' The constructor only calls InitializeComponent, so all setup happens there before the instance
' is used.
Imports DevExpress.XtraCharts
Imports WelneRia.DataSourceObjects

Public Class rptProduct
    Public Sub New()
        InitializeComponent()
    End Sub


End Class
