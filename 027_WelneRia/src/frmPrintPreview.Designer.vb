Partial Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrintPreviewBarCheckItem15 As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents PrintPreviewBarCheckItem16 As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents PrintPreviewBarCheckItem17 As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents barprintcsv As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BarSendEmail As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The viewer fills the form under one bar: "Save CSV" and the "E-mail" menu of users.
    ''' </summary>
    Private Sub InitializeMyComponent()
        components = New System.ComponentModel.Container()
        BarManager1 = New DevExpress.XtraBars.BarManager(components)
        BarManager1.BeginInit()
        PrintingSystem1 = New DevExpress.XtraPrinting.PrintingSystem(components)
        DocumentViewer1 = New DevExpress.XtraPrinting.Preview.DocumentViewer()
        DocumentViewer1.Dock = DockStyle.Fill
        DocumentViewer1.DocumentSource = PrintingSystem1
        barprintcsv = New DevExpress.XtraBars.BarButtonItem(BarManager1, "Save CSV")
        BarSendEmail = New DevExpress.XtraBars.BarSubItem(BarManager1, "E-mail")
        SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        SaveFileDialog1.Filter = "CSV files (*.csv)|*.csv"
        Dim bar1 As New DevExpress.XtraBars.Bar(BarManager1, "Tools")
        bar1.AddItem(barprintcsv)
        bar1.AddItem(BarSendEmail)
        Controls.Add(DocumentViewer1)
        BarManager1.Form = Me
        BarManager1.EndInit()
        ClientSize = New System.Drawing.Size(900, 700)
        Text = "Print Preview"
    End Sub
End Class
