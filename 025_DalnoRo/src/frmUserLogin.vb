' Lists logged-out attendants in a grid and logs in the focused one. Double-clicking the grid and
' the login bar item both go through Login, which passes the focused row to
' frmManageUsers.LoginUser and closes the form. Cells are drawn by the shared user-group image
' controller, refreshed on load.
Imports DevExpress.XtraGrid.Views.Base
Imports CalviLio.ImageDrawing


Public Class frmUserLogin

    Private Sub frmUserLogin_Load(sender As Object, e As EventArgs) Handles Me.Load
        UsergroupImageController.Inst.InitRefresh()
        Dim logedoutAttendants = DAL.OBJ.NMUser.DB.GetLoggedoutAttendants()
        NMUserBindingSource.DataSource = logedoutAttendants
        ' Without the title-bar buttons, the form closes only through barExit or a completed
        ' login.
        ControlBox = False
    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As System.EventArgs) Handles GridControl1.DoubleClick
        Login()
    End Sub

    Public Sub Login()
        ' GetRow yields Nothing when no row has focus, such as on an empty list, so nothing
        ' happens and the form stays open.
        Dim selectedUser = CType(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.NMUser)
        Dim result As Boolean
        If selectedUser IsNot Nothing Then
            frmManageUsers.LoginUser(selectedUser, Me, result)
            Close()
        End If
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Close()
    End Sub

    Private Sub barLogin_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogin.ItemClick
        Login()
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        UsergroupImageController.Inst.UserCellDrawer.Draw(e, GridView1, False)
    End Sub
End Class
