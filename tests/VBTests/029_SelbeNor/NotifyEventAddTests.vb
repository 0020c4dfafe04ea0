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
            ' Gives any event without a valid group a group first, because Save asks a group of
            ' each event.
            NotifyEventsTests.GroupLooseEvents()
            Dim f = Open(Of SelbeNor.frmNotifyEvents)()
            Click(f, "BarAdd")
            ' The last bound row is the one BarAdd created.
            Dim added = Rows(Of NotifyEvent)(f, "NotifyEventBindingSource").Last()
            added.NotName = name
            added.Identifier = name
            added.NotifyGroup_Parent = g
            ' Events other tests left without an identifier or a handset action are saved as they are.
            Dim reply As Action(Of Form) = Sub(d)
                                               Dim t = CStr(d.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(d))
                                               ' A message with no text, or with any other text, is
                                               ' answered OK. "No identifier" is answered Yes and
                                               ' "cannot action" is answered No.
                                               CalviLioTests.DialogAnswer.Click(d, If(t Is Nothing, "OK", If(t.Contains("No identifier"), "Yes", If(t.Contains("cannot action"), "No", "OK"))))
                                           End Sub
            ' The three handlers answer up to three messages the save raises.
            Answering(Sub() Click(f, "barSave"), reply, reply, reply)
            Dim listed = Rows(Of NotifyEvent)(Open(Of SelbeNor.frmNotifyEvents)(), "NotifyEventBindingSource").SingleOrDefault(Function(x) x.NotName = name)
            ' The event is deleted before the assertion so that it is cleaned up either way.
            ' Single also fails the test if the save wrote nothing.
            NotifyEvent.DB.Delete(NotifyEvent.DB.Getall.Single(Function(x) x.NotName = name))
            Assert.NotNull(listed)
        End Sub
    End Class

End Namespace
