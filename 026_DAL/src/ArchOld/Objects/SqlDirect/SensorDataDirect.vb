' Maps one sensor reading to a database row whose table can be switched, so the same object works
' with the live SensorDatas table or with an archive copy. Each property value is stored under its
' column name through SQlDirectObject's GetPropertyValue and SetValue. The ITableNameObject
' members let the archiving code retarget the table, reset it to the default and filter on
' Time_Received. The remaining members format the reading for CSV output, using the parent sensor
' for its name and the stored KState for its state.
Imports NMApp.OutputData
Imports DAL.DTOLimit
Imports GPI
Imports DAL.Serv.Archiving
Imports SQLLib
Imports DAL.ArchOld.Objects.SqlDirect
Imports DAL.Serv.DataDirect
Imports GPI.Time
Imports NMApp
Imports DAL.ArchOld.ArchivedData.Base

Namespace ArchOld.Objects.SqlDirect


    Public Class SensorDataDirect
        Inherits SQlDirectObject
        Implements ITableNameObject
        ''' <summary>
        ''' _tableName is used when sensor data is archived, and a new table is required.
        ''' specifying the new tablename and saving will create a new table.
        ''' Ensure that you only specify the new table and only save once.
        ''' </summary>
        Private _tableName As String = "SensorDatas"

        ''' <summary>
        ''' Created on first use by Prop and shared by all instances.
        ''' </summary>
        Private Shared _Prop As XProp

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Points a new object at the given table, for example an archive table, instead of
        ''' SensorDatas.
        ''' </summary>
        Public Sub New(tableName As String)
            _tableName = tableName
        End Sub

        Public Shared ReadOnly Property DB As DAL.ArchOld.ArchivedData.SensorData.SensorDataDirectDualServiceFunctions
            Get
                Return DAL.ArchOld.ArchivedData.SensorData.SensorDataDirectDualServiceFunctions.Inst
            End Get
        End Property

        Public Sub settablename(tablename As String) Implements ITableNameObject.settablename
            _tableName = tablename
        End Sub

        ''' <summary>
        ''' CreateNewCopyArchiveTable calls this before reading the schema, so the copied columns
        ''' come from SensorDatas.
        ''' </summary>
        Public Sub SetTodefault() Implements ITableNameObject.SetTodefault
            _tableName = "SensorDatas"
        End Sub


        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return _tableName
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                ' CreateNewCopyArchiveTable declares this column as the bigint key of each archive
                ' table and leaves it out of the copied columns.
                Return "SensorData_ID"
            End Get
        End Property

        ''' <summary>
        ''' GetNewQuery applies its start and end dates to this column.
        ''' </summary>
        Public ReadOnly Property Time_ReceivedName As String Implements ITableNameObject.Time_ReceivedName
            Get
                Return Prop.Time_Received
            End Get
        End Property

        Public Property KState As String
            Get
                Return GetPropertyValue(Nothing, "KState")
            End Get
            Set(ByVal value As String)
                SetValue(value, "KState")
            End Set
        End Property

        Public Overridable Property Time_Received As DateTime
            Get
                Return GetPropertyValue(Nothing, "Time_Received")
            End Get
            Set(ByVal value As DateTime)
                SetValue(value, "Time_Received")
            End Set
        End Property

        Public Overridable Property CurrentLevel As Single
            Get
                Return GetPropertyValue(Nothing, "CurrentLevel")
            End Get
            Set(ByVal value As Single)
                SetValue(value, "CurrentLevel")
            End Set
        End Property

        Public Overridable Property AnaSensor_ID As Integer
            Get
                Return GetPropertyValue(Nothing, "AnaSensor_ID")
            End Get
            Set(ByVal value As Integer)
                SetValue(value, "AnaSensor_ID")
            End Set
        End Property


        Public Overridable Property BatteryLevel As Single
            Get
                Return GetPropertyValue(Nothing, "BatteryLevel")
            End Get
            Set(ByVal value As Single)
                SetValue(value, "BatteryLevel")
            End Set
        End Property

        ''' <summary>
        ''' this is a parent object containing the sensor description
        ''' </summary>
        Public Property AnaSensor_Parent As OBJ.AnaSensor

        ''' <summary>
        ''' Empty when no parent sensor has been set, so the CSV line keeps its first column.
        ''' </summary>
        Public ReadOnly Property SensorName As String
            Get
                If AnaSensor_Parent IsNot Nothing Then
                    Return AnaSensor_Parent.DisplayName
                End If
                Return ""
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' The Integer ID is converted to text implicitly.
            Return AnaSensor_ID
        End Function

        ''' <summary>
        ''' Column order matches CSVString: name, time, level, battery level, state.
        ''' </summary>
        Public Shared ReadOnly Property CSVColumns() As String
            Get
                Return "Name,Date and Time,Value " & Chr(176) & "C,Battery Level,Sensor State"
            End Get
        End Property

        Public ReadOnly Property CSVString As String
            Get
                ' Values are joined with plain commas and no quoting; the state's enum name has
                ' underscores replaced by spaces.
                Return SensorName & "," &
                Format(Time_Received, Dates.Standard.AusLongDate) & "," &
                CurrentLevel & "," &
                BatteryLevel & "," & SensorState.ToString.Replace("_", " ")
            End Get
        End Property

        Public ReadOnly Property SensorState() As NMApp.Sensors.SensorState
            Get
                ' Derived from the stored KState text each time it is read.
                Return OBJ.AnaSensor.GetSensorState(KState)
            End Get
        End Property

        ''' <summary>
        ''' returns the name of the table that the object should be saved to.
        ''' Should be the same as getTableName of the object.
        ''' </summary>
        Public Function newTableName() As String
            ' The suffix is Time_Received formatted as twelve digits of year, month, day, hour and
            ' minute, so readings received within the same minute give the same table name.
            Return "SensorDatas_" + Format(Time_Received, "yyyyMMddHHmm")
        End Function

        ''' <summary>
        ''' Column names held as plain strings; Time_ReceivedName reads Time_Received from the
        ''' shared instance.
        ''' </summary>
        Public Class XProp
            Inherits PropListBase
            Public Time_Received As String = "Time_Received"
            Public CurrentLevel As String = "CurrentLevel"
            Public AnaSensor_ID As String = "AnaSensor_ID"
            Public BatteryLevel As String = "BatteryLevel"
            Public KState As String = "KState"
        End Class

    End Class


End Namespace
