' Print preview window for reports, with a button to save a CSV and one e-mail button for each
' user who has an address. It is built either from a finished printable object together with a CSV
' builder and report info, or from a report maker that it builds itself. The CSV and e-mail
' handlers use the maker when one is held and otherwise fall back to the CSV builder and report
' info. The e-mail buttons are added on Load, each carrying its user in Tag for the shared click
' handler.
Partial Public Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    Private _rMaker As DevReports.IReportmaker
    Private _csvb As Messaging.CSVAttachmentCreator.ICSVCreator
    Private _rir As IReportInfo
    Private _printableObject As Object
    Friend WithEvents DocumentViewer1 As DevExpress.XtraPrinting.Preview.DocumentViewer
    Friend WithEvents PrintingSystem1 As DevExpress.XtraPrinting.PrintingSystem

    Private Sub SaveFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

    End Sub

    Public Sub New(obj As Object, csvb As Messaging.CSVAttachmentCreator.ICSVCreator, rir As IReportInfo)
        InitializeMyComponent()
        _printableObject = obj
        ' Objects implementing IReport go straight to the viewer. Any other object must implement
        ' IPrintable or the CType throws, and it is wrapped in a link on PrintingSystem1.
        If GetType(DevExpress.XtraReports.IReport).IsAssignableFrom(obj.GetType) Then
            DocumentViewer1.DocumentSource = obj
        Else
            Dim pcl As DevExpress.XtraPrinting.PrintableComponentLink = Messaging.ComponectLinkCreator.CreatePrintableComponent(CType(obj, DevExpress.XtraPrinting.IPrintable), True, Nothing)
            PrintingSystem1.Links.Add(pcl)
        End If
        _csvb = csvb
        _rir = rir
    End Sub

    ''' <summary>
    ''' Shows the report of a report maker, building it first. Save CSV and e-mail then go through
    ''' the maker.
    ''' </summary>
    Public Sub New(rMaker As DevReports.IReportmaker)
        InitializeMyComponent()
        _rMaker = rMaker
        rMaker.BuildReport()
        _printableObject = rMaker.RPT
        DocumentViewer1.DocumentSource = rMaker.RPT
    End Sub

    ''' <summary>
    ''' The maker's CSV attachment name, or "" when it makes no CSV.
    ''' </summary>
    Private Function GetDevReportcsvFileName() As String
        ' The call is late bound through Object, so it is resolved at run time and fails then if
        ' the maker has no such method.
        Dim crea As GPI.Email.IAttachmentCreator = CType(_rMaker, Object).GetCSVAttachmentCreator()
        If crea Is Nothing Then Return ""
        Return crea.Name
    End Function

    Private Sub WriteCSVFile(fname As String)
        ' The maker's attachment stream is copied into a new file, and both are disposed by Using.
        ' This branch is reached only after the click handler got a non-empty name, so a creator
        ' exists.
        If _rMaker IsNot Nothing Then
            Dim crea As GPI.Email.IAttachmentCreator = CType(_rMaker, Object).GetCSVAttachmentCreator()
            Using att = crea.CreateAttachment(), fs = IO.File.Create(fname)
                att.ContentStream.CopyTo(fs)
            End Using
        Else
            ' Without a maker, the builder's whole CSV text is written in one call.
            IO.File.WriteAllText(fname, _csvb.GetCSVString())
        End If
    End Sub

    Private Sub SendDevreport(usr As DAL.OBJ.NMUser)
        Dim serr As String = ""
        ' serr is filled by BuildEmailSend, and an empty value means the send succeeded.
        _rMaker.BuildEmailSend(usr, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
        If serr = "" Then
            MsgBox("message sent")
        Else
            MsgBox(serr)
        End If
    End Sub

    Private Sub frmPrintPreview_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddEmailButtons()
    End Sub

    Private Sub barprintcsv_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barprintcsv.ItemClick
        ' fname starts as Nothing, which VB string comparison treats as equal to "", so when
        ' neither a maker nor a builder is held no dialog appears.
        Dim fname As String
        ' Without a report maker, the file name is built from the report info, or stays empty when
        ' the CSV builder came back as Nothing after an exception. An empty name skips the save dialog.
        If _rMaker IsNot Nothing Then
            fname = GetDevReportcsvFileName()
        ElseIf _csvb IsNot Nothing Then
            fname = ReportInfoRI.GetEasySortFileName(_rir) & ".csv"
        End If
        If fname <> "" Then
            ' The dialog opens in the application's own folder, with the suggested name filled in.
            SaveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath
            SaveFileDialog1.FileName = fname
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                WriteCSVFile(SaveFileDialog1.FileName)
            End If
        End If
    End Sub

    Private Sub bbi_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim bbi As DevExpress.XtraBars.BarButtonItem = CType(e.Item, DevExpress.XtraBars.BarButtonItem)
        ' Tag holds the user stored by AddEmailButtons.
        Dim usr As DAL.OBJ.NMUser = CType(bbi.Tag, DAL.OBJ.NMUser)
        If _rMaker IsNot Nothing Then
            SendDevreport(usr)
        Else
            ' Attachments are built from the report info, the printable object and the CSV
            ' builder. The subject is the report type name with underscores turned into spaces.
            Dim lstAttach As List(Of GPI.Email.IAttachmentCreator) = ReportBuilder.GetAttachmentCreatorList(_rir, _printableObject, _csvb)
            Dim eb As New Messaging.EmailBase
            eb.LstAtachmentObjects = lstAttach
            eb.Subject = _rir.ReportType.ToString.Replace("_", " ")
            eb.Destinations = New List(Of String)
            eb.Destinations.Add(usr.Email)
            Dim errmsg As String = ""
            If EmailReportLogic.Messaging.NMEmailBuilder.Inst.SendEmail(eb, errmsg) Then
                MsgBox("message sent")
            Else
                MsgBox(errmsg)
            End If
        End If
    End Sub

    Private Sub AddEmailButtons()
        Dim bbi As DevExpress.XtraBars.BarButtonItem
        ' Users are loaded again each time the form loads, and only those with a non-empty e-mail
        ' get a button.
        Dim lst As List(Of DAL.OBJ.NMUser) = DAL.OBJ.NMUser.DB.Getall
        For Each usr As DAL.OBJ.NMUser In lst
            If usr.Email <> "" Then
                bbi = New DevExpress.XtraBars.BarButtonItem
                bbi.Caption = usr.FullName
                bbi.Tag = usr
                BarSendEmail.AddItem(bbi)
                ' All buttons share one handler, which tells them apart by Tag.
                AddHandler bbi.ItemClick, AddressOf bbi_ItemClick
            End If
        Next
    End Sub
End Class
