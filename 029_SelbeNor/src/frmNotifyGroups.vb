' Shows notify groups in a grid and lets the user choose each group's icon. The form exposes its
' binding source, grid, buttons, data service and row source through IListFormBase, and hands
' itself to a nested ListFormFuncBase helper so that helper can load and edit rows. On load, the
' registry decides the image mode: a client that is not the main app fills an image combo from a
' directory and shows an editable icon column, while the main app shows a column whose cells are
' painted from each group's Image. Icon changes are saved at once.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DAL.OBJ
Imports CalviLio
Public Class frmNotifyGroups
    Implements IListFormBase(Of NotifyGroup)
    Public Sub New()
        InitializeComponent()
        ' The helper calls back through this form, so it is linked right after the designer
        ' controls exist.
        lfb.ListForm = Me
    End Sub


    Private Class lffNotifyGroup
        Inherits ListFormFuncBase(Of NotifyGroup)
        Protected Overrides Sub AtEndOfLoad()

        End Sub
    End Class

    Private Class gridv
        Inherits GridView


    End Class

    Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of NotifyGroup).BS
        Get

            Return NotifyGroupBindingSource
        End Get
    End Property

    Private lfb As New lffNotifyGroup

    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of NotifyGroup).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As Form Implements IListFormBase(Of NotifyGroup).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As IList Implements IListFormBase(Of NotifyGroup).GetDatasource
        ' Rows come from the same NotifyGroup.DB service that ISERV returns.
        Return NotifyGroup.DB.Getall
    End Function

    Public ReadOnly Property GV As GridView Implements IListFormBase(Of NotifyGroup).GV
        Get
            Return gvNotGroup
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of NotifyGroup) Implements IListFormBase(Of NotifyGroup).ISERV
        Get
            Return NotifyGroup.DB
        End Get
    End Property

    Public Sub UpdateButtons(editobject As NotifyGroup, bEnable As Boolean) Implements IListFormBase(Of NotifyGroup).UpdateButtons
        ' A null object means no current row, so the caption is cleared instead of keeping the
        ' previous group's name.
        If editobject IsNot Nothing Then
            barName.Caption = editobject.GroupName
        Else
            barName.Caption = ""
        End If

    End Sub

    Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of NotifyGroup).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of NotifyGroup).BarDelete
        Get
            Return BarDelete
        End Get
    End Property


    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub


    Private Sub frmNotifyGroups_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riImagecombo.LargeImages = ImageCollection1
        ' The registry is stored here because the icon edit handler reads IsMainAppClient from it
        ' later.
        _reg = NMApp.Registry.Inst
        If Not _reg.IsMainAppClient Then
            _rifd = New RitemImagesFromDir(ImageCollection1, riImagecombo)
            Dim msg As String = ""
            ' Client images are initialised before the combo's image list is filled, and any text
            ' InitImageList leaves in msg is shown to the user.
            NMLogic.Init.ImageInit.InitClientImages(NMApp.Debugging.ServerDebugger.This)
            _rifd.InitImageList(msg)
            If (msg <> "") Then
                MsgBox(msg)
            End If
        End If

        ' Exactly one of the two image columns is visible, depending on the client type.
        colEmptyImgagestring.Visible = _reg.IsMainAppClient
        coImage.Visible = Not _reg.IsMainAppClient

        Me.Text = "NotifyGroups"
        SetFonts(Me.Font, gvImages)
        SetFonts(Me.Font, gvNotGroup)
        Me.ControlBox = False

    End Sub


    Public Sub SetFonts(fnt As Font, gv As GridView)

        Me.Font = fnt
        Dim col As GridColumn

        For Each col In gv.Columns
            gv.Appearance.HeaderPanel.Font = fnt
            col.AppearanceCell.Font = fnt

        Next
        ' Each row is 4 pixels taller than the font, so a font 13 pixels high gives rows 17 pixels
        ' high.
        gv.RowHeight = fnt.Height + 4
    End Sub

    Private _rifd As RitemImagesFromDir
    Private _reg As NMApp.Registry
    Private Sub RepositoryItemImageComboBox1_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles riImagecombo.EditValueChanging
        If Not _reg.IsMainAppClient Then
            Dim notgroup = lfb.GetCurrent
            ' The new icon name is applied, the image is refreshed from the directory, and the
            ' group is saved while the edit is still changing.
            notgroup.IconName = CStr(e.NewValue)
            _rifd.Updateimage(notgroup)
            NotifyGroup.DB.SaveObject(notgroup)
        End If
    End Sub

    Private Sub gvNotGroup_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles gvNotGroup.CustomDrawCell
        Dim ng As NotifyGroup
        ng = CType(gvNotGroup.GetRow(e.RowHandle), NotifyGroup)
        ' Only the EmptyImgagestring column is painted here. Other cells keep the grid's default
        ' drawing.
        If e.Column.FieldName = "EmptyImgagestring" Then
            Dim img = ng.Image
            Dim imgsize As New Rectangle
            ' The image is drawn as a square 2 pixels shorter than the cell and centred in it. For
            ' a cell with X 0, Y 10, width 60 and height 20, the side is 18, Y is 11 and X is 21.
            imgsize.Width = e.Bounds.Height - 2
            imgsize.Height = imgsize.Width
            imgsize.Y = e.Bounds.Y + (e.Bounds.Height - imgsize.Height) / 2
            imgsize.X = e.Bounds.X + (e.Bounds.Width - imgsize.Width) / 2
            ' With no image, Handled stays False and the grid draws the cell normally.
            If img IsNot Nothing Then
                e.Graphics.DrawImage(img, imgsize)
                e.Handled = True
            End If

        End If


    End Sub
End Class
