Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > Users: users are added and edited through the user editor after a login, an
    ''' account in use is not deleted; user groups, user paging options and the user import save
    ''' what they edit.
    ''' </summary>
    <Collection("DAL database")>
    Public Class UserScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Reads the dialog's private instance field msgbox_text by reflection; the ?. gives
        ''' Nothing instead of an exception when the form type has no such field, so a missing text
        ''' shows up as a failed comparison rather than a crash.
        ''' </summary>
        Private Shared Function MsgText(d As Form) As String
            Return CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d))
        End Function

        ''' <summary>
        ''' Focuses the grid row whose key equals row's key; Pump runs afterwards so the form's own
        ''' focus-change handling has finished before the caller clicks anything.
        ''' </summary>
        Private Shared Sub Focus(Of T As GPI.IPK)(gv As DevExpress.XtraGrid.Views.Grid.GridView, row As T)
            ' Keys are compared as Integer so boxed keys of differing types still match; every row
            ' handle from 0 to RowCount-1 is cast to T, and First throws, failing the test, if the
            ' row is not listed.
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), T).PrimaryKey) = CInt(row.PrimaryKey))
            Pump()
        End Sub

        <Fact>
        Public Sub Users_AddNeedsALoginAndAGroup_ThenSavesTheUserInItsGroup()
            ' The group is saved before the form opens so the editor can be given its key later;
            ' the run tag keeps its name unique.
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Bar" & SiteData.Tag})
            Dim f = Open(Of SelbeNor.frmUsers)()
            Dim name = "u" & SiteData.Tag
            Dim said As New List(Of String)
            ' Answering gets the click and then one handler per dialog, in the order they appear:
            ' SignIn answers the login prompt, then the lambda drives the user editor.
            Answering(Sub() Click(f, "barAdd"),
                      AddressOf SignIn,
                      Sub(d)
                          ' The editor's NMUser is changed through its BindingSource, and
                          ' ResetBindings(False) pushes the new values into the bound controls
                          ' before Save is clicked.
                          Dim bs = Ctl(Of BindingSource)(d, "NMUserBindingSource")
                          Dim u = CType(bs.DataSource, NMUser)
                          u.NMUserName = name : u.LastName = "Smith" : u.FirstName = "Jo" : u.Password = "pw"
                          bs.ResetBindings(False)
                          ' A user who handles notifications needs a group: refused first.
                          Answering(Sub() Ctl(Of DevExpress.XtraBars.BarItem)(d, "barSave").PerformClick(),
                                    Sub(m)
                                        ' The first save's refusal is recorded and dismissed with
                                        ' OK, which leaves the editor open for the second save.
                                        said.Add(MsgText(m))
                                        CalviLioTests.DialogAnswer.Click(m, "OK")
                                    End Sub)
                          ' UserGroupPKs holds group keys as text; with this one key set, the
                          ' second save passes the group check.
                          u.UserGroupPKs = CStr(ug.PrimaryKey)
                          bs.ResetBindings(False)
                          Ctl(Of DevExpress.XtraBars.BarItem)(d, "barSave").PerformClick()
                      End Sub)
            ' One message only, so the second save raised none.
            Assert.Equal({"Please choose at least one user group"}, said)
            ' Single also proves the user was stored once.
            Dim back = NMUser.DB.Getall.Single(Function(x) x.NMUserName = name)
            ' The link table must hold exactly this one group for the new user.
            Assert.Equal({CInt(ug.PrimaryKey)}, NMUserUGroup.DB.GetNMUserUGroups(back).Select(Function(x) CInt(x.UserGroup_Parent.PrimaryKey)))
            Assert.Contains(Rows(Of NMUser)(f, "NMUserBindingSource"), Function(x) x.NMUserName = name)
            ' The link row is removed before its user; the group record stays.
            NMUserUGroup.DB.DeleteFromParents(ug, back)
            NMUser.DB.Delete(back)
        End Sub

        <Fact>
        Public Sub Users_DeleteRefusesASuperUser_AndDeletesAnotherUser()
            ' The super user is the one the delete must refuse; the read-only user is saved by
            ' SaveObject so its success is asserted directly.
            Dim boss = Saved(NMUser.DB, New NMUser With {.NMUserName = "b" & SiteData.Tag, .LastName = "B", .Password = "x", .AccessLevel = NMApp.AccessLevels.SuperUser})
            Dim op As New NMUser With {.NMUserName = "o" & SiteData.Tag, .LastName = "O", .Password = "x", .AccessLevel = NMApp.AccessLevels.Standard_Read_Only}
            Assert.True(NMUser.DB.SaveObject(op))
            Dim f = Open(Of SelbeNor.frmUsers)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Dim said As New List(Of String)
            Focus(gv, boss)
            ' Two handlers: Yes to the delete confirmation, then the refusal text is recorded and
            ' dismissed.
            Answering(Sub() Click(f, "barDelete"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"),
                      Sub(d)
                          said.Add(MsgText(d))
                          CalviLioTests.DialogAnswer.Click(d, "OK")
                      End Sub)
            Assert.Equal({"Cannot Delete Super User"}, said)
            ' The refused user is still in the database, not only still in the grid.
            Assert.NotNull(NMUser.DB.GetOneByPk(boss.PrimaryKey))

            Focus(gv, op)
            ' Only the confirmation appears for an ordinary user; no second message is answered.
            Answering(Sub() Click(f, "barDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
            Assert.Null(NMUser.DB.GetOneByPk(op.PrimaryKey))
            Assert.DoesNotContain(Rows(Of NMUser)(f, "NMUserBindingSource"), Function(x) CInt(x.PrimaryKey) = CInt(op.PrimaryKey))
        End Sub

        <Fact>
        Public Sub UserGroups_AnEditedNameIsSaved_AndAGroupWithUsersIsNotDeleted()
            SiteData.Site()
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Floor" & SiteData.Tag})
            Dim u = Saved(NMUser.DB, New NMUser With {.NMUserName = "g" & SiteData.Tag, .LastName = "G", .Password = "x", .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
            ' This link row is what makes the group count as connected to users.
            Saved(NMUserUGroup.DB, New NMUserUGroup With {.NMUser_Parent = u, .UserGroup_Parent = ug})
            Dim f = Open(Of SelbeNor.frmUserGroups)()
            Focus(f.GV, ug)
            ' The cell is set through the grid and pumped, with no save click; the next line reads
            ' the database, so the edit alone must be written.
            f.GV.SetRowCellValue(f.GV.FocusedRowHandle, f.GV.Columns("GroupName"), "Hosts")
            Pump()
            Assert.Equal("Hosts", UserGroup.DB.GetOneByPk(ug.PrimaryKey).GroupName)

            Dim said As New List(Of String)
            Answering(Sub() Click(f, "BarDelete"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"),
                      Sub(d)
                          said.Add(MsgText(d))
                          CalviLioTests.DialogAnswer.Click(d, "OK")
                      End Sub)
            ' The same group, now linked, is refused.
            Assert.Equal({"Cannot delete group as it is connected to users"}, said)
            Assert.NotNull(UserGroup.DB.GetOneByPk(ug.PrimaryKey))
        End Sub

        <Fact>
        Public Sub UserGroups_DeletingTheFocusedLastRowRemovesIt()
            SiteData.Site()
            ' A second group keeps the target from being the only row, and the "Zz" name places
            ' the target last, as the next assertion checks.
            Saved(UserGroup.DB, New UserGroup With {.DisplayName = "A" & SiteData.Tag})
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Zz" & SiteData.Tag})
            Dim f = Open(Of SelbeNor.frmUserGroups)()
            Focus(f.GV, ug)
            ' Focus is on the last handle, the case where deleting must not leave focus on a row
            ' that no longer exists.
            Assert.Equal(f.GV.RowCount - 1, f.GV.FocusedRowHandle)
            Answering(Sub() Click(f, "BarDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
            Assert.Null(UserGroup.DB.GetOneByPk(ug.PrimaryKey))
            Assert.DoesNotContain(Rows(Of UserGroup)(f, "UserGroupBindingSource"), Function(x) CInt(x.PrimaryKey) = CInt(ug.PrimaryKey))
        End Sub

        <Fact>
        Public Sub UserPagingOptions_SaveStoresTheSingleRecord()
            Dim f = Open(Of SelbeNor.frmUserPageOptions)()
            ' The options form binds exactly one record; Single fails on none or several.
            Dim o = Rows(Of UserPageOption)(f, "UserpageOptionsBindingSource").Single()
            ' Flipping the stored value makes the change visible whatever it was before.
            Dim want = Not o.SendPageOnLogOff
            o.SendPageOnLogOff = want
            Click(f, "barEdit")
            ' barEdit saves and closes the form with OK.
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal(want, UserPageOption.DB.GetOne().SendPageOnLogOff)
        End Sub

        <Fact>
        Public Sub UserImport_BuildsUsersFromTheMappedColumns_KeepingTheUsersThere()
            Dim last = "Imp" & SiteData.Tag
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), last & ".csv")
            ' One data line, first name then last name, with no header line.
            IO.File.WriteAllText(file, "Jo," & last & vbCrLf)
            Dim f = Open(Of SelbeNor.frmUserImport)()
            ' As the import button leaves it once the file is chosen, with the columns mapped.
            Ctl(Of DevExpress.XtraBars.BarItem)(f, "barFileName").Caption = file
            Dim cols = NMLogic.Users.Importer.Inst.ImportFile(file, 0, True)
            ' Column 0 is mapped to FirstName and column 1 to LastName, as a user mapping the
            ' columns would.
            cols(0).FieldData = New NMLogic.Users.Importer.FieldData With {.FieldItem = NMLogic.Users.Importer.Fields.FirstName}
            cols(1).FieldData = New NMLogic.Users.Importer.FieldData With {.FieldItem = NMLogic.Users.Importer.Fields.LastName}
            Ctl(Of BindingSource)(f, "Importer_ColumnInfoBindingSource").DataSource = cols
            Dim before = NMUser.DB.Getall.Count
            ' The dialog shown after building is answered No.
            Answering(Sub() Click(f, "barBuildUsers"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "No"))
            Dim all = NMUser.DB.Getall
            Dim u = all.Single(Function(x) x.LastName = last)
            ' The user name is the first name, a space and the upper-cased first letter of the
            ' last name: with last name "Imp"&tag this gives "Jo I".
            Assert.Equal("Jo " & last.Substring(0, 1).ToUpper, u.NMUserName)
            ' Exactly one user was added: the imported one.
            Assert.Equal(before + 1, all.Count)
            NMUser.DB.Delete(u)
        End Sub

    End Class

End Namespace
