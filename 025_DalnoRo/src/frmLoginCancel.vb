Imports DAL.OBJ
''' <summary>
''' Login dialog that checks a user name and password and, when a builder with a CMCancel is
''' supplied, applies that cancel's rule before accepting the user.
''' </summary>
Public Class frmLoginCancel
    Inherits System.Windows.Forms.Form


#Region " Properties"
    Public Property UserChosen() As DAL.OBJ.NMUser
        Get
            Return _UserChosen
        End Get
        Set(ByVal value As DAL.OBJ.NMUser)
            _UserChosen = value
        End Set
    End Property
    Private _UserChosen As DAL.OBJ.NMUser

    ''' <summary>
    ''' Stays Nothing with the parameterless constructor, in which case OK_Click accepts any user
    ''' whose password matches.
    ''' </summary>
    Private _CmRemovebuilder As ICmRemovebuilder


#End Region

#Region " Constructors"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal CmRemovebuilder As ICmRemovebuilder)
        MyBase.New()
        InitializeComponent()
        _CmRemovebuilder = CmRemovebuilder
    End Sub
#End Region

#Region " Interface"
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ErrorLabel.Visible = False
    End Sub


    ''' <summary>
    ''' True only when a current user exists and its PrimaryKey equals the given user's; a missing
    ''' current user counts as a mismatch.
    ''' </summary>
    Private Function CheckCurrenTuser(ByVal user As NMUser) As Boolean
        If Not _CmRemovebuilder.CMCurrentUser Is Nothing Then
            If user.PrimaryKey = _CmRemovebuilder.CMCurrentUser.PrimaryKey Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Hides the form, sets OK and passes the user, which may be Nothing, to the builder before
    ''' closing; UserChosen is not changed here.
    ''' </summary>
    Private Sub SetOk(ByVal user As NMUser)
        Me.Hide()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        If Not _CmRemovebuilder Is Nothing Then
            _CmRemovebuilder.SetUserChosen(user)
        End If
        Me.Close()
    End Sub

    Protected Overridable Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Several users may share a name; the loop keeps the last one whose password matches, so
        ' an empty list or no match leaves userChosen Nothing and gives the error.
        Dim users As List(Of NMUser) = NMUser.DB.GetUsers(UsernameTextBox.Text)
        Dim userChosen As NMUser = Nothing
        Dim errors As String = ""

        For Each user As NMUser In users
            If user.Password = PasswordTextBox.Text Then
                userChosen = user
            End If
        Next


        If userChosen Is Nothing Then
            errors = "Wrong user name or password"
        Else
            If userChosen.Password = PasswordTextBox.Text Then
                Me.UserChosen = userChosen

                ' With no builder or no cancel record there is no extra rule, so the matched user
                ' is accepted at once.
                If _CmRemovebuilder Is Nothing OrElse _CmRemovebuilder.cmc Is Nothing Then
                    SetOk(userChosen)
                    Exit Sub
                End If

                Select Case _CmRemovebuilder.cmc.CloseCallType
                    ' The dialog stays open with no error shown, and UserChosen keeps the matched
                    ' user.
                    Case NMApp.Machines.CloseCallTypes.Cancel
                        'Do nothing
                    Case NMApp.Machines.CloseCallTypes.Cancel_WithoutUser
                        ' Any valid login closes the dialog and the builder receives Nothing,
                        ' while UserChosen still holds the matched user.
                        SetOk(Nothing)
                        Exit Sub

                    Case NMApp.Machines.CloseCallTypes.Cancel_WithCurrentUserID
                        If CheckCurrenTuser(userChosen) Then
                            SetOk(userChosen)
                        Else
                            errors = "Not the dispathed user"
                            Me.UserChosen = Nothing
                        End If

                    Case NMApp.Machines.CloseCallTypes.Cancel_WithAccessLevel
                        ' A user below Supervisor gets the error and UserChosen is cleared, so the
                        ' caller never sees a rejected user.
                        If userChosen.AccessLevel >= NMApp.AccessLevels.Supervisor Then
                            SetOk(userChosen)
                        Else
                            errors = "Insufficient access rights"
                            Me.UserChosen = Nothing
                        End If

                    Case NMApp.Machines.CloseCallTypes.Cancel_WithCurrentUserID_OR_AccessLevel
                        ' Either test is enough: the current user passes at any level, and any
                        ' other user passes at Supervisor or above.
                        If CheckCurrenTuser(userChosen) Then
                            SetOk(userChosen)
                        ElseIf userChosen.AccessLevel >= NMApp.AccessLevels.Supervisor Then
                            SetOk(userChosen)
                        Else
                            errors = "Insufficient access rights or wrong user"
                            Me.UserChosen = Nothing
                        End If
                End Select


            End If
        End If

        ' Only rejected logins set errors; accepted ones have already closed the form.
        If errors <> "" Then
            Me.ErrorLabel.Text = errors
            Me.ErrorLabel.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Editing the name hides a stale error; editing the password does not.
    ''' </summary>
    Private Sub UsernameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.TextChanged
        Me.ErrorLabel.Visible = False
    End Sub
#End Region

    ''' <summary>
    ''' The form reads cmc and CMCurrentUser and calls SetUserChosen; it never uses cm or
    ''' BuildCmRemove.
    ''' </summary>
    Public Interface ICmRemovebuilder
        Property cm As CurrentMessage
        Property cmc As CMCancel
        Property CMCurrentUser As NMUser
        Sub BuildCmRemove()
        Sub SetUserChosen(ByVal user As NMUser)
    End Interface
End Class
