''' <summary>
''' Routes context-menu commands and row-focus changes from a user-availability view to dialogs and
''' user-management routines, each shown modally over the parent form given to the constructor.
''' Because the view field is declared WithEvents, assigning it in the constructor is what connects
''' both handlers. Before dispatching a command, the clicked user's availability and break data is
''' reloaded from the database, so every routine works on current values.
''' </summary>
Public Class UserViewHandler
    Private WithEvents UserView1 As NMControls.UserAvailableView

    Private _parent As Form

    Dim BarSendMessage As DevExpress.XtraBars.BarButtonItem

    Friend Sub New(UserView1 As NMControls.UserAvailableView, parent As Form, barsendMessage As DevExpress.XtraBars.BarButtonItem)
        Me.UserView1 = UserView1
        _parent = parent
        Me.BarSendMessage = barsendMessage
    End Sub

    ''' <summary>
    ''' When e.NMUserParent is Nothing the reload is skipped and Nothing is passed on unchanged to
    ''' the routines below.
    ''' </summary>
    Private Sub UserView1_MenuItemClicked(sender As Object, e As NMControls.UserAvailableView.UserAEventArgs) Handles UserView1.MenuItemClicked
        Dim NMUser As DAL.OBJ.NMUser
        NMUser = e.NMUserParent
        If NMUser IsNot Nothing Then
            NMUser.UserAvailUpdate_Child = DAL.OBJ.UserAvailUpdate.DB.GetuauandBreakFrom(NMUser)
        End If
        Select Case e.EV
            Case NMControls.UserAvailableView.EventType.SendMessage_to
                Dim fu As New frmChooseUserSend(e.UA)
                fu.StartPosition = FormStartPosition.CenterParent
                fu.ShowDialog(_parent)
                fu.Dispose()
            Case NMControls.UserAvailableView.EventType.Log_In_User
                ShowUserLogin()
            Case NMControls.UserAvailableView.EventType.Log_Out
                Dim caneditthis As Boolean
                ' caneditthis is filled by reference, but its value is only read back in the
                ' Edit_User case and is discarded here and in the other cases.
                frmManageUsers.LogOut(NMUser, caneditthis, _parent)
            Case NMControls.UserAvailableView.EventType.Add_User
                Dim caneditthis As Boolean
                frmManageUsers.AddUser(caneditthis, _parent)
            Case NMControls.UserAvailableView.EventType.Cancel_Break
                Dim caneditthis As Boolean
                frmManageUsers.CancelBreak(NMUser, caneditthis, _parent)
            Case NMControls.UserAvailableView.EventType.Change_User_Groups
                Dim needtoreinit As Boolean
                frmManageUsers.ChangeUserGroups(NMUser, needtoreinit, _parent)
                ' A change in group membership reloads the shared user list, rather than just
                ' redrawing this view's grid as Edit_User does.
                If needtoreinit Then
                    CalviLio.UserView.UserAvailableListGetter2.Inst.Initusers()
                End If
            Case NMControls.UserAvailableView.EventType.Change_Zones
                Dim caneditthis As Boolean
                frmManageUsers.ChangeZones(NMUser, caneditthis, _parent)
            Case NMControls.UserAvailableView.EventType.Edit_User
                Dim caneditthis As Boolean
                frmManageUsers.EditUser(NMUser, caneditthis, _parent)
                ' The grid is redrawn only when the edit routine reports that this user could be
                ' edited.
                If caneditthis Then

                    UserView1.RefreshGrid()
                End If
            Case NMControls.UserAvailableView.EventType.Send_to_Break
                Dim caneditthis As Boolean
                frmManageUsers.SendtoBreak(NMUser, caneditthis, _parent)
            Case NMControls.UserAvailableView.EventType.Change_Notifications
                Dim caneditthis As Boolean
                frmManageUsers.ChangeNotifications(NMUser, caneditthis, _parent)
            Case NMControls.UserAvailableView.EventType.Create_Call_to
                Dim caneditthis As Boolean
                ' Create_Call_to is the only management command that also receives the clicked
                ' entry e.UA as well as its parent user.
                frmManageUsers.CreateCall(NMUser, e.UA, caneditthis, _parent)



        End Select
    End Sub

    ''' <summary>
    ''' The login form takes the parent's size and is centred over it; it is disposed explicitly
    ''' because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub ShowUserLogin()
        Dim f As New frmUserLogin()
        f.StartPosition = FormStartPosition.CenterParent
        f.Height = _parent.Height
        f.Width = _parent.Width
        f.ShowDialog(_parent)
        f.Dispose()
    End Sub

    Private Sub UserView1_FocusRowChanged(sender As NMControls.UserAvailableView, e As NMControls.UserAvailableView.UserAEventArgs) Handles UserView1.FocusRowChanged
        If e.UA IsNot Nothing Then
            ' When no row is focused, the caption keeps the previous name.
            BarSendMessage.Caption = "Send Message to " & e.UA.AttandantName
        End If

    End Sub
End Class
