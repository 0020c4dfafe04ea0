' Shows the user group dialog for a user and, after OK, saves the groups. If the user is currently
' logged in, it also asks UAUController to mark a group change as pending, and any error it
' reports is shown to the user.
Imports NMLogic
Imports DAL.OBJ


Namespace Devices2017_111_10
Public Class UserGroupHandler

    ''' <summary>
    ''' Always returns True and only ever sets the flag, never clears it, so callers start it as
    ''' False.
    ''' </summary>
    Public Shared Function CheckDevicesOkonChangeUserGroups(ugsaver As frmLoginUserGroups3.UgSaver, ByRef bmarkaschangepending As Boolean) As Boolean
        Dim nmu As NMUser = ugsaver.Nmu
        Dim uau = UserAvailUpdate.DB.GetLoggedInUser(ugsaver.Nmu)
        If uau IsNot Nothing Then
            bmarkaschangepending = True
        End If
        Return True

    End Function

    Public Shared Function showUserGroupChange(nmu As NMUser) As Boolean
        Using frm = New frmLoginUserGroups3(nmu)
        If frm.ShowDialog = DialogResult.OK Then
            Dim ugsaver = frm.Usergroupsaver
            Dim markaschangepending As Boolean
            If CheckDevicesOkonChangeUserGroups(ugsaver, markaschangepending) Then
                ugsaver.SaveUserGroups()
                If markaschangepending Then
                    Dim serr As String = ""
                    UAUController.Inst.MarkasUserUserUgroupChangepending(nmu, serr)
                    If Not String.IsNullOrEmpty(serr) Then MsgBox(serr)
                End If
                Return True
            End If
        End If
        End Using
        Return False
    End Function

End Class
End Namespace
