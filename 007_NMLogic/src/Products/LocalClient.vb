' A socket client for one printer connection that records connection state in the database. A
' successful connect, or any received bytes, saves OK. Logged exceptions and handled failures save
' NoConnection before the base handling runs. Received data is handed to the owning nmConSocket's
' print queue requester, whose result is returned.
Imports NMDAL2
Imports NMApp.StringHelpers
Imports TCommSettings2

Imports NMApp
Imports NMApp.Devices
Imports TCommSettings2.Sock
Imports NMApp.StringHelpers.ByteHelper
Namespace Products
Public Class LocalClient
    Inherits TComm.AGarlaNo.Client.SocClient


    Private _nmcon As DAL.OBJ.NMConnection

    Private _firstConnect As Boolean = True
    Private _parent As nmConSocket
    Friend Sub New(nmcon As DAL.OBJ.NMConnection, parent As nmConSocket)
        MyBase.New(nmcon)

        _parent = parent
        _nmcon = nmcon
        ' Reading is not started on connect, and Print in nmConSocket connects again for each
        ' message.
        Me.CommenceReadOnStartup = False
        LogReadandWrite = False

    End Sub
    Public Overrides Sub Close()

        MyBase.Close()

    End Sub


    Protected Overrides Sub Logex(preamble As String, ex As Exception, Optional ba As TComm.AGarlaNo.BawithSoc = Nothing)
        DataBaseSaver.ServiceSaver.Inst.SaveConnectionStatus(_nmcon, ActionResult.NoConnection)

        MyBase.Logex(preamble, ex, ba)

    End Sub

    Protected Overrides Sub Handlefail(ba As TComm.AGarlaNo.BawithSoc, msg As String)
        DataBaseSaver.ServiceSaver.Inst.SaveConnectionStatus(_nmcon, ActionResult.NoConnection)

        MyBase.Handlefail(ba, msg)
    End Sub

    Public Overrides Function Connect() As Boolean

        Dim bret = MyBase.Connect

        If bret Then
            DataBaseSaver.ServiceSaver.Inst.SaveConnectionStatus(_nmcon, ActionResult.OK)

        End If

        Return bret
    End Function

    Public Overrides Function OnReceiveBytes(ba As TComm.AGarlaNo.BawithSoc) As TComm.AGarlaNo.BawithSoc
        DataBaseSaver.ServiceSaver.Inst.SaveConnectionStatus(_nmcon, ActionResult.OK)

        ' The status is saved as OK before the data is handed on, so any reply counts as a working
        ' connection.
        Return _parent.queprint.Requester.HandleMessage(ba, ba.ReadWritelen)

    End Function


End Class
End Namespace
