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

        ''' <summary>
        ''' The call-details CSV row: a member name holding a comma stays one quoted column, so the
        ''' later columns stay under their headers.
        ''' </summary>
        <Fact>
        Public Sub CurrentMessageData_CsvKeepsAMemberNameWithACommaInItsColumn()
            Dim day = New Date(2026, 2, 5)
            Saved(MessageData.DB, New MessageData With {.Time_Received = day.AddHours(9), .TimeFinalised = day.AddHours(9.5), .MemberName = "Lee, Ann", .Machine_ID = 18})
            Dim lst = DAL.SelbeNorX.ArchOld.ArchivedData.MessageData.MessageDataArchivingX.Inst.GetCurrentMDataByDateReceivedOf(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)(day, day.AddDays(1), New List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect))
            Assert.Contains(",""Lee, Ann"",", lst(0).CSV)
        End Sub

        ''' <summary>
        ''' The report edit screen saves the chosen recipients on each Save: pressing Save twice must
        ''' not store them twice (the report would be mailed twice), and the report then mails them.
        ''' </summary>
        <Fact>
        Public Sub ReportRecipients_SavedOnce_AndMailedFromTheSameReport()
            Dim u = Saved(NMUser.DB, New NMUser With {.Name = "rita", .EmailAddress = "rita@venue.example", .DeviceAddress = "0400111333", .Password = "pw"})
            Dim ri = Saved(ReportInfo.DB, New ReportInfo With {.ReportName = "Weekly calls", .ReportNMUsers = CStr(u.PrimaryKey)})
            Try
                ri.SaveEmailUsersfrom()
                ri.SaveEmailUsersfrom()
                Assert.Equal(1, ReportInfoUser.Srv.GetInfosUsersFromRI(ri).Count)
                Assert.Equal({"rita@venue.example"}, ri.GetEmailusrs().Select(Function(m) m.EmailAddress).ToArray())
            Finally
                For Each riu In ReportInfoUser.Srv.GetInfosUsersFromRI(ri)
                    ReportInfoUser.DB.Delete(riu)
                Next
            End Try
        End Sub

    End Class

End Namespace
