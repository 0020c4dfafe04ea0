''' <summary>
''' Edits a single SiteData record. The constructor fetches one record from the SiteData service and
''' passes the service, the form and that record to a nested builder derived from the shared
''' edit-form builder. The form exposes its bars, layout group and binding source through IEditForm
''' so the builder can work with them. The MaxMatchSeconds layout item is shown only while
''' MatchRecentCardouts is on: the builder sets this once after load, and the check box handler
''' updates it on each toggle.
''' </summary>
Public Class frmSiteDataEdit2
    Implements AldaZa.Redesign.IEditForm

    Dim _builder As EB
    Public Sub New()
        InitializeComponent()
        ' CType throws InvalidCastException here if the SiteData DB object is not an SQLService of
        ' SiteData.
        Dim o = CType(DAL.OBJ.SiteData.DB, SQLLib.Serv.SQLService(Of DAL.OBJ.SiteData)).GetOne
        ' Built after InitializeComponent, so the form's controls already exist when the builder
        ' receives the form.
        _builder = New EB(DAL.OBJ.SiteData.DB, Me, o)
    End Sub
    Private Class EB
        Inherits AldaZa.Redesign.EditForm.EditFormBuilder(Of DAL.OBJ.SiteData)
        Public Sub New(listbuider As CR.Serv.IService(Of DAL.OBJ.SiteData), frm As frmSiteDataEdit2, obj As DAL.OBJ.SiteData)
            MyBase.New(listbuider, frm, obj)
        End Sub

        ''' <summary>
        ''' Narrows the base builder's stored form to this form type so this form's layout items can
        ''' be reached.
        ''' </summary>
        Private ReadOnly Property fm As frmSiteDataEdit2
            Get
                Return _frm
            End Get
        End Property

        ''' <summary>
        ''' Sets the visibility from the loaded record, so the layout is right before the user
        ''' touches the check box.
        ''' </summary>
        Public Overrides Sub AfterLoad(obj As DAL.OBJ.SiteData)
            If obj.MatchRecentCardouts Then
                fm.ItemForMaxMatchSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Else
                fm.ItemForMaxMatchSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            End If
        End Sub

        Public Overrides Function GetListData(fieldName As String) As AldaZa.Redesign.ListData
            Return MyBase.GetListData(fieldName)
        End Function

    End Class
    Private Sub frmSiteDataEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub
    ReadOnly Property Frm() As Form Implements AldaZa.Redesign.IEditForm.Frm
        Get
            Return Me
        End Get
    End Property

    ReadOnly Property ExitBar() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IEditForm.ExitBar
        Get
            Return BarExit
        End Get
    End Property
    ReadOnly Property SaveBar() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IEditForm.SaveBar
        Get
            Return BarSave
        End Get
    End Property

    ReadOnly Property ControlGroup() As DevExpress.XtraLayout.LayoutControlGroup Implements AldaZa.Redesign.IEditForm.ControlGroup
        Get
            Return LayoutControlGroup1
        End Get
    End Property

    ReadOnly Property BindingSource() As BindingSource Implements AldaZa.Redesign.IEditForm.BindingSource
        Get
            Return SiteDataBindingSource
        End Get
    End Property


    Private Sub setvis()

    End Sub

    ''' <summary>
    ''' Follows the same rule as AfterLoad whenever the user toggles the box.
    ''' </summary>
    Private Sub MatchRecentCardoutsCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles MatchRecentCardoutsCheckEdit.CheckedChanged
        If MatchRecentCardoutsCheckEdit.Checked Then
            ItemForMaxMatchSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            ItemForMaxMatchSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

    End Sub
    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub MaxMatchSecondsTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles MaxMatchSecondsTextEdit.EditValueChanged

    End Sub
End Class
