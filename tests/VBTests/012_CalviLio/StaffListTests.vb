Imports CalviLio.UserView
Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace CalviLioTests

    ''' <summary>
    ''' The staff list refresher (UserAvailableListGetter2): a background thread that reloads the
    ''' signed-on staff (UserAvailable) every 3 seconds; views read the list through their filter.
    ''' </summary>
    <Collection("DAL database")>
    Public Class StaffListTests

        ''' <summary>
        ''' Passes every user, returning a copy rather than the list it is handed.
        ''' </summary>
        Private Class Everyone
            Implements UserAvailableListGetter2.IUserFilter
            Public Function FilterUsers(lst As List(Of UserAvailable)) As List(Of UserAvailable) Implements UserAvailableListGetter2.IUserFilter.FilterUsers
                Return New List(Of UserAvailable)(lst)
            End Function
        End Class

        <Fact>
        Public Sub StaffList_ThreadPicksUpASignedOnUser()
            Dim u As New NMUser With {.NMUserName = "st" & Guid.NewGuid.ToString("N").Substring(0, 6), .Password = "x", .AccessLevel = AccessLevels.Standard_Read_Only}
            Assert.True(NMUser.DB.SaveObject(u))
            Dim ua As New UserAvailable With {.NMUser_Parent = u, .Devices = ""}
            Assert.True(UserAvailable.DB.SaveObject(ua))

            Dim getter = UserAvailableListGetter2.Inst
            ' The thread is stopped in Finally so it does not keep running into later tests.
            getter.start()
            Try
                Dim found = False
                ' 15 seconds allows several refresh passes. Each try reads the list again through
                ' the filter and then waits 200 ms.
                Dim until = Now.AddSeconds(15)
                While Not found AndAlso Now < until
                    Dim refreshed As Boolean
                    ' refreshed is filled by the call and not used here. The row is matched by
                    ' primary key because other tests' rows may be listed too.
                    found = getter.GetViewUserList(New Everyone, 0, refreshed).Any(Function(x) CInt(x.PrimaryKey) = CInt(ua.PrimaryKey))
                    Threading.Thread.Sleep(200)
                End While
                Assert.True(found)
            Finally
                getter.StopMe()
            End Try
        End Sub

        <Fact>
        Public Sub UsergroupImageController_AfterInitRefresh_GivesItsDrawerAsImageDrawer()
            Dim c = CalviLio.ImageDrawing.UsergroupImageController.Inst
            c.InitRefresh()
            ' After InitRefresh, ImageDrawer is the very object held as UserCellDrawer.
            Assert.Same(c.UserCellDrawer, c.ImageDrawer)
        End Sub

    End Class

End Namespace
