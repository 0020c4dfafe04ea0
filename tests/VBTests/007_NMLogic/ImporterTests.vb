Imports DAL.OBJ
Imports NMLogic.Users
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' Members imported from a delimited file: the columns are mapped on a preview of the file, then
    ''' each line becomes a user with its user group.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ImporterTests

        <Fact>
        Public Sub BuildUsers_SavesAUserALine_AndSkipsALineWithABadValue()
            Dim ug As New UserGroup With {.GroupName = "Bar staff"}
            UserGroup.DB.SaveObject(ug)
            ' A unique temp file name keeps runs apart; the file is deleted in Finally.
            Dim f = IO.Path.Combine(IO.Path.GetTempPath(), "import_" & Guid.NewGuid.ToString("N") & ".csv")
            ' The fourth column holds the notification flag. "maybe" is not a boolean, so Bo's
            ' line is the one that must be skipped while the lines around it are saved.
            IO.File.WriteAllLines(f, {"Ann Marie Smith,ann@club.test,BAR,true", "Bo Chen,bo@club.test,BAR,maybe", "Cy Dee,cy@club.test,BAR,false"})
            Try
                Dim imp = Importer.Inst
                ' ImportFile returns one preview column per field, four here. Record2 holds a
                ' column's value from the second line, so column 0 shows "Bo Chen".
                Dim cols = imp.ImportFile(f)
                Assert.Equal(4, cols.Count)
                Assert.Equal("Bo Chen", cols(0).Record2)
                For Each c In cols
                    ' Each column's ColIndex picks its field from this array: 0 FullName, 1 Email,
                    ' 2 UserGroup, 3 HandlesNotifications.
                    c.FieldData = New Importer.FieldData With {.FieldItem = {Importer.Fields.FullName, Importer.Fields.Email,
                        Importer.Fields.UserGroup, Importer.Fields.HandlesNotifications}(c.ColIndex)}
                Next
                ' With First_Other_Last, "Ann Marie Smith" gives first name Ann and other names
                ' Marie. The asserted user name "Ann S" is the first name plus the last name's
                ' initial.
                imp.AllData.FF.FullNameFormat = Importer.FullNameFormat.First_Other_Last
                ' The value BAR in the group column is matched to the group saved above by its
                ' key.
                imp.AllData.FF.UGMatchList = New List(Of Importer.UserGroupMatch) From {New Importer.UserGroupMatch With {.GroupIdentifier = "BAR", .UserGroupPk = CInt(ug.PrimaryKey)}}
                imp.BuildUsers(f, cols)

                Dim users = NMUser.DB.GetAll()
                Dim ann = users.Find(Function(u) u.Email = "ann@club.test")
                Assert.Equal("Ann", ann.FirstName)
                Assert.Equal("Marie", ann.OtherNames)
                Assert.Equal("Ann S", ann.NMUserName)
                Assert.NotNull(users.Find(Function(u) u.NMUserName = "Cy D"))
                Assert.Null(users.Find(Function(u) u.Email = "bo@club.test"))
                Assert.Contains(NMUserUGroup.DB.GetAll(), Function(g) g.NMUser_Parent IsNot Nothing AndAlso CInt(g.NMUser_Parent.PrimaryKey) = CInt(ann.PrimaryKey) AndAlso CInt(g.UserGroup_Parent.PrimaryKey) = CInt(ug.PrimaryKey))
            Finally
                IO.File.Delete(f)
            End Try
        End Sub

    End Class

End Namespace
