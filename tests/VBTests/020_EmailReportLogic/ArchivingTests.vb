Imports EmailReportLogic.Archiving
Imports Xunit

Namespace EmailReportLogicTests

    ''' <summary>
    ''' A report range split at the last archived date: the archive tables (MD + start and end
    ''' month) hold the part before it, the live table the rest.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ArchivingTests

        Public Sub New(db As DALTests.DalDbFixture)
        End Sub

        <Fact>
        Public Sub GetTableDataBetweenDates_SplitsAtTheLastArchivedDate()
            ' Through the program's own archive connection, as the archiving creates its tables.
            DAL.ArchOld.ArchivedData.Base.ArchivingWithTwoConnectionsFuncs.Inst.PerformArchSqlNonquery("CREATE TABLE MD202401202403 (MessageData_ID bigint NOT NULL PRIMARY KEY, Time_Received datetime NULL)")
            ' The table lands in the archiving database, not in the live one.
            Assert.Equal(0, DAL.ArchOld.ArchivedData.Base.ArchivingWithTwoConnectionsFuncs.BS.GetDataTableFromsql(
                "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'MD202401202403'", DAL.Serv.DataDirect.Connections.NMCON).Rows.Count)
            Dim arch = NMApp.Registry.Inst.ArchiveData
            Dim last = arch.LastArchivedDate
            arch.LastArchivedDate = New Date(2024, 4, 1)
            Try
                ArchTableHolder.Inst.RefreshIfNeeded(New Date(2100, 1, 1))
                Dim parts = ArchTableHolder.Inst.GetTableDataBetweenDates(New Date(2024, 3, 15), New Date(2024, 4, 10), New Date(2100, 1, 1))
                Assert.Equal({"MD202401202403 2024-03-15 2024-04-01 False", "MessageDatas 2024-04-01 2024-04-10 True"},
                             parts.Select(Function(p) p.TableName & " " & p.StartDate.ToString("yyyy-MM-dd") & " " & p.EndDate.ToString("yyyy-MM-dd") & " " & p.IsCurrent).ToArray())
            Finally
                arch.LastArchivedDate = last
            End Try
        End Sub

    End Class

End Namespace
