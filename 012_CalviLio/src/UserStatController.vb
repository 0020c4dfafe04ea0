Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports DAL
Imports DAL.OBJ
Imports DBLayer
Imports DormerixInts
Imports DORMERIX
Imports DORMERIX.Utilities
Imports DBLayer.DBInt
Imports SQLLib
Imports NMApp.AppLogging
Imports NMApp

''' <summary>
''' Inst lazily creates one shared instance on first read; the public constructor still allows
''' separate instances.
''' </summary>
Public Class UserStatController
    Inherits UserStatControllerBase
    Private Shared _inst As UserStatController

    Public Sub New()

    End Sub

    Public Shared ReadOnly Property Inst() As UserStatController
        Get
            If _inst Is Nothing Then
                _inst = New UserStatController
            End If
            Return _inst
        End Get

    End Property
   

    ''' <summary>
    ''' Each call builds a new frmLogin for the required level; the CheckUserLogin overloads dispose
    ''' it.
    ''' </summary>
    Protected Overrides Function GetLoginForm(alevel As AccessLevels) As UserStatControllerBase.ILoginForm
        Return New frmLogin(alevel)
    End Function
End Class

''' <summary>
''' Keeps the signed-in user and a one-shot inactivity timer, and raises UserStatusChange on sign-in
''' and on timeout.
''' </summary>
Public MustInherit Class UserStatControllerBase
#Region "Objects"
    Protected _currentUser As DAL.OBJ.NMUser
    Private _loginTime As Date
    Protected WithEvents _timer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Result of GetUser: ISAllowed is True exactly when User is set, whatever sError says.
    ''' </summary>
    Public Class USERError
        Public User As DAL.OBJ.NMUser
        Public sError As String
        Public ReadOnly Property ISAllowed() As Boolean
            Get
                If User Is Nothing Then
                    Return False
                Else
                    Return True

                End If

            End Get
        End Property
    End Class
#End Region


#Region "Timer Objects"


    ''' <summary>
    ''' The timer stays off until SetCurrentUser is called with bstartTimer True.
    ''' </summary>
    Protected Sub New()
        _timer.Enabled = False
    End Sub

#End Region

#Region "Control Objects"
    Public Event UserStatusChange(ByVal us As DAL.OBJ.NMUser, ByVal bIsTimeout As Boolean)
    ''' <summary>
    ''' us may be Nothing, which clears the user without logging; a timer already running is stopped
    ''' first, so every call restarts the full period, read from USERTimerMS at that moment (default
    ''' 1000*60*30 = 1,800,000 ms, 30 minutes).
    ''' </summary>
    Public Sub SetCurrentUser(ByVal us As DAL.OBJ.NMUser, ByVal bstartTimer As Boolean)
        _currentUser = us
        _loginTime = Now
        If Not us Is Nothing Then
            AppLogger.Inst.Log(AppLogLevel.Info, "UserLogin", "User '" & us.NMUserName & "' signed in to the back-office software.", New String() {"Login", "User", "Software"}, Nothing, False)
        End If
        If bstartTimer Then
            If _timer.Enabled Then
                _timer.Stop()
            End If
            _timer.Enabled = True
            _timer.Interval = Me.USERTimerMS
            _timer.Start()

        End If
        RaiseEvent UserStatusChange(us, False)
    End Sub
    Public ReadOnly Property IsTimerOn() As Boolean
        Get

            Return _timer.Enabled
        End Get
    End Property
    ''' <summary>
    ''' The user name is compared case-insensitively, the password exactly.
    ''' </summary>
    Private Function CheckNamePassword(ByVal us As DAL.OBJ.NMUser, ByVal Userid As String, ByVal password As String) As Boolean
        If UCase(us.NMUserName) = UCase(Userid) AndAlso us.Password = password Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Loads all users and checks every one without stopping at a match; sError stays "User Not
    ''' Found" unless a name and password match. With bchecklevel, access levels are compared by
    ''' their numeric enum values.
    ''' </summary>
    Public Function GetUser(ByVal Userid As String, ByVal password As String, Optional ByVal bchecklevel As Boolean = False, Optional ByVal alevelREquired As AccessLevels = AccessLevels.General) As USERError
        Dim ret As New USERError
        ret.sError = "User Not Found"
        Dim OBS As List(Of DAL.OBJ.NMUser) = NMUser.DB.Getall

        For Each us As DAL.OBJ.NMUser In OBS
            If Me.CheckNamePassword(us, Userid, password) Then
                If Not bchecklevel Then
                    ret.sError = "OK"
                    ret.User = us
                ElseIf CInt(us.AccessLevel) >= CInt(alevelREquired) Then
                    ret.sError = "OK"
                    ret.User = us
                Else
                    ret.sError = "Insufficient Access Rights"

                End If
            End If
        Next
        Return ret


    End Function
    ''' <summary>
    ''' The timeout fires once: the timer is stopped before the event, and _currentUser is passed on
    ''' with bIsTimeout True, not cleared.
    ''' </summary>
    Private Sub _timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _timer.Tick
        _timer.Stop()
        _timer.Enabled = False
        RaiseEvent UserStatusChange(_currentUser, True)
    End Sub
#End Region

#Region "Useful Functions"
    ''' <summary>
    ''' Needs a current user, since _currentUser is dereferenced; the self and super-user checks
    ''' come before the database's own AllowDelete.
    ''' </summary>
    Public Function AllowDelete(ByVal nmu As NMUser) As AllowDBDelete
        If _currentUser.PrimaryKey = nmu.PrimaryKey Then
            Return New AllowDBDelete("Cannot Delete Current User")
        ElseIf nmu.AccessLevel = AccessLevels.SuperUser Then
            Return New AllowDBDelete("Cannot Delete Super User")
        End If
        Return NMUser.DB.AllowDelete(nmu)

    End Function
    Public Interface ILoginForm
        ReadOnly Property Form() As Form
        Property UserChosen() As DAL.OBJ.NMUser
    End Interface
    Protected MustOverride Function GetLoginForm(alevel As AccessLevels) As ILoginForm

    Public Function CheckUserLogin1(ByVal alevel As AccessLevels) As Boolean
        Dim user As DAL.OBJ.NMUser = Nothing
        Return CheckUserLogin(alevel, user)
    End Function
    ''' <summary>
    ''' Maps a user's level to the level needed to act on them: General needs Supervisor, Supervisor
    ''' and Admin need Admin, SuperUser and any other value need SuperUser.
    ''' </summary>
    Public Shared Function Getloglevelrequired(ByVal nmu As NMUser) As AccessLevels
        Select Case nmu.AccessLevel
            Case AccessLevels.SuperUser
                Return AccessLevels.SuperUser
            Case AccessLevels.Admin
                Return AccessLevels.Admin
            Case AccessLevels.Supervisor
                Return AccessLevels.Admin
            Case AccessLevels.General
                Return AccessLevels.Supervisor
            Case Else
                Return AccessLevels.SuperUser
        End Select
    End Function
    Public Class RetAlevel
        Public alevel As AccessLevels = AccessLevels.General
        Public ret As Boolean
        Public Sub New(ByVal ret As Boolean)
            Me.ret = ret

        End Sub
        Public Sub New(ByVal ret As Boolean, ByVal alevel As AccessLevels)
            Me.alevel = alevel
            Me.ret = ret
        End Sub
    End Class

    ''' <summary>
    ''' With a parent the dialog is centred on it; on OK the chosen user's level is returned, so
    ''' UserChosen must be set then. Finally disposes the form even if showing it throws.
    ''' </summary>
    Public Function CheckUserLogin(ByVal alevel As AccessLevels, ByVal frmparent As Form) As RetAlevel
        Dim lgf As ILoginForm = GetLoginForm(alevel)
        Try
            If Not frmparent Is Nothing Then
                lgf.Form.StartPosition = FormStartPosition.CenterParent
                lgf.Form.ShowDialog(frmparent)
            Else
                lgf.Form.ShowDialog()
            End If
            If lgf.Form.DialogResult = DialogResult.OK Then
                Return New RetAlevel(True, lgf.UserChosen.AccessLevel)
            End If
            Return New RetAlevel(False)
        Finally
            lgf.Form.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' user is assigned only on OK; otherwise the caller's value is left as it was.
    ''' </summary>
    Public Function CheckUserLogin(ByVal alevel As AccessLevels, ByRef user As DAL.OBJ.NMUser) As Boolean
        Dim lgf As ILoginForm = GetLoginForm(alevel)

        Try
            lgf.Form.ShowDialog()

            If lgf.Form.DialogResult = DialogResult.OK Then
                user = lgf.UserChosen
                Return True
            End If
            Return False
        Finally
            lgf.Form.Dispose()
        End Try
    End Function
#End Region

#Region "UserSettings"
    ''' <summary>
    ''' Throws when no user is set, because _currentUser is dereferenced.
    ''' </summary>
    Public ReadOnly Property CurrentUserAccessLevel() As AccessLevels
        Get
            Return _currentUser.AccessLevel
        End Get
    End Property
    Public ReadOnly Property CurrentUser() As DAL.OBJ.NMUser
        Get
            Return _currentUser

        End Get
    End Property

    Public Property USERTimerMS() As Integer = 1000 * 60 * 30
    Public Property CHECKCaseUser() As Boolean = True

#End Region

End Class
