Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > "Notifications": Save checks the whole list before anything is written: a shared
    ''' identifier is refused, and a mobile-app type the handset cannot action is corrected, kept
    ''' or the save abandoned, as the user answers.
    ''' </summary>
    <Collection("DAL database")>
    Public Class NotifyEventsTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' The screen lists every event the program saves (ApplicationType Other) and its Save asks a
        ''' group of each, so the events other tests saved without one (or with one since deleted) get a group first.
        ''' </summary>
        Friend Shared Sub GroupLooseEvents()
            ' Inserts a new 'Site events' group, then points each event whose group is null or no
            ' longer exists at the group with the highest NotifyGroup_ID. Each call adds another
            ' such group.
            Exec("INSERT INTO NotifyGroups (GroupName) VALUES ('Site events'); UPDATE NotifyEvents SET NotifyGroup_ID = (SELECT MAX(NotifyGroup_ID) FROM NotifyGroups) WHERE NotifyGroup_ID IS NULL OR NotifyGroup_ID NOT IN (SELECT NotifyGroup_ID FROM NotifyGroups)")
        End Sub

        ''' <summary>
        ''' xUnit builds a new instance for each test, so loose events are grouped before every test
        ''' in this class.
        ''' </summary>
        Public Sub New()
            GroupLooseEvents()
        End Sub

        ''' <summary>Answers each message box by the first rule whose text it contains (else OK), logging its text.</summary>
        Private Shared Function Reply(log As List(Of String), ParamArray rules As String()()) As Action(Of Form)()
            ' Each rule is a pair of text and button, and the first pair whose text appears in the
            ' message wins. A missing text is logged as Nothing and answered OK.
            Dim a As Action(Of Form) = Sub(d)
                                           Dim t = CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d))
                                           log.Add(t)
                                           Dim r = rules.FirstOrDefault(Function(x) t IsNot Nothing AndAlso t.Contains(x(0)))
                                           CalviLioTests.DialogAnswer.Click(d, If(r Is Nothing, "OK", r(1)))
                                       End Sub
            ' The same handler is repeated four times, so up to four messages in one save are
            ' answered.
            Return Enumerable.Repeat(a, 4).ToArray
        End Function

        ''' <summary>
        ''' Saved on the first SavedEvent call, so all events in one test share one group.
        ''' </summary>
        Private _group As NotifyGroup

        ''' <summary>
        ''' The default mobile type is 1. The tests pass 2 where they need a type the handset cannot
        ''' action.
        ''' </summary>
        Private Function SavedEvent(ident As String, Optional mobileType As Short = 1) As NotifyEvent
            If _group Is Nothing Then _group = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "G" & SiteData.Tag})
            Return Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "NE" & SiteData.Tag, .Identifier = ident, .MobileEventType = mobileType, .NotifyGroup_Parent = _group,
                         .EventType = NMApp.service.EventTypes.Call, .ApplicationType = NMApp.Notifications.ApplicationTypes.ClientApp})
        End Function

        <Fact>
        Public Sub NotifyEvents_SaveRefusesTwoEventsSharingAnIdentifier()
            SiteData.Site()
            Dim ident = "D" & SiteData.Tag
            SavedEvent(ident)
            Dim second = SavedEvent(ident)
            Dim f = Open(Of SelbeNor.frmNotifyEvents)()
            ' Renaming the second event gives Save a change that it must refuse to write.
            Rows(Of NotifyEvent)(f, "NotifyEventBindingSource").First(Function(x) CInt(x.PrimaryKey) = CInt(second.PrimaryKey)).NotName = "Changed"
            Dim log As New List(Of String)
            Answering(Sub() Click(f, "barSave"), Reply(log, {"No identifier", "Yes"}, {"cannot action", "No"}))

            Assert.Contains(log, Function(m) m.Contains("share the identifier '" & ident & "'"))
            ' The form stays open and the database keeps the old name, so the refusal wrote
            ' nothing.
            Assert.False(f.IsDisposed)
            Assert.NotEqual("Changed", NotifyEvent.DB.GetOneByPk(second.PrimaryKey).NotName)
        End Sub

        <Fact>
        Public Sub NotifyEvents_SaveCorrectsAHandsetTypeWhenAskedAndWritesNothingOnCancel()
            SiteData.Site()
            Dim ne = SavedEvent("H" & SiteData.Tag, 2)
            Dim f = Open(Of SelbeNor.frmNotifyEvents)()
            Dim log As New List(Of String)

            ' Cancel leaves the form open and the stored type still 2.
            Answering(Sub() Click(f, "barSave"), Reply(log, {"No identifier", "Yes"}, {"cannot action", "Cancel"}))
            Assert.Contains(log, Function(m) m.Contains("cannot action"))
            Assert.False(f.IsDisposed)
            Assert.Equal(2S, NotifyEvent.DB.GetOneByPk(ne.PrimaryKey).MobileEventType)

            Answering(Sub() Click(f, "barSave"), Reply(log, {"No identifier", "Yes"}, {"cannot action", "Yes"}))
            Assert.True(f.IsDisposed)
            ' Yes closes the form and stores the type that Coerce gives for 2.
            Assert.Equal(CShort(NMApp.MobileApp.MobileEventTypeRules.Coerce(2)), NotifyEvent.DB.GetOneByPk(ne.PrimaryKey).MobileEventType)
        End Sub

        <Fact>
        Public Sub NotifyEvents_SaveOfAnEventWithoutIdentifierWaitsForTheUsersYes()
            SiteData.Site()
            Dim ne = SavedEvent("")
            Dim f = Open(Of SelbeNor.frmNotifyEvents)()
            Rows(Of NotifyEvent)(f, "NotifyEventBindingSource").First(Function(x) CInt(x.PrimaryKey) = CInt(ne.PrimaryKey)).NotName = "Renamed"
            Dim log As New List(Of String)

            ' Answering No to the missing-identifier question must store nothing. The same form is
            ' then saved again with Yes.
            Answering(Sub() Click(f, "barSave"), Reply(log, {"No identifier", "No"}, {"cannot action", "No"}))
            Assert.Contains(log, Function(m) m.StartsWith("No identifier entered"))
            Assert.False(f.IsDisposed)
            Assert.NotEqual("Renamed", NotifyEvent.DB.GetOneByPk(ne.PrimaryKey).NotName)

            Answering(Sub() Click(f, "barSave"), Reply(log, {"No identifier", "Yes"}, {"cannot action", "No"}))
            Assert.Equal("Renamed", NotifyEvent.DB.GetOneByPk(ne.PrimaryKey).NotName)
        End Sub

    End Class

End Namespace
