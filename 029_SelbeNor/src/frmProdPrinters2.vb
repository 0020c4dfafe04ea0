' Shows stored printer connections, each paired with a production printer record, in an editable
' grid, saves edited rows, and every five seconds copies fresh connection and printer status into
' the bound list. On load it binds the stored connections and the installed printers, points the
' message debugger at this form and starts DirectPrinter, which FormClosed closes again. New rows
' get printer defaults and a linked ProdPrinter child. Delete removes both records, but only when
' Delete() returns True and AllowDelete allows it.
Imports ADebug.Debugger
Imports DAL.OBJ
Imports NMApp.Debugging
Imports NMApp.Product.Printing
Imports AldaZa.GridEditDefaults
Imports AldaZa.ReLookUpBuilder
Imports NMLogic.Products
Imports CalviLio.NMConfirm

Public Class frmProdPrinters2
    Inherits ADebug.DelegateForm
    Private Sub frmProdPrinters_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        AllowLog = True
        AldaZa.GridEditDefaults.Inst.SetDefaults(Of NMConnection)(GridView1, False)
        ' GetList and Timer1_Tick read this DataSource back as a List(Of NMConnection), so it is
        ' the single list every handler edits.
        Me.NMConnectionBindingSource.DataSource = NMConnection.DB.GetNMConnectionsandPrinters
        Dim p As New NMLogic.Products.PrinterFinder
        Dim installedPrinters = p.FindInstalledPrinters
        Me.NamePortBindingSource.DataSource = installedPrinters
        ' Sizes the drop-down to the printer count, so every installed printer shows at once.
        Me.RepositoryItemLookUpEdit1.DropDownRows = installedPrinters.Count
        ' 5000 ms gives the five-second status poll in Timer1_Tick.
        Me.Timer1.Interval = 5000
        Me.Timer1.Enabled = True
        ' With this form as the debugger's DelegateForm, messages arrive through the ShowMessage
        ' override and land in ListBox1.
        MessageServiceDebugger.This.DelegateForm = Me
        DirectPrinter.Inst.InitRefresh(MessageServiceDebugger.This)
        AldaZa.ReLookUpBuilder.CreateFromropertyType(reOutputType, GetType(OutPutTypes), Nothing)
        DirectPrinter.Inst.Start()
        ' With no control box, Exit is the usual way to close the form; DirectPrinter.Close
        ' runs in FormClosed however the form is closed.
        ControlBox = False
        AllowLog = True
    End Sub
    
    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Close()
    End Sub

    Private Sub frmProdPrinters_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DirectPrinter.Inst.Close()
        AllowLog = False
    End Sub

    Private Sub barAdd_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        GridView1.AddNewRow()
        Dim l = GetList()
        ' AddNewRow has just appended an item, so the last list element is taken as the new row.
        Dim NMc = l(l.Count - 1)
        If NMc IsNot Nothing Then
            NMc.ConnectionType = NMApp.ConnectionType.Printer
            NMc.Target = NMApp.ConnectionTargets.PRODUCTION_REQUEST
            NMc.ConnectEachTime = True
            NMc.WaitforReadONConnect = False
            Dim pp As New ProdPrinter
            pp.NMConnection_Parent = NMc
            ' Links both ways, so a later save can reach the child through the connection.
            NMc.ProdPrinter_Child = pp
        End If
    End Sub

    Private Sub GridView1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Saves the focused row, and only once IsValid holds. A half-filled new row is not stored
        ' until it is valid.
        Dim NMC As NMConnection = GridView1.GetRow(GridView1.FocusedRowHandle)
        If NMC.IsValid Then
            NMConnection.DB.SaveObject(NMC)
            ' PrinterStatus is left out, so the status copied in by the poll is not written back
            ' from the grid.
            ProdPrinter.DB.SaveObjectExcludingOneProperty(NMC.ProdPrinter_Child, ProdPrinter.Prop.PrinterStatus)
        End If
    End Sub

    Private Sub barDelete_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If Delete() Then
            Dim Cmd As NMConnection = GridView1.GetRow(GridView1.FocusedRowHandle)
            Dim AD = NMConnection.DB.AllowDelete(Cmd)
            If AD.Allow Then
                NMConnection.DB.Delete(Cmd)
                If Cmd.ProdPrinter_Child IsNot Nothing Then
                    ProdPrinter.DB.Delete(Cmd.ProdPrinter_Child)
                End If
                ' The record is already deleted from the database. Removing it from the bound list
                ' and refreshing takes it off the grid.
                GetList.Remove(Cmd)
                GridView1.RefreshData()
            Else
                MsgBox(AD.Serror)
            End If
        End If
    End Sub

    Private Function GetList() As List(Of NMConnection)
        Return Me.NMConnectionBindingSource.DataSource
    End Function

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim Cmd As NMConnection = GridView1.GetRow(e.FocusedRowHandle)
        ' Delete is disabled when no row is focused.
        Me.BarDelete.Enabled = (Cmd IsNot Nothing)
        If Cmd IsNot Nothing Then
            Me.barName.Caption = Cmd.DeviceName
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick

        Dim boundConnections = CType(Me.NMConnectionBindingSource.DataSource, List(Of NMConnection))
        Dim reloaded = NMConnection.DB.GetNMConnectionsandPrinters
        Dim i As Integer
        For Each nc In boundConnections
            ' A match depends on NMConnection's equality. Rows not found in the reload, such as
            ' unsaved ones, keep their current status.
            i = reloaded.IndexOf(nc)
            If i > -1 Then
                nc.ConnectionStatus = reloaded(i).ConnectionStatus
                nc.ProdPrinter_Child.PrinterStatus = reloaded(i).ProdPrinter_Child.PrinterStatus
            End If
        Next
        GridView1.RefreshData()
    End Sub

    Private Sub BarTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarTest.ItemClick
        Dim NMc As NMConnection = GridView1.GetRow(GridView1.FocusedRowHandle)
        If NMc IsNot Nothing Then
            ' Sends a test print through DirectPrinter for the focused connection only.
            DirectPrinter.Inst.PrintTestCm(NMc)
        End If
    End Sub

    Protected Overrides Sub ShowMessage(msg As String)
        Me.ListBox1.Items.Add(msg)
    End Sub
End Class
