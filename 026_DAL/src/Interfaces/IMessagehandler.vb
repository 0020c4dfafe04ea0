' Contract for the message handler, extending IDebugBase. It adds new CurrentMessages and finds a
' CurrentMessage of another type for a given one, reporting through bFirstatMachine. It checks
' queue position and flags list changes. It exposes the saver, pager, user handler, printer and
' device finder it works with.
Imports GPIException.ExceptionHelpers
Imports DevReportSettings.CommServers
Imports Portal.Portal.PortalCache
Imports Portal.Server.Zone
Imports Portal.Services
Imports TCommSettings
Imports DevReportSettings
Imports DebugSettings
Imports DAL.Serv.DataDirect
Imports NMApp.MessageParts

Namespace Interfaces
    Public Interface IMessageHandler
        Inherits IDebugBase
        Function FindCMOtherType(ByVal cmcheck As DAL.OBJ.CurrentMessage, ByRef bFirstatMachine As Boolean) As OBJ.CurrentMessage

        ReadOnly Property MessageSaver() As IMessageSaver

        Sub AddnewMessage(ByVal cm As DAL.OBJ.CurrentMessage)


        ReadOnly Property Pager() As DAL.OBJ.IPager
        ReadOnly Property UserHandler() As DAL.OBJ.IUserhandler


        Function IsFirstUnallocatedinQue(ByVal cm As OBJ.CurrentMessage) As Boolean


        Sub SetListChange()

        ReadOnly Property Printer() As DAL.OBJ.CurrentMessage.IPrinter

        ReadOnly Property ServiceDeviceFinder() As DAL.OBJ.UserAvailable.IServiceDeviceFinder

    End Interface
End Namespace
