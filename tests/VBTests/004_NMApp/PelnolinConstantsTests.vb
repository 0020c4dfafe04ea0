Imports NMApp.PELNOLIN
Imports Xunit

''' <summary>
''' The PELNOLIN dispatch characters: the constants, the DisPatch enum and the notification codes
''' the message decoding reads agree.
''' </summary>
Public Class PelnolinConstantsTests
    <Fact>
    Public Sub ClearDispatchCharacterIsTheEnumsAndTheDecodersClearCode()
        Assert.Equal(DisPatch.Clear_Dispatch, PelnolinConstants.GetDispatchEnum(PelnolinConstants.Clear_Dispatch))
        Assert.Equal(NMApp.MessageParts.NotificationTypes.ARAccptRetFirE,
                     New NMLogic.PELNOLIN.NotificationDictionary().GetNotificationType(PelnolinConstants.Jackpot & PelnolinConstants.Clear_Dispatch))
    End Sub
End Class
