' Base class for these report makers, adding a helper that sets the scheduled report dates from a
' ReportInfo.
Imports DAL.OBJ
Imports DevReports
Imports DevExpress.XtraReports.UI
Imports DevReportSettings
Imports GPI
Imports CodeEx
Imports DORMERIX.Customer
Imports NMDAL2
Imports ADebug
Imports WelneRia.ADBHelpers
Imports SQLLib
Imports System.Drawing.Drawing2D
Imports WelneRia.Report_Makers
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars
Imports WelneRia.EmailReportX
Imports WelneRia.ERLX
Imports WelneRia.NMReportX

Namespace NMReportX
Public MustInherit Class RMakerBase(Of t As XtraReport) : Inherits ReportMaker(Of t)


    Public Sub SetBothTypesofScheduledDates(ri As ReportInfo, dtnow As Date)
        ' Weekly reports use the configured weekday and time of day; every other period uses the
        ' period itself and its notional date.
        If ri.ReportPeriod = DevReportSettings.ReportPeriods.Weekly Then
            SetCurrentWeeklyScheduledDates(dtnow, ri.DayOfWeek, ri.TimeofDay.TimeOfDay)
        Else
            SetCurrentScheduledDates(dtnow, ri.ReportPeriod, ri.GetNotionalDate)
        End If
    End Sub

End Class
End Namespace
