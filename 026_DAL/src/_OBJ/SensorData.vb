' Maps one reading from SensorDatas: the time it was received, a level and a battery level for an
' analog sensor ID, and a KState string. XProp names the stored columns.
#Region "Imports"
Imports NMApp

#End Region

Namespace OBJ

Public Class SensorData
    Inherits SQLLib.SqlObject









    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property


    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "SensorDatas"
        End Get
    End Property


    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "SensorData_ID"
        End Get
    End Property










    ''' <summary>
    ''' EMPTYDATE marks a reading whose receive time has not been set.
    ''' </summary>
    Protected _Time_Received As Date = GPI.Dates.Standard.EMPTYDATE
    Public Overridable Property Time_Received() As Date
        Get
            Return _Time_Received
        End Get
        Set(ByVal value As Date)
            _Time_Received = value
        End Set
    End Property

    Public Property KState As String

    Protected _CurrentLevel As Single
    Public Overridable Property CurrentLevel() As Single
        Get
            Return _CurrentLevel
        End Get
        Set(ByVal value As Single)
            _CurrentLevel = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the sensor's ID as a plain integer, not a loaded parent object.
    ''' </summary>
    Protected _AnaSensor_ID As Integer
    Public Overridable Property AnaSensor_ID() As Integer
        Get
            Return _AnaSensor_ID
        End Get
        Set(ByVal value As Integer)
            _AnaSensor_ID = value
        End Set
    End Property

    Protected _BatteryLevel As Single
    Public Overridable Property BatteryLevel() As Single
        Get
            Return _BatteryLevel
        End Get
        Set(ByVal value As Single)
            _BatteryLevel = value
        End Set
    End Property

    ''' <summary>
    ''' Shared service instance used to load and save readings.
    ''' </summary>
    Public Shared ReadOnly Property DB() As DAL.Serv.SensorDataSv
        Get
            Return DAL.Serv.SensorDataSv.Inst
        End Get
    End Property

    Public Class XProp
        Inherits SQLLib.PropListBase

        Public Time_Received As String = "Time_Received"
        Public CurrentLevel As String = "CurrentLevel"
        Public AnaSensor_ID As String = "AnaSensor_ID"
        Public BatteryLevel As String = "BatteryLevel"
        Public KState As String = "KState"

    End Class

End Class
End Namespace
