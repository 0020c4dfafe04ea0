' A DevExpress grid form lists CustomerFirstCard records and serves a generic list helper through
' IListFormBase, handing it the binding source, grid view, Add and Delete buttons and the record
' service. The helper gets the form in the constructor and then works only through these interface
' members. Choosing an image loads a file into the current record, stores a 32x32 thumbnail of it
' and then signals a cell change through the helper.
Imports DAL
Imports DAL.DBComm
Imports DAL.OBJ
Imports CalviLio
Imports DevExpress.XtraEditors.Repository
Imports CR.Serv
Public Class frmCustomerFirstCards
    Implements IListFormBase(Of CustomerFirstCard)

    ''' <summary>
    ''' This empty subclass only fixes ListFormFuncBase to CustomerFirstCard, so all list behaviour
    ''' comes from the base class.
    ''' </summary>
    Private Class lffCustomerFirstCard
        Inherits ListFormFuncBase(Of DAL.OBJ.CustomerFirstCard)
    End Class
    Private lfb As New lffCustomerFirstCard
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lfb.ListForm = Me

    End Sub
    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements IListFormBase(Of CustomerFirstCard).BS
        Get
            Return Me.CustomerFirstCardBindingSource
        End Get
    End Property
    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of CustomerFirstCard).EditOnCellChange
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property form As System.Windows.Forms.Form Implements IListFormBase(Of CustomerFirstCard).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of CustomerFirstCard).GetDatasource
        ' The cast is needed to reach Getall; if DB holds a different IService implementation,
        ' CType throws InvalidCastException.
        Return CType(CustomerFirstCard.DB, SQLLib.Serv.SQLService(Of CustomerFirstCard)).Getall()
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of CustomerFirstCard).GV
        Get
            Return Me.GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As IService(Of CustomerFirstCard) Implements IListFormBase(Of CustomerFirstCard).ISERV
        Get
            Return DAL.OBJ.CustomerFirstCard.DB
        End Get
    End Property

    ''' <summary>
    ''' Only the caption follows the record: it shows the customer name, or is blanked when no
    ''' record is current.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As CustomerFirstCard, ByVal benable As Boolean) Implements IListFormBase(Of CustomerFirstCard).UpdateButtons
        If editobject IsNot Nothing Then
            Me.barName.Caption = editobject.CustomerName
        Else
            Me.barName.Caption = ""
        End If
    End Sub

    Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of CustomerFirstCard).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property

    Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of CustomerFirstCard).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmCustomerFirstCards_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Persons of Interest"
        ' With no control box the title bar offers no close button, so the Exit bar item is the
        ' way out shown here.
        Me.ControlBox = False
    End Sub

    Private Sub BarAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick

    End Sub

    Private Sub barEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick

    End Sub

    Private Sub BarChooseImage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarChooseImage.ItemClick
        Dim s As New System.Windows.Forms.OpenFileDialog
        s.InitialDirectory = NMApp.Registry.Inst.CustomerIamgePath
        If s.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sFile As String = s.FileName
            Dim strError As String = ""
            ' If no row is current, the chosen file is dropped without a message.
            Dim b As CustomerFirstCard = lfb.GetCurrent
            If b IsNot Nothing Then
                ' Failure comes back through strError instead of an exception; any non-empty text
                ' shows a message and leaves the record unchanged.
                Dim buf = CodeEx.FilessandStreams.GetbufferFromFile(s.FileName, strError)
                If (strError <> "") Then
                    MsgBox(strError)
                Else
                    Dim fi As New System.IO.FileInfo(s.FileName)
                    b.CustomerImage = buf
                    b.ImageName = fi.Name
                    ' The thumbnail comes from FaceImage, read after CustomerImage is set, and is
                    ' saved in the format picked from the file's extension before being stored as
                    ' bytes in CustBitMap.
                    Dim imSmall As Image = CodeEx.Images.ResizeImage(b.FaceImage, 32, 32)
                    Dim mstream As New System.IO.MemoryStream()
                    Dim imf As Imaging.ImageFormat = CodeEx.Images.GetImageTypeFromFileName(fi.Name)
                    imSmall.Save(mstream, imf)
                    b.CustBitMap = mstream.ToArray
                    lfb.Raisecellchange()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the top-left point that centres szi inside rb; with Left 10, Width 100 and an item
    ''' width of 41, X = CInt(10 + 29.5) = 40, since CInt rounds halves to even.
    ''' </summary>
    Private Function GetMidLocation(ByVal szi As Size, ByVal rb As Rectangle) As Point
        Dim pp As Point
        pp.Y = CInt(rb.Top + (rb.Height - szi.Height) / 2)
        pp.X = CInt(rb.Left + (rb.Width - szi.Width) / 2)
        Return pp
    End Function

    Private Sub reimeFullImage_ButtonPressed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles reimeFullImage.ButtonPressed

    End Sub
End Class
