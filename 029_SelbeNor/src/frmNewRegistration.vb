' A form that drives client registration for the SelbeNor application group. Its toolbar items
' register, deregister or close. A nested TestService is the callback target for
' ClientRegistrationServiceFuncs: each status it reports is shown on the status bar, stored on the
' site record, and passed to the MDI parent. When the form loads, any stored site values are
' decrypted and listed.
Imports ADebug
Imports DAL.OBJ
Imports CR.Bytes
Imports UpgraderApp.Registration
Imports PelroLia
Imports PelroLia.Debugging
Imports PelroLia.RegService
Imports SQLLib.Serv

Public Class frmNewRegistration
    Inherits DelegateForm


    Private _TestService As TestService
    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _del = New Twopdel(Me)
        ' _del must exist before the service is built, because SetRegistrationStatus reaches the
        ' status bar through _del.
        _TestService = New TestService(Me)
    End Sub
    Protected Overrides Sub ShowMessage(msg As String)
        ' Messages are appended to the list box, so it keeps every message shown while the form is
        ' open.
        ListBox1.Items.Add(msg)
    End Sub


    Private Sub frmRegServiceClient_Load(sender As Object, e As EventArgs) Handles Me.Load
        AllowLog = True
        ' The debugger's form is set to this form before the service's OnLoad runs.
        RegClientDebugger.This.DelegateForm = Me
        _TestService.OnLoad()
        ' Hiding the control box removes the title-bar close button, which leaves the Exit item as
        ' the normal way to close.
        Me.ControlBox = False
    End Sub

    Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Dim par = TryCast(Me.MdiParent, frmMain)
        If par IsNot Nothing Then
            ' Hides the parent's admin item when this form closes, but only when the form is
            ' hosted in frmMain.
            par.barRegisterAdmin.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
        Me.Close()
    End Sub

    Private Sub BarReRegister_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarReRegister.ItemClick
        Try
            _TestService.TryRegister()
        Catch ex As RegistrationException
            ' Only a RegistrationException is caught and shown in a message box; other exceptions
            ' propagate.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BarDeregister_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDeregister.ItemClick
        _TestService.Deregister()
    End Sub

    Private _del As Twopdel
    ''' <summary>
    ''' A typed delegate wrapper whose action updates the registration-status caption on the owning
    ''' form.
    ''' </summary>
    Private Class Twopdel
        Inherits DORMERIX.Utilities.TwoPDelegate(Of frmNewRegistration, RegStatus, ByteAppender)

        Public Overrides ReadOnly Property Myaction As Action(Of RegStatus, ByteAppender)
            Get
                Return AddressOf am
            End Get
        End Property

        Private Sub am(obj As RegStatus, obj2 As ByteAppender)

            ' The caption shows the status text; the byte appender is ignored here.
            Frm.BarRegStat.Caption = obj.ToString
        End Sub

        Public Sub New(parent As frmNewRegistration)
            MyBase.New(parent)
        End Sub
    End Class


    Private Class TestService
        Implements IRegGrandparent
        Private sf As RegService.ClientRegistrationServiceFuncs

        Private _parent As frmNewRegistration
        Public Sub New(parent As frmNewRegistration)
            _parent = parent
            sf = New RegService.ClientRegistrationServiceFuncs(Me, Nothing)
        End Sub
        ''' <summary>
        ''' A Nothing site is skipped. A zero-length appender clears SiteVals; otherwise the
        ''' appender's buffer is stored.
        ''' </summary>
        Public Shared Sub SaveRegtoSite(site As SiteInfo, bas As ByteAppender)
            If site Is Nothing Then
                Return
            End If
            If bas Is Nothing Then
                site.RegDataV8 = Nothing
            ElseIf bas.Length = 0 Then  'To Clear
                site.SiteVals = Nothing
            Else
                site.SiteVals = bas.Buff

            End If
            ' Only the SiteVals property is written back to the database.
            SiteInfo.DB.SaveObjectOneProperty(site, SiteInfo.Prop.SiteVals)
        End Sub
        ''' <summary>
        ''' The order is caption first, then persistence, then the MDI parent refresh.
        ''' </summary>
        Public Sub SetRegistrationStatus(regstatus As RegStatus, bas As ByteAppender) Implements IRegGrandparent.SetRegistrationStatus
            _parent._del.DelegateFunc(regstatus, bas)
            SaveRegtoSite(Me.getSite, bas)
            Dim par = TryCast(_parent.MdiParent, frmMain)
            If par IsNot Nothing Then
                par.SetRegStatus()
            End If
        End Sub
        Public Function GetSiteName() As String Implements IRegGrandparent.GetSiteName
            Dim sit = getSite()
            If sit IsNot Nothing Then
                Return sit.SiteName
            End If
            Return ""
        End Function
        ' Re-registering from this screen always checks, and this screen has no start-up phase.
        Public ReadOnly Property ShouldCheckReg As Boolean = True Implements IRegGrandparent.ShouldCheckReg
        Public Property IsStarting As Boolean Implements IRegGrandparent.IsStarting

        Public ReadOnly Property ApplicationGroup As ApplicationGroups Implements IRegGrandparent.ApplicationGroup
            Get
                Return ApplicationGroups.SelbeNor
            End Get
        End Property

        ''' <summary>
        ''' Loads the site once and caches it for the rest of this service's lifetime.
        ''' </summary>
        Private Function getSite() As SiteInfo
            If _siteInfo Is Nothing Then
                _siteInfo = SiteInfo.DB.GetSiteInfo

            End If
            Return _siteInfo
        End Function

        Private _siteInfo As SiteInfo


        Public Sub TryRegister()
            sf.TryRegister()
        End Sub

        Public Sub Deregister()
            sf.Deregister()
        End Sub


        Public Sub OnLoad()

            Dim sit = getSite()
            If sit.SiteVals IsNot Nothing Then  'try to decrypt the version
                ' The stored values are decrypted using the site name, so a changed site name
                ' changes the decryption input.
                Dim baf As RegService.ServerReply.ApplicationandRegdata = ServerReply.Encryptedbase.DecryptapplicationBa(sit.SiteVals, GetSiteName)
                _parent.ShowMessage(baf.ToString)
            End If
        End Sub
    End Class

End Class
