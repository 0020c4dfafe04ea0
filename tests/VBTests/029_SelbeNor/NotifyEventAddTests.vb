Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>SelbeNor > "Notifications": an event added and saved there is listed when the screen opens again.</summary>
    <Collection("DAL database")>
    Public Class NotifyEventAddTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub NotifyEvents_AnAddedEventIsListedAgain()
            Dim name = "Added" & SiteData.Tag
            Dim g = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "G" & name})
            Dim f = Open(Of SelbeNor.frmNotifyEvents)()
            Click(f, "BarAdd")
            Dim added = Rows(Of NotifyEvent)(f, "NotifyEventBindingSource").Last()
            added.NotName = name
            added.Identifier = name
            added.NotifyGroup_Parent = g
            Click(f, "barSave")
            Dim listed = Rows(Of NotifyEvent)(Open(Of SelbeNor.frmNotifyEvents)(), "NotifyEventBindingSource").SingleOrDefault(Function(x) x.NotName = name)
            NotifyEvent.DB.Delete(NotifyEvent.DB.Getall.Single(Function(x) x.NotName = name))
            Assert.NotNull(listed)
        End Sub
    End Class

End Namespace
