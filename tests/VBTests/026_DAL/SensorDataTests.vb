Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' Live sensor readings read back for a period through the archiving sensor service.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SensorDataTests

        Public Sub New(db As DalDbFixture)
        End Sub

        <Fact>
        Public Sub GetSensorDataDirect_ReturnsOnlyTheSensorsReadingsInThePeriod()
            Dim bs = DAL.ArchOld.ArchivedData.SensorData.SensorDataDirectDualServiceFunctions.BS
            ' Two readings for sensor 7701: the first falls before the queried period and the
            ' second inside it.
            bs.PerformsqlNonquery("INSERT INTO SensorDatas (Time_Received, CurrentLevel, AnaSensor_ID, BatteryLevel, KState) VALUES ('2024-03-01 09:00:00', 20, 7701, 3, '00')", DAL.Serv.DataDirect.Connections.NMCON)
            bs.PerformsqlNonquery("INSERT INTO SensorDatas (Time_Received, CurrentLevel, AnaSensor_ID, BatteryLevel, KState) VALUES ('2024-03-05 09:00:00', 21, 7701, 3, '00')", DAL.Serv.DataDirect.Connections.NMCON)
            Try
                ' The period opens after the first reading and closes after the second, and the
                ' sensor list holds only 7701.
                Dim lst = DAL.ArchOld.Objects.SqlDirect.SensorDataDirect.DB.GetSensorDataDirect(New Date(2024, 3, 4), New Date(2024, 3, 6), New List(Of Integer) From {7701})
                Assert.Equal({New Date(2024, 3, 5, 9, 0, 0)}, lst.Select(Function(s) s.Time_Received).ToArray())
            Finally
                ' Deleting by sensor ID in Finally clears both inserted rows even when the
                ' assertion fails.
                bs.PerformsqlNonquery("DELETE FROM SensorDatas WHERE AnaSensor_ID = 7701", DAL.Serv.DataDirect.Connections.NMCON)
            End Try
        End Sub

        <Fact>
        Public Sub GetSensorDataDirect_OfAllSensors_ReturnsOnlyTheReadingsInThePeriod()
            Dim bs = DAL.Serv.DataDirect.SensorDataDirectService.BS
            ' Again one reading before the period and one inside it, this time for sensor 7702.
            bs.PerformsqlNonquery("INSERT INTO SensorDatas (Time_Received, CurrentLevel, AnaSensor_ID, BatteryLevel, KState) VALUES ('2024-04-01 09:00:00', 20, 7702, 3, '00')", DAL.Serv.DataDirect.Connections.NMCON)
            bs.PerformsqlNonquery("INSERT INTO SensorDatas (Time_Received, CurrentLevel, AnaSensor_ID, BatteryLevel, KState) VALUES ('2024-04-05 09:00:00', 20, 7702, 3, '00')", DAL.Serv.DataDirect.Connections.NMCON)
            Try
                ' No sensor list is passed, so other sensors' readings can come back as well; the
                ' Where keeps only 7702's.
                Dim lst = DAL.Serv.DataDirect.SensorDataDirectService.Inst.GetSensorDataDirect(New Date(2024, 4, 4), New Date(2024, 4, 6))
                Assert.Equal({New Date(2024, 4, 5, 9, 0, 0)}, lst.Where(Function(s) s.AnaSensor_ID = 7702).Select(Function(s) s.Time_Received).ToArray())
                ' The older direct service must return the same single in-period reading for the
                ' same period.
                Dim old = DAL.ArchOld.Objects.SqlDirect.SensorDataDirect.DB.GetSensorDataDirect(New Date(2024, 4, 4), New Date(2024, 4, 6))
                Assert.Equal({New Date(2024, 4, 5, 9, 0, 0)}, old.Where(Function(s) s.AnaSensor_ID = 7702).Select(Function(s) s.Time_Received).ToArray())
            Finally
                bs.PerformsqlNonquery("DELETE FROM SensorDatas WHERE AnaSensor_ID = 7702", DAL.Serv.DataDirect.Connections.NMCON)
            End Try
        End Sub

    End Class

End Namespace
