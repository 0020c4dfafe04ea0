Imports System
Imports System.Windows.Forms
Imports DormerixInts
Imports NMApp

Public Class frmLogin
    Implements CodeEx.DelFuncs.IFormWithEXHandler, UserStatControllerBase.ILoginForm


    ''' <summary>
    ''' Assigned only in OnInitialisationOK, from the shared UserStatController.Inst, so OnUserOK
    ''' relies on that method having run first.
    ''' </summary>
    Protected Servu As UserStatController
    ''' <summary>
    ''' Passed to GetUser as the lowest access level a user must hold to be allowed; it defaults to
    ''' General unless set by the constructor or MinAccessLevel.
    ''' </summary>
    Protected _minLevel As AccessLevels = AccessLevels.General
    ''' <summary>
    ''' Stays True for the parameterless constructor and is set False when a minimum level is
    ''' supplied.
    ''' </summary>
    Protected _IsStartup As Boolean = True

    Private _runner As CodeEx.DelFuncs.FailDelRunner

    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal minLevel As NMApp.AccessLevels)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _minLevel = minLevel
        ' Add any initialization after the InitializeComponent() call.
        _IsStartup = False
    End Sub
    Property MinAccessLevel() As AccessLevels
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
    ''' <summary>
    ''' Subclasses override this to report a different login type; the base form reports GUIONLY.
    ''' </summary>
    Public Overridable ReadOnly Property LOGTYPE() As NMApp.LoginType
        Get
            Return NMApp.LoginType.GUIONLY
        End Get
    End Property

    Public ReadOnly Property Form() As System.Windows.Forms.Form Implements UserStatControllerBase.ILoginForm.Form, CodeEx.DelFuncs.IFormWithEXHandler.Form
        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property FailRunner() As CodeEx.DelFuncs.FailDelRunner Implements CodeEx.DelFuncs.IFormWithEXHandler.FailRunner
        Get
            ' Created on first access, bound to this form, and reused on every later call.
            If _runner Is Nothing Then
                _runner = New CodeEx.DelFuncs.FailDelRunner(Me)
            End If
            Return _runner
        End Get
    End Property

    Public Property ALevelApproved() As AccessLevels = AccessLevels.General
    Public Property UserChosen() As DAL.OBJ.NMUser Implements UserStatControllerBase.ILoginForm.UserChosen

    ''' <summary>
    ''' Records the user and its access level, makes it the controller's current user, then sets
    ''' DialogResult to OK and hides the form, so the caller can still read UserChosen and
    ''' ALevelApproved afterwards.
    ''' </summary>
    Public Overridable Sub OnUserOK(ByVal us As DAL.OBJ.NMUser)
        UserChosen = us

        ALevelApproved = us.AccessLevel
        Me.Servu.SetCurrentUser(us, True)
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the designer from running the server lookup and logger setup.
        If Not Me.DesignMode Then
            Me.Loadme()
        End If
    End Sub
    Protected Overridable Function InitConnectionFailHandler(ByRef bshouldend As Boolean) As Boolean
        Return True
    End Function
    Protected Overridable Sub TestConnection()

    End Sub
    Protected Overridable Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK.Click

        Me.OnInitialisationOK()
    End Sub
    Protected Sub OnInitialisationOK()
        Me.Servu = UserStatController.Inst
        ' The returned result carries ISAllowed, the matched User and an error text; the level
        ' check uses _minLevel.
        Dim usex As UserStatControllerBase.USERError = Me.Servu.GetUser(Me.UsernameTextBox.Text, Me.PasswordTextBox.Text, True, Me._minLevel)
        If usex.ISAllowed Then
            If Me._IsStartup Then
            End If

            Me.OnUserOK(usex.User)
        Else

            ' On rejection only the message is shown and the form stays open, so the user can try
            ' again.
            MsgBox(usex.sError)
        End If
    End Sub
    Protected Overridable Sub setLogger()

    End Sub


    Protected Overridable Sub ExtraInitOnOK()

    End Sub
    ''' <summary>
    ''' Runs the server lookup before the logger setup; both are overridable and do nothing in this
    ''' base form.
    ''' </summary>
    Protected Sub Loadme()

        Me.InitserverLookup()
        Me.setLogger()
    End Sub

    Private Sub frmLogin_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub
    ''' <summary>
    ''' Joins the preamble and the exception message with a space into a single message box.
    ''' </summary>
    Public Overridable Sub Handlefail(ByVal preamble As String, ByVal ex As System.Exception) Implements CodeEx.DelFuncs.IFormWithEXHandler.Handlefail
        MsgBox(preamble & " " & ex.Message)
    End Sub

#Region "Initialisaton Interface"

    Public Overridable Sub InitserverLookup()

    End Sub
#End Region


End Class
