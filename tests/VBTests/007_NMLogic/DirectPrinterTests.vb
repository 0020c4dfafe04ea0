Imports DAL.OBJ
Imports NMLogic.Products
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' A call's ticket printed by the ESC/POS printer on TCP that its product's category names
    ''' (stubs/EscPosPrinter stands in for the printer).
    ''' </summary>
    <Collection("DAL database")>
    Public Class DirectPrinterTests

        ''' <summary>
        ''' A printer connection for the peer and a call whose product's category prints there.
        ''' </summary>
        Private Shared Function CallFor(peer As EscPosPrinter.PrinterPeer, member As String) As CurrentMessage
            ' The connection points at the peer's local port, so anything printed lands in
            ' peer.Tickets.
            Dim con As New NMConnection With {.DeviceName = "Printer " & member, .Target = NMApp.ConnectionTargets.Printer,
                .IPAddress = "127.0.0.1", .RemotePort = peer.Port}
            NMConnection.DB.SaveObject(con)
            Dim pp As New ProdPrinter With {.OutputType = NMApp.Product.Printing.OutPutTypes.Printer, .PrinterName = member}
            ' The ProdPrinter is attached as the connection's child before it is saved.
            con.ProdPrinter_Child = pp
            ProdPrinter.DB.SaveObject(pp)
            ' Category and product are never saved. The printer is reached only through the
            ' in-memory chain call → product → category → connection.
            Dim cat As New ProdCategory With {.CategoryName = "Drinks", .NMConnection_Parent = con}
            Return New CurrentMessage With {.Product_Parent = New Product With {.ProductName = "Flat white", .ProdCategory_Parent = cat},
                .MemberName = member, .Time_Received = Now}
        End Function

        <Fact>
        Public Sub PrintMessage_SendsTheTicketToTheCategorysPrinter()
            Using peer As New EscPosPrinter.PrinterPeer
                Dim cm = CallFor(peer, "Ann Lee")
                ' InitRefresh runs before Start, and Close runs in Finally so the shared printer
                ' singleton is shut down even when an assertion fails.
                DirectPrinter.Inst.InitRefresh()
                DirectPrinter.Inst.Start()
                Try
                    DirectPrinter.Inst.PrintMessage(cm)
                    ' Printing happens after PrintMessage returns, so the test waits up to 15
                    ' seconds, checking every 100 ms, for the first ticket.
                    Dim until = Now.AddSeconds(15)
                    While peer.Tickets.Count = 0 AndAlso Now < until
                        Threading.Thread.Sleep(100)
                    End While
                    Assert.Single(peer.Tickets)
                    Dim t = Text.Encoding.ASCII.GetString(peer.Tickets(0))
                    ' A ticket must open with ESC @, the ESC/POS initialise command, before the
                    ' member and product text.
                    Assert.StartsWith(ChrW(27) & "@", t)
                    Assert.Contains("Ann Lee", t)
                    Assert.Contains("Flat white", t)
                    Assert.True(cm.WasSentToPrinter)
                Finally
                    DirectPrinter.Inst.Close()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub PrintMessage_HoldsTheTicketWhileThePrinterReportsPaperEnd()
            ' The peer answers status requests with this byte, which the test treats as paper end.
            Using peer As New EscPosPrinter.PrinterPeer With {.Status = &H60}
                Dim cm = CallFor(peer, "Bo Chen")
                DirectPrinter.Inst.InitRefresh()
                DirectPrinter.Inst.Start()
                Try
                    DirectPrinter.Inst.PrintMessage(cm)
                    ' The expected outcome is no ticket, so there is nothing to poll for. A fixed
                    ' 3-second wait only shows that nothing arrived in that time.
                    Threading.Thread.Sleep(3000)
                    Assert.Empty(peer.Tickets)
                Finally
                    DirectPrinter.Inst.Close()
                End Try
            End Using
        End Sub

    End Class

End Namespace
