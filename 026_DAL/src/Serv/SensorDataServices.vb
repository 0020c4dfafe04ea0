' Saves SensorData rows through NMService and, when an archiver has been assigned, hands each
' successfully saved row to it. Archiver is set from outside on the single instance that Inst
' creates. Until it is set, saves proceed without archiving.
Namespace Serv
Public Class SensorDataServices
    Inherits NMService(Of OBJ.SensorData)
    Private Shared _inst As SensorDataServices

    Public Shared ReadOnly Property Inst() As SensorDataServices
        Get
            If _inst Is Nothing Then
                _inst = New SensorDataServices
            End If
            Return _inst
        End Get
    End Property

    Private prop As OBJ.SensorData.lProp
    Private Sub New()
        prop = OBJ.SensorData.Prop
    End Sub

    ''' <summary>
    ''' Optional: Nothing skips the archiving step in SaveObject entirely, and the save still
    ''' returns True.
    ''' </summary>
    Public Property Archiver As NMApp.Sensors.ISensorArchiver

    Function SampleFunction() As List(Of OBJ.SensorData)
        Dim dataobj As OBJ.SensorData = New OBJ.SensorData()
        Dim sqldata As SQLLib.SqlObject.JoinInfo = dataobj.SqlData
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Overrides Function SaveObject(obj As OBJ.SensorData) As Boolean
        ' Returns False when the base save fails. Archiving runs only after a successful save, with
        ' this row's key and receive time.
        If Not MyBase.SaveObject(obj) Then
            Return False
        End If
        If Archiver IsNot Nothing Then
            Archiver.ArchiveOldSensorData(obj.PrimaryKey, obj.Time_Received)
        End If
        Return True
    End Function

End Class
End Namespace
