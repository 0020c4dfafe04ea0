' Edits the single site-data record returned by the SiteData service's GetOne, on a DevExpress
' layout form. The constructor hands that record, the service and the form to a nested
' EditFormBuilder subclass. The IEditForm properties expose the form's save and exit bar buttons,
' its root layout group and its binding source. A check box shows or hides the
' maximum-match-seconds editor.
Imports AldaZa.Redesign

Public Class frmSiteDataEdit
    Implements IEditForm

    ''' <summary>
    ''' Created once in the constructor and kept for the form's lifetime.
    ''' </summary>
    Private _builder As EB

    Public Sub New()
        MyBase.New
        ' This call is required by the designer.
        InitializeComponent()
        ' Runs after InitializeComponent so the bar buttons, layout group and binding source
        ' returned by the IEditForm properties already exist.
        _builder = New EB(DAL.OBJ.SiteData.DB, Me, DAL.OBJ.SiteData.DB.GetOne())
    End Sub

    Private Sub frmSiteDataEdit_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    ''' <summary>
    ''' Overrides nothing in effect: AfterLoad is empty and GetListData defers to the base, so all
    ''' builder behaviour comes from EditFormBuilder.
    ''' </summary>
    Private Class EB
        Inherits EditForm.EditFormBuilder(Of DAL.OBJ.SiteData)

        Public Sub New(listbuider As CR.Serv.IService(Of DAL.OBJ.SiteData), frm As frmSiteDataEdit, obj As DAL.OBJ.SiteData)
            MyBase.New(listbuider, frm, obj)
        End Sub

        ''' <summary>
        ''' Gives the builder typed access to the form it was given.
        ''' </summary>
        Private ReadOnly Property fm As frmSiteDataEdit
            Get
                Return _frm
            End Get
        End Property
        Public Overrides Sub AfterLoad(obj As DAL.OBJ.SiteData)
        End Sub
        Public Overrides Function GetListData(fieldName As String) As ListData
            Return MyBase.GetListData(fieldName)
        End Function
    End Class

    Public ReadOnly Property Frm As Form Implements IEditForm.Frm
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ExitBar As DevExpress.XtraBars.BarButtonItem Implements IEditForm.ExitBar
        Get
            Return BarExit
        End Get
    End Property

    Public ReadOnly Property SaveBar As DevExpress.XtraBars.BarButtonItem Implements IEditForm.SaveBar
        Get
            Return BarSave
        End Get
    End Property

    Public ReadOnly Property ControlGroup As DevExpress.XtraLayout.LayoutControlGroup Implements IEditForm.ControlGroup
        Get
            Return LayoutControlGroup1
        End Get
    End Property

    Public ReadOnly Property BindingSource As BindingSource Implements IEditForm.BindingSource
        Get
            Return SiteDataBindingSource
        End Get
    End Property

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub MatchRecentCardoutsCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles MatchRecentCardoutsCheckEdit.CheckedChanged
        ' The seconds editor is shown only while recent-cardout matching is checked and is hidden
        ' otherwise.
        If MatchRecentCardoutsCheckEdit.Checked = True Then
            MaxMatchSecondsTextEdit.Visible = True
        Else
            MaxMatchSecondsTextEdit.Visible = False
        End If
    End Sub
End Class
