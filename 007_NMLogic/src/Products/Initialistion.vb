' Creates printer connection records only when no connection with the Printer target exists. Each
' stored printer then gets a new socket connection built from its name and the IP found in its
' address. That connection is saved and then linked back to the printer.
Imports NMApp.ConnectionTargets
Namespace Products
Public Class Initialistion


    Public Shared Sub InitiliseDirectPrinting()
        Dim cnt = DAL.OBJ.NMConnection.DB.GetNMConnectionsSimple(Printer).Count
        If cnt = 0 Then
            Dim l = DAL.OBJ.ProdPrinter.DB.Getall
            Dim nmcon As DAL.OBJ.NMConnection

            For Each prtr In l


                nmcon = New DAL.OBJ.NMConnection
                With nmcon
                    .ConnectEachTime = True
                    .WaitforReadONConnect = False
                    .ConnectionType = NMApp.ConnectionType.Socket_TcpClient
                    .Target = Printer
                    .DeviceName = prtr.PrinterName
                    ' An address with no valid IP gives an empty string here.
                    .IPAddress = PrinterFinder.GetIPAddressFromPortName(prtr.Address)
                    .RemotePort = 0
                End With
                DAL.OBJ.NMConnection.DB.SaveObject(nmcon)
                prtr.NMConnection_Parent = nmcon
                DAL.OBJ.ProdPrinter.DB.SaveObjectOneProperty(prtr, DAL.OBJ.ProdPrinter.Prop.NMConnection_Parent)

            Next
        End If
    End Sub
End Class
End Namespace
