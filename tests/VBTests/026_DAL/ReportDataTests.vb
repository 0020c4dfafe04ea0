Imports DAL.OBJ
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' The report mailer's read of call history: finalised calls received in the period, read from
    ''' the live MessageDatas table through the two-database connection.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ReportDataTests
        Inherits SavedRowsRemoved

        <Fact>
        Public Sub CurrentMessageData_FinalisedCallsReceivedInThePeriod()
            Dim day = New Date(2026, 2, 3)
            Saved(MessageData.DB, New MessageData With {.Time_Received = day.AddHours(9), .TimeFinalised = day.AddHours(9.5), .MemberName = "In period", .Machine_ID = 17})
            Saved(MessageData.DB, New MessageData With {.Time_Received = day.AddHours(10), .MemberName = "Not finalised"})
            Saved(MessageData.DB, New MessageData With {.Time_Received = day.AddHours(-2), .TimeFinalised = day.AddHours(-1), .MemberName = "Before"})

            Dim lst = DAL.SelbeNorX.ArchOld.ArchivedData.MessageData.MessageDataArchivingX.Inst.GetCurrentMDataByDateReceivedOf(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)(day, day.AddDays(1), New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect))
            Assert.Equal({"In period"}, lst.Select(Function(m) m.MemberName).ToArray())
            Assert.Equal(day.AddHours(9), lst(0).Time_Received)
            ' The Call Details machine column: with no machine string, the machine number.
            Assert.Equal("17", lst(0).Machine_IDString)
        End Sub

    End Class

End Namespace
