' Lists application users in a grid bound to a binding source filled from the user table at load,
' and drives add, edit and delete from bar buttons. The binding source's list is the shared state:
' add and delete change that list in memory and then refresh the grid, rather than reloading from
' the database. Add and edit first ask UserStatController for a login at a required access level
' and open frmUserEdit2 with the level it returns. Focus changes keep the bar captions, hints and
' enabled states in step with the selected row.
Imports DORMERIX.Utilities
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Compliance
Imports CalviLio

Public Class frmUsers

#Region " Windows Form Designer generated code "


    Private Sub frmUsers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call New AldaZa.GridEditDefaults().SetDefaults(Of NMUser)(Me.GridView1, False)


        Dim l As List(Of EnumHolder)
        l = EnumHolder.GetHolderList(Of EventTypes)()

        ' DisplayMember and ValueMember are set before DataSource, so the lookup editor shows each
        ' EventTypes value's display text while storing its integer.
        rcceComplianceTypes.DisplayMember = "DisplayValue"
        rcceComplianceTypes.ValueMember = "IntMember"
        rcceComplianceTypes.DataSource = l

        NMUserBindingSource.DataSource = DAL.OBJ.NMUser.DB.Getall
        ' With no control box, the exit bar button is the form's way to close.
        Me.ControlBox = False
    End Sub

#End Region

    Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.DoubleClick
        Showdedit()
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' GetRow gives Nothing when the handle points at no data row, such as in an empty list,
        ' and the Else branch then disables the per-user buttons.
        Dim u As NMUser = GridView1.GetRow(e.FocusedRowHandle)
        If u IsNot Nothing Then
            Me.barUserName.Caption = u.FullName
            Me.barEdit.Hint = u.FullName
            Me.barDelete.Hint = u.FullName
            Me.barUserGroups.Hint = u.FullName

            Me.barEdit.Enabled = True
            Me.barDelete.Enabled = True
            Me.barUserGroups.Enabled = True
            ' The test IM button is enabled only for users whose IMUserName is not empty.
            Me.barTestSendIm.Enabled = u.IMUserName <> ""
        Else
            Me.barUserName.Caption = ""
            Me.barEdit.Hint = ""
            Me.barDelete.Hint = ""

            Me.barEdit.Enabled = False
            Me.barDelete.Enabled = False
            Me.barUserGroups.Enabled = False
            Me.barTestSendIm.Enabled = False
        End If
    End Sub


    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()

    End Sub

    Private Sub BarDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        If NMConfirm.Delete Then

            Dim u As NMUser = GetUser()

            ' Deletion stops with the controller's message when it refuses, before the list or
            ' database is touched.
            Dim s As AllowDBDelete = UserStatController.Inst.AllowDelete(u)
            If Not s.Allow Then
                MsgBox(s.Serror)
                Exit Sub
            End If


            ' The user is taken out of the bound list so that RefreshData removes its row without
            ' requerying all users.
            GetUserList.Remove(u)

            DAL.OBJ.NMUser.DB.Delete(u)


            Me.GridView1.RefreshData()
        End If
    End Sub

    Private Function GetUser() As NMUser
        Dim u As NMUser

        u = GridView1.GetRow(Me.GridView1.FocusedRowHandle)

        Return u

    End Function

    Private Function GetUserList() As List(Of NMUser)
        ' Returns whatever the load handler assigned, so the Getall result must be a List(Of
        ' NMUser) for the add and delete code to work on it.
        Return NMUserBindingSource.DataSource

    End Function

    Private Sub barAddUser_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAdd.ItemClick
        ' Adding any user needs a Management login, whatever level the new account ends up with.
        Dim tup As UserStatControllerBase.RetAlevel = UserStatController.Inst.CheckUserLogin(AccessLevels.Management, Me)
        If tup.ret Then
            Dim ue As New DalnoRo.frmUserEdit2(Nothing, tup.alevel, False)
            ' ShowDialog's result converts to True for any result but None, so the inner check is
            ' what limits the follow-up to OK.
            If ue.ShowDialog Then
                If ue.DialogResult = Windows.Forms.DialogResult.OK Then
                    Dim u As NMUser = ue.NMUser
                    Dim l As List(Of NMUser)

                    ' The new user's group links are read back from the database so the row added
                    ' to the grid carries them.
                    u.NMUserUGroup_List = NMUserUGroup.DB.GetNMUserUGroups(u)


                    l = GetUserList()
                    l.Add(u)
                    Me.GridView1.RefreshData()
                End If

            End If
        End If
    End Sub

    Private Sub barEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Showdedit()
    End Sub

    Private Sub Showdedit()
        Dim u As NMUser = GetUser()
        ' Nothing focused means no edit and no login prompt.
        If u Is Nothing Then Exit Sub
        ' The login level depends on the target account, e.g. editing a Management user asks for
        ' SuperAdmin.
        Dim lr As AccessLevels = Getloglevelrequired(u)
        Dim tup As UserStatControllerBase.RetAlevel = UserStatController.Inst.CheckUserLogin(lr, Me)

        If tup.ret Then

            Dim ue As New DalnoRo.frmUserEdit2(u, tup.alevel, False)
            If ue.ShowDialog Then
                ' Group links are reloaded for any non-None close, including Cancel, but the grid
                ' is refreshed only on OK.
                u.NMUserUGroup_List = NMUserUGroup.DB.GetNMUserUGroups(u)
                If ue.DialogResult = Windows.Forms.DialogResult.OK Then
                    Me.GridView1.RefreshData()
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Maps the account's level to the login level needed to edit it. Management needs SuperAdmin,
    ''' SystemUserAdmin needs Management, SuperAdmin needs SuperAdmin, and DORMERIX or any other
    ''' level needs DORMERIX.
    ''' </summary>
    Public Shared Function Getloglevelrequired(ByVal nmu As NMUser) As AccessLevels

        Dim alvl As AccessLevels

        alvl = nmu.AccessLevel

        Select Case alvl
            Case NMApp.AccessLevels.Management
                Return NMApp.AccessLevels.SuperAdmin
            Case NMApp.AccessLevels.SystemUserAdmin
                Return NMApp.AccessLevels.Management
            Case NMApp.AccessLevels.SuperAdmin
                Return NMApp.AccessLevels.SuperAdmin
            Case NMApp.AccessLevels.DORMERIX
                Return NMApp.AccessLevels.DORMERIX
            Case Else
                Return NMApp.AccessLevels.DORMERIX
        End Select

    End Function

    Private Sub barUserGroups_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barUserGroups.ItemClick
    End Sub

    Private Sub barSendIm_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTestSendIm.ItemClick
    End Sub
End Class
