Imports System.ServiceProcess

''' <summary>
''' The report service: hosts the report worker (scheduled reports, compliance mails, face-event
''' clean-up) the way the message service hosts its own worker.
''' </summary>
Public Class SelbeNorReportService
    Inherits ServiceBase

    Private _winsfuncs As SQLLib.Serv.Init.WinServiceWithSqlInit

    Public Sub New()
        ServiceName = "SelbeNor Report Service"
    End Sub

    Public Shared Sub Main()
        ServiceBase.Run(New SelbeNorReportService)
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        _winsfuncs = New SQLLib.Serv.Init.WinServiceWithSqlInit(DAL.OBJ.ActivityLog.DB, NMApp.Debugging.ReportServiceDebugger.This, New WelneRia.NMReportX.ReportServiceFunctionsX, Nothing)
        _winsfuncs.WidowsService = Me
        _winsfuncs.StartServiceWithInit()
    End Sub

    Protected Overrides Sub OnStop()
        _winsfuncs.StopMe()
    End Sub
End Class
