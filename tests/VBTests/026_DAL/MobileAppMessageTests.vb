Imports DAL.OBJ
Imports NMApp.MobileApp
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' The status flags of the messages sent to the mobile app: a manual close ORs the Closed flag
    ''' into the call's messages only, and the service picks up the app's answers it has not acted on.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MobileAppMessageTests
        Inherits SavedRowsRemoved

        <Fact>
        Public Sub ManualClose_FlagsOnlyThatCallsMessages_AndUnansweredActionsAreFound()
            Dim cm As New CurrentMessage With {.PrimaryKey = 9001}
            Dim other As New CurrentMessage With {.PrimaryKey = 9002}
            Dim arrived = Saved(MobileAppMessage.DB, New MobileAppMessage With {.CurrentMessage_ID = 9001, .Status = AppStatusTypes.Arrival, .Message = "a"})
            Saved(MobileAppMessage.DB, New MobileAppMessage With {.CurrentMessage_ID = 9001, .Message = "b"})
            Saved(MobileAppMessage.DB, New MobileAppMessage With {.CurrentMessage_ID = 9002, .Status = AppStatusTypes.Arrival, .WinServAction = AppStatusTypes.Arrival, .Message = "c"})
            Assert.Equal(2, MobileAppMessage.DB.GetwhereNotClosed(cm).Count)
            Dim unanswered = MobileAppMessage.DB.GetUnrepondedByMessageType(AppStatusTypes.Arrival)
            Assert.Equal({"a"}, unanswered.Select(Function(m) m.Message).ToArray())

            MobileAppMessage.DB.UpdateOnManualclose(cm)
            Assert.Empty(MobileAppMessage.DB.GetwhereNotClosed(cm))
            Assert.Single(MobileAppMessage.DB.GetwhereNotClosed(other))
            Dim back = MobileAppMessage.DB.GetOneByPk(arrived.PrimaryKey)
            Assert.Equal(CShort(AppStatusTypes.Arrival Or AppStatusTypes.Closed), back.Status)
        End Sub

    End Class

End Namespace
