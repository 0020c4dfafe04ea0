Imports System.IO
Imports AldaZa
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports Xunit

''' <summary>
''' AldaZa helpers the back-office forms build on: the recent-items submenu kept in an XML file
''' (029 frmMappingSplit) and the checked list that edits link records (029 frmEmailReportEdit's
''' report recipients).
''' </summary>
Public Class RecentItemsAndCheckedLinksTests

    ''' <summary>
    ''' Points the base menu at the path given to the constructor, so each test reads and writes its
    ''' own file through the sfilename override.
    ''' </summary>
    Private Class RecentFiles
        Inherits Menu.xmlStringListMenu
        Private ReadOnly _file As String
        Public Sub New(file As String)
            _file = file
        End Sub
        Public Overrides ReadOnly Property sfilename As String
            Get
                Return _file
            End Get
        End Property
    End Class

    <Fact>
    Public Sub XmlStringListMenu_KeepsTheLastCountItemsInItsFileAndReportsTheClickedOne()
        ' The Guid in the name keeps runs from sharing a file, and the Finally block deletes it
        ' whatever the asserts do.
        Dim xmlfile = Path.Combine(Path.GetTempPath(), "recent_" & Guid.NewGuid.ToString("N") & ".xml")
        Try
            Dim serr As String = ""
            ' Count caps how many strings are kept: with 2, adding a, b, b, c stores b once and
            ' then pushes a out, leaving b and c.
            Dim first As New RecentFiles(xmlfile) With {.Count = 2}
            first.Init(New BarSubItem(), serr)
            For Each s In {"a.txt", "b.txt", "b.txt", "c.txt"}
                first.AddString(s, serr)
            Next
            ' Init and AddString report problems through serr, so an empty serr means every call
            ' succeeded; serr is also the assert's message.
            Assert.True(String.IsNullOrEmpty(serr), serr)

            ' A new menu reads the file: the oldest item is gone and the repeat was not stored.
            Dim menu As New BarSubItem()
            ' A second instance on the same file shows that the items come from the file and not
            ' from the first object's memory.
            Dim again As New RecentFiles(xmlfile) With {.Count = 2}
            again.Init(menu, serr)
            Dim items = menu.ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item).ToList
            Assert.Equal({"b.txt", "c.txt"}, items.Select(Function(i) i.Caption))
            Dim chosen As Object = Nothing
            ' Itemselected hands over the clicked item's stored string as obj.
            AddHandler again.Itemselected, Sub(bbi, obj) chosen = obj
            items(0).PerformClick()
            Assert.Equal("b.txt", chosen)
        Finally
            File.Delete(xmlfile)
        End Try
    End Sub

    <Fact>
    Public Sub CheckedListBoxBuilders_KeepsTickedLinksAddsNewOnesAndDeletesUnticked()
        ' Three users with keys 1 to 3; only the first two get link records to ri.
        Dim users = Enumerable.Range(1, 3).Select(Function(i) New NMUser With {.PrimaryKey = i}).ToList
        Dim ri As New ReportInfo
        Dim links = users.Take(2).Select(Function(u) New ReportInfoUser With {.NMUser_Parent = u, .ReportInfo_Parent = ri}).ToList
        Dim clb As New DevExpress.XtraEditors.CheckedListBoxControl With {.DataSource = users}
        Dim chlb As New CheckedListBoxBuilders(Of ReportInfoUser, NMUser)
        ' Ticks each row whose user is the NMUser_Parent of an existing link; the property is
        ' passed by name as a string.
        chlb.InitSelectedFromTarget(clb, links, users, ReportInfoUser.Prop.NMUser_Parent.ToString)
        Assert.Equal({0, 1}, clb.CheckedIndices)

        ' Unticks user 1 and ticks user 3, leaving user 2 ticked from the start.
        clb.SetItemChecked(0, False)
        clb.SetItemChecked(2, True)
        Dim deletes As List(Of ReportInfoUser) = Nothing
        ' The kept link is returned as the same object, the newly ticked user gets a new link
        ' whose ReportInfo_Parent is set through the named property, and the unticked link goes
        ' into deletes.
        Dim saves = chlb.GetSaveListSetDeletes(ri, ReportInfoUser.Prop.ReportInfo_Parent.ToString, deletes)
        Assert.Equal(2, saves.Count)
        Assert.Same(links(1), saves(0))
        Assert.Same(users(2), saves(1).NMUser_Parent)
        Assert.Same(ri, saves(1).ReportInfo_Parent)
        Assert.Equal({links(0)}, deletes)
    End Sub

End Class
