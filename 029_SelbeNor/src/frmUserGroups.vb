' Shows all user groups in a DevExpress grid and lets each group pick an icon. Through
' IListFormBase, the form hands a ListFormFuncBase helper its binding source, grid view, add and
' delete buttons, data list and data service. The helper is linked in the constructor, and the
' icon images are loaded on Load. Choosing a new icon in the grid writes it to the current group
' and saves that group at once.
Imports CalviLio
Imports NMApp
Imports DAL.OBJ
Public Class frmUserGroups
    Implements IListFormBase(Of UserGroup)
    ''' <summary>
    ''' Adds nothing to its generic base; it only gives the form a concrete helper type to create.
    ''' </summary>
    Private Class lffUserGroup
        Inherits ListFormFuncBase(Of UserGroup)

    End Class
    Private lfb As New lffUserGroup
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lfb.ListForm = Me

    End Sub

    Public ReadOnly Property BS() As BindingSource Implements IListFormBase(Of UserGroup).BS
        Get
            Return UserGroupBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange() As Boolean Implements IListFormBase(Of UserGroup).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form() As System.Windows.Forms.Form Implements IListFormBase(Of UserGroup).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of UserGroup).GetDatasource
        Return UserGroup.DB.Getall
    End Function

    Public ReadOnly Property GV() As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of UserGroup).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV() As CR.Serv.IService(Of UserGroup) Implements IListFormBase(Of UserGroup).ISERV
        Get
            Return UserGroup.DB
        End Get
    End Property
    Public Sub UpdateButtons(ByVal editobject As UserGroup, ByVal benable As Boolean) _
                                                                Implements IListFormBase(Of UserGroup).UpdateButtons

        ' The benable argument is not used; only the caption follows the selected group, and it is
        ' blanked when nothing is selected.
        If editobject IsNot Nothing Then
            barName.Caption = editobject.GroupName
        Else
            barName.Caption = ""
        End If
    End Sub

    Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of UserGroup).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property

    Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of UserGroup).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property


    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmUserGroups_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Me.Text = "UserGroups"

        NMLogic.Init.ImageInit.InitClientImages(NMApp.Debugging.ServerDebugger.This)
        RepositoryItemImageComboBox1.LargeImages = ImageCollection1
        ' _rifd must be assigned here, because the icon editor's change handler calls it.
        _rifd = New RitemImagesFromDir(ImageCollection1, RepositoryItemImageComboBox1)

        Dim errorstring As String = ""
        _rifd.InitImageList(errorstring)
        ' Image loading reports problems through errorstring instead of throwing, so any non-empty
        ' text is shown to the user.
        If errorstring <> "" Then MsgBox(errorstring)

        ' With the control box hidden, BarExit is the form's own way to close.
        Me.ControlBox = False

    End Sub


    Private _rifd As CalviLio.RitemImagesFromDir

    Private Sub RepositoryItemImageComboBox1_EditValueChanging(sender As System.Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles RepositoryItemImageComboBox1.EditValueChanging
        Dim newvalue = e.NewValue
        Dim ug As UserGroup = lfb.GetCurrent
        ' The icon name is set before Updateimage and SaveObject, so the refreshed image and the
        ' stored record both use the new value.
        ug.IconName = CStr(e.NewValue)
        _rifd.Updateimage(ug)
        UserGroup.DB.SaveObject(ug)
    End Sub

    Private Sub GridControl1_Click(sender As System.Object, e As System.EventArgs) Handles GridControl1.Click

    End Sub
End Class
