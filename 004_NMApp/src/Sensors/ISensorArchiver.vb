' Contract to archive old sensor data for a key and a received date.
Namespace Sensors

    Public Interface ISensorArchiver
        Sub ArchiveOldSensorData(ByVal pk As Long, ByVal DateReceived As Date)
    End Interface
End Namespace
