' Provides a dialog for editing a printer connection record. The constructor sets the passed
' connection to a Windows-printer target. On load, the form binds either the connection already
' stored with its printer record or the passed connection with a new printer child. Save validates
' the bound object, calls DBCopymeToTarget with the passed connection, stores the connection and
' its printer child, and closes with OK.
Imports NMApp.Product
Imports NMLogic.Products

Public Class frmPrinterConnection

    Dim _nmcon As DAL.OBJ.NMConnection

    Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)
        InitializeComponent()
        ' These settings change the caller's object before the form shows, so they remain even if
        ' the dialog is cancelled.
        nmcon.ConnectionType = NMApp.ConnectionType.winprinter
        nmcon.Target = NMApp.ConnectionTargets.printer
        nmcon.ConnectEachTime = True
        nmcon.WaitforReadONConnect = False

        _nmcon = nmcon
    End Sub

    Private Sub BarSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick


        ' The bound object can be a different instance from _nmcon when a stored printer record
        ' was found on load.
        Dim nmcon = CType(NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)
        If nmcon.IsValid Then
            nmcon.DBCopymeToTarget(_nmcon)
            DAL.OBJ.NMConnection.DB.SaveObject(nmcon)
            DAL.OBJ.ProdPrinter.DB.SaveObject(nmcon.ProdPrinter_Child)

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' An invalid object is not saved and the dialog stays open.
            MsgBox(nmcon.sError)
        End If

    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmPrinterConnection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim prodprint = DAL.OBJ.ProdPrinter.DB.GetOneAndConParent(CInt(_nmcon.PrimaryKey))
        If prodprint IsNot Nothing Then
            NMConnectionBindingSource.DataSource = prodprint.NMConnection_Parent
        Else
            ' No printer record is stored for this key, so a printer child is created on the
            ' passed connection before it is bound.
            _nmcon.CreateNewprodPrinter()
            NMConnectionBindingSource.DataSource = _nmcon

        End If

        Dim e_editbuilder As New EditBuilder
        e_editbuilder.BuildEnumLookupandSpins(Of DAL.OBJ.NMConnection)(LayoutControlGroup2)

    End Sub
    Private Class EditBuilder
        Inherits AldaZa.EditorBuilder
        Protected Overrides Function GetLookUpEditList(Of t)(sproperty As String, ph As CodeEx.STypes.TDWrapper) As ListData
            ' Only the NamePort lookup lists the installed printers, each shown by its printer
            ' name; every other property uses the base lookup.
            If sproperty = "NamePort" Then
                Dim res As New ListData
                Dim x As New PrinterFinder
                Dim lst = x.FindInstalledPrinters
                res.Lst = lst
                res.ValueMember = ""
                res.DisplayMember = NMApp.Product.Printing.NamePort.Prop.Printername
                Return res
            Else
                Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)
            End If
        End Function
    End Class
End Class
