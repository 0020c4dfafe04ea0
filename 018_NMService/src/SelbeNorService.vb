' Runs as a Windows service that hands start and stop to a WinServiceWithSqlInit helper, built
' fresh in each OnStart from the activity log database, a debugger instance and service functions.
Imports System.ServiceProcess

Public Class SelbeNorService
    Inherits System.ServiceProcess.ServiceBase

    Private _winsfuncs As SQLLib.Serv.Init.WinServiceWithSqlInit

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        Me._winsfuncs = New SQLLib.Serv.Init.WinServiceWithSqlInit(DAL.OBJ.ActivityLog.DB, NMApp.Debugging.MessageServiceDebugger.This, New ServiceFuncs.ServiceBase, Nothing)
        ' Set before StartServiceWithInit, so the helper already holds this service when starting
        ' runs.
        Me._winsfuncs.WidowsService = Me
        Me._winsfuncs.StartServiceWithInit()
    End Sub

    Protected Overrides Sub OnStop()
        Me._winsfuncs.StopMe()
    End Sub

End Class
