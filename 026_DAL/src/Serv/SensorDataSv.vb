' Service for sensor readings. It offers a time-range query ordered by Time_Received. SaveObject
' can hand each newly saved row to an optional ISensorArchiver. The archiver must be set on the
' shared instance from outside; while it is Nothing, saves just write the row.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject
Imports NMApp.Sensors

Namespace Serv

Public Class SensorDataSv : Inherits NMService(Of SensorData)
    Private Shared [_inst] As SensorDataSv
    Dim prop As SensorData.XProp = DAL.OBJ.SensorData.Prop
    ''' <summary>
    ''' Optional hook. When it is left as Nothing, SaveObject writes readings without archiving
    ''' anything.
    ''' </summary>
    Public Property Archiver As ISensorArchiver
    Public Shared ReadOnly Property [Inst]() As SensorDataSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New SensorDataSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ''' <summary>
    ''' Both bounds are inclusive, and rows are ordered oldest first. If dtfrom is later than dtto,
    ''' no rows can match.
    ''' </summary>
    Public Function GetBetween(dtfrom As DateTime, dtto As DateTime) As List(Of SensorData)
        Dim sd As New SensorData
        With sd.SqlData
            .WhereGreaterorEqual(prop.Time_Received, dtfrom)
            .WhereLessorEqual(prop.Time_Received, dtto)
            .OrderAscending(prop.Time_Received)
            Return Me.GetListFromQuery(sd.SqlData)
        End With
    End Function

    Function SampleFunction() As List(Of SensorData)
        Dim sd As New SensorData
        With sd.SqlData
            Return Me.GetListFromQuery(sd.SqlData)
        End With
    End Function
    ''' <summary>
    ''' Archiving runs after the base save, so the row's PrimaryKey is set. The base result is
    ''' returned, and archiving is skipped when the base save fails.
    ''' </summary>
    Overrides Function SaveObject(obj As SensorData) As Boolean
        If Not MyBase.SaveObject(obj) Then Return False
        If Not Archiver Is Nothing Then
            Archiver.ArchiveOldSensorData(obj.PrimaryKey, obj.Time_Received)
        End If
        Return True
    End Function
End Class

End Namespace
