' Sets up the service's startup initializer. A private nested class passes the current-message
' database handle, the message service debugger instance and the owning ServiceBase to the
' WinServiceWithSqlInit base constructor.
Imports CommBase.CommDGM
Imports CR.ThreadClasses
Imports DAL.OBJ
Imports DebugSettings
Imports DORMERIX.Email
Imports DormerixInts
Imports NMApp
Imports NMApp.Debugging
Imports NMApp.MessageParts
Imports NMApp.TecXmlHelper
Imports NMInternalMessageLogic.NMInternalMessages
Imports NMLogic.LogicServiceFuncs
Imports NMLogic.Messaging
Imports NMLogic.WelleRex
Imports Newtonsoft.Json.Linq
Imports SharedDev
Imports SQLLib
Imports SQLLib.Serv
Imports SQLLib.Serv.Init
Imports UpgraderApp
Imports UpgraderApp.Registration
Imports ServiceFuncs._Connections
Imports ServiceFuncs._Connections.Sources
Imports YeaStarConnectionLib
Imports System.Net.Http
Imports PelroLia
Partial Public Class ServiceBase
Inherits SafeNewThread
Implements IServiceFunctions, IWinServFunctions, PelroLia.FileClient.IGrandParent
#Region "Inits"
Private Class InitInfo
    Inherits WinServiceWithSqlInit
    Public Sub New(ByVal parent As ServiceBase)
        ' The base constructor receives its fourth argument as Nothing, so this class adds no
        ' behaviour of its own beyond the choice of these arguments.
        MyBase.New(CurrentMessage.DB, MessageServiceDebugger.This, parent, Nothing)
    End Sub
End Class

#End Region

End Class
