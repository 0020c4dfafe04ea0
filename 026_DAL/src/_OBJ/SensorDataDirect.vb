' Holds one sensor reading whose column values go through GetValue and SetValue, keyed by the
' names in lProp. The target table defaults to SensorDatas. Through ITableNameObject it can be
' pointed at another table, such as the per-period name that newTableName builds from
' Time_Received, and then reset to the default. CSVColumns and CSVString give a header and a
' matching five-field row for export. SensorState and SensorName read from the parent AnaSensor.
Imports GPI
Imports SQLLib

Namespace OBJ
Public Class SensorDataDirect
    Inherits SqlDirectObject
    Implements Serv.DataDirect.ITableNameObject

    ''' <summary>
    ''' The parent sensor is kept in a plain field, not through GetValue, so it has no column in
    ''' lProp.
    ''' </summary>
    Private _AnaSensor_Parent As AnaSensor

    Public Property KState As String
        Get
            Return GetValue(Nothing, Me.Prop.KState)
        End Get
        Set(value As String)
            SetValue(value, Prop.KState)
        End Set
    End Property
    Public Overridable Property Time_Received As Date
        Get
            Return GetValue(Nothing, Me.Prop.Time_Received)
        End Get
        Set(value As Date)
            SetValue(value, Prop.Time_Received)
        End Set
    End Property
    Public Overridable Property CurrentLevel As Single
        Get
            Return GetValue(Nothing, Me.Prop.CurrentLevel)
        End Get
        Set(value As Single)
            SetValue(value, Prop.CurrentLevel)
        End Set
    End Property
    Public Overridable Property AnaSensor_ID As Integer
        Get
            Return GetValue(Nothing, Me.Prop.AnaSensor_ID)
        End Get
        Set(value As Integer)
            SetValue(value, Prop.AnaSensor_ID)
        End Set
    End Property
    Public Overridable Property BatteryLevel As Single
        Get
            Return GetValue(Nothing, Me.Prop.BatteryLevel)
        End Get
        Set(value As Single)
            SetValue(value, Prop.BatteryLevel)
        End Set
    End Property
    Public Property AnaSensor_Parent As AnaSensor
        Get
            Return _AnaSensor_Parent
        End Get
        Set(value As AnaSensor)
            _AnaSensor_Parent = value
        End Set
    End Property
    ''' <summary>
    ''' Gives an empty string when no parent sensor is attached, so CSVString still builds a row.
    ''' </summary>
    Public ReadOnly Property SensorName As String
        Get
            If Not AnaSensor_Parent Is Nothing Then
                Return AnaSensor_Parent.DisplayName
            End If
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Lists the same five fields, in the same order, that CSVString writes.
    ''' </summary>
    Public Shared ReadOnly Property CSVColumns As String
        Get
            Return "Name,Date and Time,Value " & Chr(176) & "C,Battery Level,Sensor State"
        End Get
    End Property
    Public ReadOnly Property CSVString As String
        Get
            ' Underscores in the state name become spaces, so a state named A_B prints as "A B".
            Return SensorName & "," & Format(Time_Received, Dates.Standard.AusLongDate) & "," & CurrentLevel & "," & BatteryLevel & "," & SensorState.ToString.Replace("_", " ")
        End Get
    End Property

    Public ReadOnly Property SensorState As NMApp.Sensors.SensorState
        Get
            Return AnaSensor.GetSensorState(KState)
        End Get
    End Property
    ''' <summary>
    ''' The suffix is the year, month, day, hour and minute of Time_Received, so readings from the
    ''' same minute map to the same table name.
    ''' </summary>
    Public Function newTableName() As String
        Return "SensorDatas_" & Format(Time_Received, "yyyyMMddHHmm")
    End Function
    ''' <summary>
    ''' The integer AnaSensor_ID is converted to its text form.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return AnaSensor_ID
    End Function

    Sub New()


    End Sub
    ''' <summary>
    ''' Field initializers run before this body, so the name passed in replaces the SensorDatas
    ''' default.
    ''' </summary>
    Sub New(tableName As String)
        _tableName = tableName
    End Sub

    Private _tableName As String = "SensorDatas"

    Public Sub settablename(tablename As String) Implements Serv.DataDirect.ITableNameObject.settablename
        _tableName = tablename
    End Sub
    ''' <summary>
    ''' Puts back the same default table name that a new object starts with.
    ''' </summary>
    Public Sub SetTodefault() Implements Serv.DataDirect.ITableNameObject.SetTodefault
        _tableName = "SensorDatas"
    End Sub


    Private Shared _Prop As lProp
    Public Shared ReadOnly Property Prop As lProp
        Get
            If _Prop Is Nothing Then _Prop = New lProp
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return _tableName
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "SensorData_ID"
        End Get
    End Property
    ''' <summary>
    ''' Exposes the time column name through the interface, so code that handles any table-named
    ''' object can filter by time.
    ''' </summary>
    Public ReadOnly Property Time_ReceivedName As String Implements Serv.DataDirect.ITableNameObject.Time_ReceivedName
        Get
            Return Prop.Time_Received
        End Get
    End Property

    Public Class lProp : Inherits PropListBase
        Public Time_Received As String = "Time_Received"
        Public CurrentLevel As String = "CurrentLevel"
        Public AnaSensor_ID As String = "AnaSensor_ID"
        Public BatteryLevel As String = "BatteryLevel"
        Public KState As String = "KState"

    End Class


End Class

End Namespace
