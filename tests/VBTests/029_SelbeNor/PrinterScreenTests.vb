Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Set Up > Products "Printers": production printers (a printer connection with its ProdPrinter)
    ''' are listed and edited, their status is refreshed from the database, and a test ticket goes
    ''' to the printer on TCP (stubs/EscPosPrinter stands in for it).
    ''' </summary>
    <Collection("DAL database")>
    Public Class PrinterScreenTests
        Inherits MzScreenTestBase

        ''' <summary>
        ''' Saves a production-request printer connection to loopback on the given port, then a
        ''' ProdPrinter whose parent is that connection. It links the ProdPrinter back as the
        ''' connection's child, so the returned object carries both.
        ''' </summary>
        Private Function SavedPrinter(port As Integer) As NMConnection
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Bar printer " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.Printer,
                                                                   .Target = NMApp.ConnectionTargets.PRODUCTION_REQUEST, .IPAddress = "127.0.0.1", .RemotePort = port})
            con.ProdPrinter_Child = Saved(ProdPrinter.DB, New ProdPrinter With {.OutputType = NMApp.Product.Printing.OutPutTypes.Printer, .PrinterName = "Bar", .NMConnection_Parent = con})
            Return con
        End Function

        <Fact>
        Public Sub ProdPrinters_AnEditIsSaved_AndThePrintersPaperEndShowsAsItsStatus()
            ' The peer reports the status set here. With it, the test expects PAPEREND to show on
            ' the screen and no ticket to be printed.
            Using peer As New EscPosPrinter.PrinterPeer With {.Status = &H60}
                Dim con = SavedPrinter(peer.Port)
                Dim f = Open(Of SelbeNor.frmProdPrinters2)()
                Try
                    ' Edits TimeOutMS on the row found by primary key, then reads it back from the
                    ' database to prove it was saved.
                    EditCell(Grid(f), con.PrimaryKey, "TimeOutMS", 2500)
                    Assert.Equal(2500, NMConnection.DB.GetOneByPk(con.PrimaryKey).TimeOutMS)

                    ' An added row is a production printer connection with its ProdPrinter, saved once edited.
                    Click(f, "BarAdd")
                    Dim gv = Grid(f)
                    ' The added row is expected to be last, so RowCount - 1 focuses it; with three
                    ' rows that is handle 2.
                    gv.FocusedRowHandle = gv.RowCount - 1
                    gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("IPAddress"), "127.0.0.9")
                    Dim added = Rows(Of NMConnection)(f, "NMConnectionBindingSource").Last()
                    Try
                        ' The new row is looked up by primary key in the connections read back
                        ' from the database.
                        Dim back = NMConnection.DB.GetNMConnectionsandPrinters.Single(Function(c) CInt(c.PrimaryKey) = CInt(added.PrimaryKey))
                        Assert.Equal(NMApp.ConnectionTargets.PRODUCTION_REQUEST, back.Target)
                        Assert.Equal("127.0.0.9", back.IPAddress)
                        Assert.NotNull(back.ProdPrinter_Child)
                    Finally
                        ' Cleanup runs only if the row reached the database, and the ProdPrinter
                        ' is deleted before its parent connection.
                        If Not added.IsNew Then
                            If added.ProdPrinter_Child IsNot Nothing AndAlso Not added.ProdPrinter_Child.IsNew Then ProdPrinter.DB.Delete(added.ProdPrinter_Child)
                            NMConnection.DB.Delete(added)
                        End If
                    End Try

                    ' A printer out of paper holds the test ticket; the status the printer reports is
                    ' stored and reaches the list within its 5 s refresh.
                    Grid(f).FocusedRowHandle = Handle(Grid(f), con.PrimaryKey)
                    Click(f, "BarTest")
                    Dim row = Rows(Of NMConnection)(f, "NMConnectionBindingSource").Single(Function(c) CInt(c.PrimaryKey) = CInt(con.PrimaryKey))
                    ' Waits up to 15 seconds in 200 ms steps for the status to reach the listed
                    ' row. If(..., "") covers a status that is still Nothing.
                    Dim until = Now.AddSeconds(15)
                    While Not If(row.ProdPrinter_Child.PrinterStatus, "").Contains("PAPEREND") AndAlso Now < until
                        Pump(200)
                    End While
                    Assert.Contains("PAPEREND", row.ProdPrinter_Child.PrinterStatus)
                    ' No ticket may reach the peer while it reports this status.
                    Assert.Empty(peer.Tickets)
                Finally
                    ' Exit is in Finally, so the screen closes even when an assertion fails.
                    Click(f, "BarExit")
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub ProdPrinters_TestPrintsATicketOnTheFocusedPrinter()
            Using peer As New EscPosPrinter.PrinterPeer
                Dim con = SavedPrinter(peer.Port)
                Dim f = Open(Of SelbeNor.frmProdPrinters2)()
                Try
                    Grid(f).FocusedRowHandle = Handle(Grid(f), con.PrimaryKey)
                    Click(f, "BarTest")
                    Dim until = Now.AddSeconds(15)
                    ' Polls for up to 15 seconds until the peer has received a ticket.
                    While peer.Tickets.Count = 0 AndAlso Now < until
                        Pump(200)
                    End While
                    ' Single fails if no ticket or more than one ticket arrived.
                    Dim t = Text.Encoding.ASCII.GetString(peer.Tickets.Single())
                    ' ESC @ is the ESC/POS initialise command, so the ticket must begin with it.
                    Assert.StartsWith(ChrW(27) & "@", t)
                    Assert.Contains("Test Product", t)
                Finally
                    Click(f, "BarExit")
                End Try
            End Using
        End Sub

    End Class

End Namespace
