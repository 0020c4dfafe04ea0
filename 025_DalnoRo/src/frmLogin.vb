' Implements a login dialog that picks a database server, checks a user name and password against
' a minimum access level, and records the approved user. On load the server list is filled; the OK
' button then may run a connection check before the credentials are checked. The startup
' constructor runs the full path with server choice and initialisation. The level-taking
' constructor only checks credentials. Success leaves the result in UserChosen and ALevelApproved
' and hides the form rather than closing it, so the caller can read both afterwards.
Imports DevExpress.XtraEditors
Imports CodeEx.DelFuncs
Imports NMApp
Imports DAL.OBJ
Imports CalviLio

Public Class frmLogin
    Implements IFormWithEXHandler, UserStatControllerBase.ILoginForm

    Protected Servu As UserStatController
    ''' <summary>
    ''' Minimum level passed to GetUser. It defaults to Developer when the parameterless constructor
    ''' is used.
    ''' </summary>
    Protected _minLevel As AccessLevels = AccessLevels.Developer

    ''' <summary>
    ''' True selects the full startup path in OK_Click and InitserverLookup; False skips server
    ''' choice and initialisation.
    ''' </summary>
    Protected _IsStartup As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Marks the form as non-startup, so OK only checks credentials against the given level and the
    ''' server controls stay hidden.
    ''' </summary>
    Public Sub New(ByVal minLevel As AccessLevels)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me._minLevel = minLevel
        Me._IsStartup = False
    End Sub

    Public Overridable ReadOnly Property Factors() As Single()
        Get
            Return New Single() {0.9F, 0.2!, 0.1!, 0.1!, 0.1!, 0.1!, 0.1!, 0.1!, 0.1!, 0.1!, 0.3!}
        End Get
    End Property

    Public Property MinAccessLevel() As AccessLevels
        Get
            Return _minLevel
        End Get
        Set(ByVal Value As AccessLevels)
            _minLevel = Value
        End Set
    End Property

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Public Overridable ReadOnly Property LOGTYPE() As LoginType
        Get
            Return LoginType.Server
        End Get
    End Property


    Private _runner As FailDelRunner
    Public ReadOnly Property Form() As System.Windows.Forms.Form Implements IFormWithEXHandler.Form, UserStatControllerBase.ILoginForm.Form
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property FailRunner() As FailDelRunner Implements IFormWithEXHandler.FailRunner
        Get
            ' Created lazily on first access and then reused for the form's lifetime.
            If _runner Is Nothing Then _runner = New FailDelRunner(Me)
            Return _runner
        End Get
    End Property

    Property ALevelApproved() As AccessLevels = AccessLevels.Developer
    Property UserChosen As DAL.OBJ.NMUser Implements UserStatControllerBase.ILoginForm.UserChosen
    ''' <summary>
    ''' Sets the current user before DialogResult, then hides rather than closes so that UserChosen
    ''' and ALevelApproved stay readable to the code that showed the dialog.
    ''' </summary>
    Public Overridable Sub OnUserOK(us As NMUser)
        UserChosen = us
        ALevelApproved = us.AccessLevel
        Servu.SetCurrentUser(us, True)
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not Me.DesignMode Then
            Me.Loadme()
        End If
    End Sub
    ''' <summary>
    ''' The base version always returns True, so OK_Click goes straight to initialisation. A False
    ''' result with bshouldend left False opens the settings dialog instead.
    ''' </summary>
    Protected Overridable Function InitConnectionFailHandler(ByRef bshouldend As Boolean) As Boolean
        Return True
    End Function

    Private Sub TestConnection()
        Servu = UserStatController.Inst
        Me.Text = "Log In"
        Me.setLogger()
        Dim s As String = ""
        If DAL.OBJ.NMUser.DB.TestConnection(s) = False Then
            Dim f1 As New frmSettings(luServers.EditValue)
            If f1.ShowDialog = DialogResult.OK Then
                If Not (DAL.OBJ.NMUser.DB.TestConnection(s)) Then
                    Me.Close()
                    Exit Sub
                End If
            Else
                Me.Close()
            End If
        End If
    End Sub
    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK.Click
        ' Only the startup form runs the connection handler and ExtraInitOnOK; a non-startup form
        ' goes straight to the credential check.
        If _IsStartup Then
            Dim bshouldend As Boolean
            If InitConnectionFailHandler(bshouldend) = False Then
                If bshouldend Then
                    ' The form closes only when exactly one server is listed; with several listed
                    ' it stays open so another server can be picked.
                    If Serverlookupscount() = 1 Then
                        Me.Close()
                    End If
                Else
                    Dim f1 As New frmSettings(luServers.EditValue)
                    If f1.ShowDialog = DialogResult.OK Then
                        Dim s As String = ""
                        ' The connection is tested again after the settings dialog. Initialisation
                        ' and login go ahead only if this test passes.
                        If DAL.OBJ.NMUser.DB.TestConnection(s) = False Then
                            If Serverlookupscount() = 1 Then
                                Me.Close()
                            End If
                        Else
                            ExtraInitOnOK()
                            OnInitialisationOK()
                        End If
                    End If
                End If
            Else
                ExtraInitOnOK()
                OnInitialisationOK()
            End If
        Else
            OnInitialisationOK()
        End If
    End Sub

    Protected Sub OnInitialisationOK()
        Servu = UserStatController.Inst
        ' GetUser checks the typed credentials against _minLevel. The returned object either
        ' allows the user or carries the error text shown below.
        Dim oError As UserStatControllerBase.USERError = Servu.GetUser(Me.UsernameTextBox.Text, Me.PasswordTextBox.Text, True, _minLevel)

        If oError.ISAllowed Then
            OnUserOK(oError.User)
        Else
            MsgBox(oError.sError)
        End If
    End Sub

    Protected Overridable Sub setLogger()

    End Sub
    Protected Overridable Sub ExtraInitOnOK()
        NMLogic.Initialisation.InitDebugDirectoryIfNotinReg()
    End Sub

    Protected Sub Loadme()
        InitserverLookup()
        setLogger()

    End Sub


    Public Overridable Sub InitserverLookup()
        If _IsStartup Then
            Dim s As String = ""
            Dim s1 As NMLogic.ServerChooser.ServerIP = Nothing
            ' GetServerList returns the list and sets s1 through its ByRef argument, which is used
            ' as the initial selection.
            Dim c1 As Collections.Generic.List(Of NMLogic.ServerChooser.ServerIP) = NMLogic.ServerChooser.Inst.GetServerList(s, s1)
            If Not (c1 Is Nothing) Then
                ServerChooser_ServerIPBindingSource.DataSource = c1
                ' The lookup and its label are shown only when more than one server exists; with a
                ' single server it is used without asking.
                luServers.Visible = c1.Count > 1
                If s1 Is Nothing = False Then luServers.EditValue = s1
                ' One drop-down row per server, so the whole list shows without scrolling.
                luServers.Properties.DropDownRows = c1.Count
                luServers.Visible = c1.Count > 1
                ldServer.Visible = c1.Count > 1
            Else
                ldServer.Visible = False
                luServers.Visible = False
            End If
            ' The add-server button is offered only at startup, even when no server list was
            ' returned.
            btAddServer.Visible = True
        Else
            btAddServer.Visible = False
            ldServer.Visible = False
            luServers.Visible = False
        End If
    End Sub

    Private Sub luServers_EditValueChanged(sender As Object, e As EventArgs) Handles luServers.EditValueChanged

        Try
            ' Writes the chosen server's connect string to the registry at once. Any exception
            ' from the cast or the registry write is discarded.
            Dim s As NMLogic.ServerChooser.ServerIP = luServers.EditValue
            If Not (s Is Nothing) Then
                Dim rg As New NMApp.Registry
                rg.ServerName = s.ConnectString
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Function Serverlookupscount() As Integer
        ' Reads the count back from the binding source filled by InitserverLookup.
        Dim c1 As Collections.Generic.List(Of NMLogic.ServerChooser.ServerIP) = ServerChooser_ServerIPBindingSource.DataSource
        Return c1.Count
    End Function
    Private Sub btAddServer_Click(sender As Object, e As EventArgs) Handles btAddServer.Click
        Dim s As New frmAddServer
        If s.ShowDialog = DialogResult.OK Then
            ' Rebuilds the lookup so that a newly added server appears and the visibility rules
            ' are applied again.
            InitserverLookup()
        End If
    End Sub

    Private Sub frmLogin_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

    Public Overridable Sub Handlefail(preamble As String, ex As Exception) Implements IFormWithEXHandler.Handlefail
        ' Shows the preamble and the exception message together in one message box.
        MsgBox(preamble + " " + ex.Message)
    End Sub

End Class
