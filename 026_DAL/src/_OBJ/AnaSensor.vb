' Holds one analog sensor's persisted settings (thresholds, dead zone, alert delay, prefix, parent
' links) together with its latest reading, battery level, error code and derived alarm state. New
' readings arrive as a TempAns: ShouldUpdate copies whatever changed into the sensor and
' recomputes the alarm state with a dead-zone hysteresis, so a level must move back past the
' threshold by DeadZone before the alarm clears. The nested state objects each take a snapshot of
' the sensor and compare it with the previous snapshot of the same kind. They share one
' dueTimhandler that starts or cancels the AlertDelaySecs wait before an alert is due. The XProp
' name strings drive reflection-based copying and single-column saves through the AnaSensorSv
' service.
Imports SQLLib
Imports NMApp
Imports System.ComponentModel.DataAnnotations
Imports DAL.OBJ
Imports GPI.Dates.Standard

Namespace OBJ
Public Class AnaSensor
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject

#Region "static members and props"

    ''' <summary>
    ''' Created lazily on first access to Prop and then shared by every caller.
    ''' </summary>
    Private Shared _Prop As XProp

    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get

    End Property

#End Region

#Region "private data"

    <MaxLength(1, ErrorMessage:=" Sensor Prefix  is beyond the maximum length of 1")> _
    Public Property SensorPrefix As String = "A"


    Public Property AlertDelaySecs As Integer = 60


    ''' <summary>
    ''' Starts as Normal; ShouldUpdate, SetAlarmstate and AlarmStateValueObject.SavealarmState
    ''' change it, and the hysteresis rules read it as the previous state.
    ''' </summary>
    Private _AlarmState As Sensors.AlarmState = Sensors.AlarmState.Normal
    Public Property AlarmState() As Sensors.AlarmState
        Get
            Return _AlarmState
        End Get
        Set(ByVal value As Sensors.AlarmState)
            _AlarmState = value
        End Set
    End Property

    Public Property BatteryAckState As Sensors.AcknowlegedState = Sensors.AcknowlegedState.Unack

    Public Property AcknowledgedState As Sensors.AcknowlegedState = Sensors.AcknowlegedState.Unack

    Private _ReAlarmMinutes As Integer = 2
    Public Property ReAlarmMinutes() As Integer
        Get
            Return _ReAlarmMinutes
        End Get
        Set(ByVal value As Integer)
            _ReAlarmMinutes = value
        End Set
    End Property

    ''' <summary>
    ''' The setter also raises SError and BattteryAlarmState, because both of those read-only
    ''' properties are computed from this value.
    ''' </summary>
    Private _ErrorShort As Sensors.SensorError
    Public Property ErrorShort() As Sensors.SensorError
        Get
            Return _ErrorShort
        End Get
        Set(ByVal value As Sensors.SensorError)
            _ErrorShort = value
            OnValueChanged("ErrorShort")
            OnValueChanged("SError")
            OnValueChanged("BattteryAlarmState")

        End Set
    End Property

    Private _BatteryLowAlarm As Single
    Public Property BatteryLowAlarm() As Single
        Get
            Return _BatteryLowAlarm
        End Get
        Set(ByVal value As Single)
            _BatteryLowAlarm = value
        End Set
    End Property

    Private _BatteryLevel As Single
    Public Property BatteryLevel() As Single
        Get
            Return _BatteryLevel
        End Get
        Set(ByVal value As Single)
            _BatteryLevel = value
            ' BattteryAlarmState is raised too, since it compares this level against
            ' BatteryLowAlarm.
            OnValueChanged("BatteryLevel")
            OnValueChanged("BattteryAlarmState")
        End Set
    End Property

    Public Property ConIndex() As Integer = 0
    ''' <summary>
    ''' Width of the hysteresis band. With HighAlarm 30 and DeadZone 2, a High alarm clears only
    ''' when the level drops to 28 or below. With LowAlarm 5, a Low alarm clears only when the level
    ''' rises to 7 or above.
    ''' </summary>
    Protected _DeadZone As Single = 2.0
    Public Property DeadZone() As Single
        Get
            Return _DeadZone
        End Get
        Set(ByVal value As Single)
            _DeadZone = value
        End Set
    End Property


    <Required(ErrorMessage:="Please choose a Base Unit")> _
    Public Overridable Property SensorBaseUnit_Parent() As SensorBaseUnit  'Parent SensorBaseUnit

    <Required(ErrorMessage:="Please choose a category")> _
    Public Overridable Property SensorCategory_Parent As SensorCategory
    Public Property SIndex As Short
    ''' <summary>
    ''' The threshold and range fields are Double, but their public properties are Single, so values
    ''' are narrowed to Single on each read and write.
    ''' </summary>
    Protected _LowAlarm As Double

    Protected _HighAlarm As Double
    Protected _CurrentLevel As Double = 0.0
    Protected _SensorName As String
    Protected _SensorState As Sensors.SensorState
    Protected _MaxValue As Double
    Protected _MinValue As Double
    Protected _NMConnection_Parent As NMConnection

#End Region

#Region " properties "


    Public Overridable Property LowAlarm() As Single
        Get
            Return _LowAlarm
        End Get
        Set(ByVal value As Single)
            _LowAlarm = value
        End Set
    End Property

    Public Overridable Property HighAlarm() As Single
        Get
            Return _HighAlarm
        End Get
        Set(ByVal value As Single)
            _HighAlarm = value
        End Set
    End Property


    Public Overridable Property CurrentLevel() As Single
        Get
            Return _CurrentLevel
        End Get
        Set(ByVal value As Single)
            _CurrentLevel = value
            OnValueChanged("CurrentLevel")


        End Set
    End Property

    ''' <summary>
    ''' DisplayName and SensorName share _SensorName, so the setter raises "SensorName" to keep
    ''' bindings to either name current.
    ''' </summary>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _SensorName
        End Get
        Set(ByVal value As String)
            _SensorName = value
            OnValueChanged("SensorName")
        End Set
    End Property
    ''' <summary>Column SensorName of the table; the same value as DisplayName.</summary>
    Public Property SensorName As String
        Get
            Return _SensorName
        End Get
        Set(value As String)
            ' Routed through DisplayName so the change notification is raised in one place.
            DisplayName = value
        End Set
    End Property

    Public Overridable Property SensorState() As Sensors.SensorState
        Get
            Return _SensorState
        End Get
        Set(ByVal value As Sensors.SensorState)
            _SensorState = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "" when there is no error. Otherwise it returns the enum member name with
    ''' underscores turned into spaces, so a member named A_B shows as "A B".
    ''' </summary>
    Public Overridable ReadOnly Property SError() As String
        Get
            If _ErrorShort <> Sensors.SensorError.No_Error Then

                Return _ErrorShort.ToString().Replace("_", " ")
            Else
                Return ""
            End If
        End Get
    End Property


    Public Overridable Property MaxValue() As Single
        Get
            Return _MaxValue
        End Get
        Set(ByVal value As Single)
            _MaxValue = value
        End Set
    End Property

    Public Overridable Property MinValue() As Single
        Get
            Return _MinValue
        End Get
        Set(ByVal value As Single)
            _MinValue = value
        End Set
    End Property


#End Region

#Region "methods"


#Region "Data base methods."

    Public Shared ReadOnly Property DB() As Serv.AnaSensorSv
        Get
            Return Serv.AnaSensorSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' The clone receives only the configuration properties listed by DisplayConfigPropList.
    ''' Readings, error state and acknowledgement states keep their defaults in the new object.
    ''' </summary>
    Public Overrides Function DBCloneMe() As Common.IDbCloneable
        Dim bn As New AnaSensor()

        DBCopymeToTarget(bn)
        Return bn

    End Function

    Public Overrides Sub DBCopymeToTarget(ByVal bo As Common.IDbCloneable)


        ' Gets a property accessor wrapper for AnaSensor, so the copy is driven by the XProp name
        ' strings instead of by hand-written assignments.
        Dim st As CodeEx.STypes.TDWrapper = CodeEx.STypes.Discover.GetWrapper(Of AnaSensor)()
        Dim bend As AnaSensor = CType(bo, AnaSensor)
        Dim prp As String
        Dim sval As Object

        For Each prp In DisplayConfigPropList()
            sval = st.GetValue(prp, Me)
            st.SetValue(prp, bend, sval)

        Next
    End Sub

    ''' <summary>
    ''' Names of the persisted configuration properties that DBCopymeToTarget copies. Adding a
    ''' property to the copy means adding its XProp name here.
    ''' </summary>
    Public Shared Function DisplayConfigPropList() As String()


        Return New String() {Prop.AlertDelaySecs, Prop.ReAlarmMinutes, Prop.BatteryLowAlarm, Prop.ConIndex, Prop.DeadZone, Prop.SensorBaseUnit_Parent,
            Prop.SensorCategory_Parent, Prop.SIndex, Prop.LowAlarm, Prop.HighAlarm, Prop.SensorName, Prop.MaxValue, Prop.MinValue, Prop.AlarmState, Prop.SensorPrefix}

    End Function

    ''' <summary>
    ''' Names of the live reading properties, kept apart from the configuration list above.
    ''' </summary>
    Public Shared Function GetNondisplayProps() As Object
        Return New String() {Prop.ErrorShort, Prop.BatteryLevel, Prop.CurrentLevel, Prop.SensorState}
    End Function

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "AnaSensors"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "AnaSensor_ID"
        End Get
    End Property

#End Region

#Region "calculated fields"

    Public ReadOnly Property RelativeValue() As Single
        Get

            ' Position of the current level within the Min..Max range. For example, Min 0, Max 50
            ' and Current 25 give 0.5.
            Return CSng((_CurrentLevel - _MinValue) / (_MaxValue - _MinValue))
        End Get
    End Property

    ''' <summary>
    ''' Maps RelativeValue linearly onto a position range: 0 gives minpos and 1 gives maxpos. With a
    ''' relative value of 0.5, minpos 200 and maxpos 0, the result is (1-0.5)*(200-0)+0 = 100.
    ''' </summary>
    Public Function GetrelativePos(minpos As Single, maxpos As Single) As Single
        Return (1 - RelativeValue) * (minpos - maxpos) + maxpos
    End Function
    Public ReadOnly Property BatteryString() As String
        Get
            ' A reading of zero for both level and battery is treated throughout as "no data".
            ' That check comes first here, then an error code, then the voltage with two decimals
            ' (3.6 gives "3.60V").
            If _CurrentLevel = 0 And _BatteryLevel = 0 Then
                Return "No Read"
            Else
                If _ErrorShort <> Sensors.SensorError.No_Error Then
                    Return SError
                Else
                    Return Format(_BatteryLevel, "0.00") + "V"
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property TempCelcius() As String
        Get
            ' Checks in order: an error code, then no data, then Smoke_Fail, then the level
            ' formatted with two decimals.
            If _ErrorShort <> Sensors.SensorError.No_Error Then
                Return SError
            Else
                If _BatteryLevel = 0 And _CurrentLevel = 0 Then Return "No Read"
                If _SensorState = Sensors.SensorState.Smoke_Fail Then
                    Return "Sensor Fail"

                End If
                Return Format(_CurrentLevel, "0.00")
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Property-name strings used for reflection copying, change notification names and
    ''' single-column saves. Each value must match the real property name exactly.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public LowAlarm As String = "LowAlarm"
        Public HighAlarm As String = "HighAlarm"
        Public CurrentLevel As String = "CurrentLevel"
        Public SensorName As String = "SensorName"
        Public SensorState As String = "SensorState"
        Public SError As String = "SError"
        Public MaxValue As String = "MaxValue"
        Public MinValue As String = "MinValue"
        Public SIndex As String = "SIndex"
        Public SensorCategory_Parent As String = "SensorCategory_Parent"
        Public ConIndex As String = "ConIndex"
        Public DeadZone As String = "DeadZone"
        Public BatteryLevel As String = "BatteryLevel"
        Public BatteryLowAlarm As String = "BatteryLowAlarm"
        Public SensorBaseUnit_Parent As String = "SensorBaseUnit_Parent"
        Public ErrorShort As String = "ErrorShort"
        Public ReAlarmMinutes As String = "ReAlarmMinutes"
        Public AcknowledgedState As String = "AcknowledgedState"
        Public BatteryAckState As String = "BatteryAckState"
        Public AlarmState As String = "AlarmState"
        Public AlertDelaySecs As String = "AlertDelaySecs"
        Public SensorPrefix As String = "SensorPrefix"
    End Class

    ''' <summary>
    ''' Carries one incoming reading. ShouldUpdate compares it with the sensor's stored values.
    ''' </summary>
    Public Class TempAns
        Public CurrentLevel As Single
        Public ErrorShort As Sensors.SensorError
        Public BatteryLevel As Single
        ''' <summary>
        ''' Set to True by ShouldUpdate when any value differs. It is never set back to False there,
        ''' so an instance that was already flagged stays flagged.
        ''' </summary>
        Public ShouldUpdate As Boolean = False
        Public Dataok As Boolean = True
        Public Kstate As String = ""
        ''' <summary>
        ''' Computes the next alarm state from this reading and the sensor's current state. A level
        ''' at or above HighAlarm is High, and a level below LowAlarm is Low. Inside the band, a
        ''' sensor already in High or Low stays there until the level passes the threshold by
        ''' DeadZone. For example, with High 30 and DeadZone 2, a level of 29 stays High and 28
        ''' becomes Normal.
        ''' </summary>
        Public Function GetAlarmState(ans As AnaSensor) As Sensors.AlarmState

            If CurrentLevel = 0 And BatteryLevel = 0 Then Return Sensors.AlarmState.Not_Inuse
            If CurrentLevel >= ans.HighAlarm Then Return Sensors.AlarmState.High
            If CurrentLevel < ans.LowAlarm Then Return Sensors.AlarmState.Low
            If ans.AlarmState = Sensors.AlarmState.High Then
                If CurrentLevel <= ans.HighAlarm - ans.DeadZone Then
                    Return Sensors.AlarmState.Normal
                Else
                    Return Sensors.AlarmState.High
                End If
            ElseIf ans.AlarmState = Sensors.AlarmState.Low Then
                If CurrentLevel >= ans.LowAlarm + ans.DeadZone Then
                    Return Sensors.AlarmState.Normal
                Else
                    Return Sensors.AlarmState.Low
                End If
            End If
            ' Reached when the sensor was Normal, Not_Inuse or any other state and the level is
            ' within the thresholds.
            Return Sensors.AlarmState.Normal

        End Function

        ''' <summary>
        ''' Reads the first two characters of Kstate. A "1" in either position means Smoke_Fail;
        ''' otherwise the state is OK.
        ''' </summary>
        Public ReadOnly Property SensorState As Sensors.SensorState
            Get
                Dim ss As Sensors.SensorState
                ' With one character or fewer, ss is returned uninitialised, which is the enum's
                ' zero value.
                If Kstate.Length > 1 Then
                    If Kstate(0) = "1" Or Kstate(1) = "1" Then
                        ss = Sensors.SensorState.Smoke_Fail
                    Else
                        ss = Sensors.SensorState.OK
                    End If
                Else
                End If
                Return ss
            End Get
        End Property

    End Class

#End Region


#Region " new interface implementations "


    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
    Public ReadOnly Property IPaddress() As String
        Get
            ' Returns Nothing when no base unit is attached.
            Return SensorBaseUnit_Parent?.IPAddress
        End Get
    End Property


    Public ReadOnly Property ConnectionName() As String
        Get
            Return SensorBaseUnit_Parent?.ConnectIonName
        End Get
    End Property

#Region "Acknowledgecaptions"
    ''' <summary>
    ''' Caption for a toggle button. The wording flips with BatteryAckState.
    ''' </summary>
    Public ReadOnly Property BatteryAckCaption As String
        Get
            If BatteryAckState = Sensors.AcknowlegedState.Unack Then
                Return "Acknowledge " + DisplayName
            Else
                Return "UnAcknowledge " + DisplayName
            End If
        End Get
    End Property
    Public ReadOnly Property AckCaption As String
        Get
            If AcknowledgedState = Sensors.AcknowlegedState.Unack Then
                Return "Acknowledge " + DisplayName
            Else
                Return "UnAcknowledge " + DisplayName
            End If
        End Get
    End Property
#End Region

#Region " acknowledge et al "
    ''' <summary>
    ''' Enabled only when data is present and the battery is at or below BatteryLowAlarm, which is
    ''' the same boundary BatteryStateObject uses.
    ''' </summary>
    Public ReadOnly Property BatteryAcknowledgeUnackEnabled As Boolean
        Get
            If _CurrentLevel = 0 And _BatteryLevel = 0 Then Return False
            Return _BatteryLevel <= _BatteryLowAlarm
        End Get
    End Property
    ''' <summary>
    ''' Enabled only when data is present, there is no error code, and the alarm state is High or
    ''' Low.
    ''' </summary>
    Public ReadOnly Property AcknowledgeUnackEnabled() As Boolean
        Get
            If _CurrentLevel = 0 And _BatteryLevel = 0 Then Return False
            If _ErrorShort <> Sensors.SensorError.No_Error Then Return False
            If _AlarmState = Sensors.AlarmState.High Then Return True
            If _AlarmState = Sensors.AlarmState.Low Then Return True
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Flips between Unack and ack. It changes the in-memory value only; saving is left to the
    ''' caller.
    ''' </summary>
    Public Sub ToggleAcknowledgeState()
        If AcknowledgedState = Sensors.AcknowlegedState.Unack Then
            AcknowledgedState = Sensors.AcknowlegedState.ack
        Else
            AcknowledgedState = Sensors.AcknowlegedState.Unack
        End If
    End Sub
    Public Sub ToggleBatteryAckState()
        If BatteryAckState = Sensors.AcknowlegedState.Unack Then
            BatteryAckState = Sensors.AcknowlegedState.ack
        Else
            BatteryAckState = Sensors.AcknowlegedState.Unack
        End If
    End Sub

#End Region

#End Region

#Region "New sensor alarm methods"

    ''' <summary>
    ''' Copies each differing value of uval into the backing fields directly. This bypasses the
    ''' property setters, so no change notifications are raised here. It then derives the alarm
    ''' state and returns whether anything changed.
    ''' </summary>
    Public Function ShouldUpdate(uval As TempAns) As Boolean
        If uval.CurrentLevel <> _CurrentLevel Then
            _CurrentLevel = uval.CurrentLevel
            uval.ShouldUpdate = True
        End If
        If uval.ErrorShort <> _ErrorShort Then
            _ErrorShort = uval.ErrorShort
            uval.ShouldUpdate = True
        End If
        If uval.BatteryLevel <> _BatteryLevel Then
            _BatteryLevel = uval.BatteryLevel
            uval.ShouldUpdate = True
        End If
        ' uval.SensorState is derived from uval.Kstate.
        If uval.SensorState <> _SensorState Then
            _SensorState = uval.SensorState
            uval.ShouldUpdate = True
        End If
        ' Must run before _AlarmState is overwritten, because GetAlarmState reads the sensor's
        ' previous alarm state for its hysteresis. By this point _CurrentLevel already holds the
        ' new reading.
        Dim tal As Sensors.AlarmState = uval.GetAlarmState(Me)
        If tal <> _AlarmState Then
            _AlarmState = tal
            uval.ShouldUpdate = True

        End If
        Return uval.ShouldUpdate

    End Function

#End Region


#Region "Alert enums & structs"

    ''' <summary>
    ''' No data gives NoRead. With no error code the battery is OK only when it is strictly above
    ''' BatteryLowAlarm, so a level equal to the alarm value is Low. Any error code also gives
    ''' NoRead.
    ''' </summary>
    Public ReadOnly Property BattteryAlarmState As Sensors.BatteryState
        Get
            If _BatteryLevel = 0 And _CurrentLevel = 0 Then Return Sensors.BatteryState.NoRead


            If _ErrorShort = Sensors.SensorError.No_Error Then
                If _BatteryLevel > _BatteryLowAlarm Then Return Sensors.BatteryState.OK
                Return Sensors.BatteryState.Low
            End If
            Return Sensors.BatteryState.NoRead
        End Get
    End Property

#End Region


#Region " base unit parent"

    ''' <summary>
    ''' Follows the category, then the zone sequence, then the zone. Returns Nothing when either of
    ''' the first two links is missing.
    ''' </summary>
    Public ReadOnly Property Zone_Parent() As Zone

        Get
            If SensorCategory_Parent IsNot Nothing Then
                If SensorCategory_Parent.ZoneSequence_Parent IsNot Nothing Then
                    Return SensorCategory_Parent.ZoneSequence_Parent.Zone_Parent
                End If
            End If
            Return Nothing
        End Get

    End Property
    Public ReadOnly Property ZoneName() As String

        Get
            If SensorCategory_Parent IsNot Nothing Then
                If SensorCategory_Parent.ZoneSequence_Parent IsNot Nothing Then
                    Return SensorCategory_Parent.ZoneSequence_Parent.Zone_Parent.DisplayName
                End If
            End If
            Return ""
        End Get

    End Property
    Public ReadOnly Property ZoneSequence_Parent() As ZoneSequence
        Get
            If SensorCategory_Parent Is Nothing Then Return Nothing
            Return SensorCategory_Parent.ZoneSequence_Parent
        End Get
    End Property
#End Region


#Region "helper prof"
    ''' <summary>
    ''' Returns the name of the display property ("SensorName"), not the sensor's name.
    ''' </summary>
    Public ReadOnly Property DisplayField() As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Prop.SensorName
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Sensors"
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Due time is the current time plus AlertDelaySecs. With 60 seconds, a due time set at t falls
    ''' at t+60.
    ''' </summary>
    Public Function GetAlarmdueTime() As Date
        Dim ds As Double = AlertDelaySecs
        Return DateAdd(DateInterval.Second, ds, Now)

    End Function

    ''' <summary>
    ''' Same rule as TempAns.SensorState, except that strings shorter than two characters give
    ''' Not_Inuse. For example, "10" and "01" give Smoke_Fail, "00" gives OK and "1" gives
    ''' Not_Inuse.
    ''' </summary>
    Public Shared Function GetSensorState(str As String) As Sensors.SensorState
        If str.Length > 1 Then
            If str(0) = "1" Or str(1) = "1" Then
                Return Sensors.SensorState.Smoke_Fail
            End If
            Return Sensors.SensorState.OK
        End If
        Return Sensors.SensorState.Not_Inuse
    End Function

    ''' <summary>
    ''' In-place version of TempAns.GetAlarmState that works on the sensor's own fields. When High
    ''' or Low does not clear, the state is left unchanged.
    ''' </summary>
    Public Sub SetAlarmstate()
        If _CurrentLevel = 0 And _BatteryLevel = 0 Then
            _AlarmState = Sensors.AlarmState.Not_Inuse
            Return
        End If
        If _CurrentLevel >= _HighAlarm Then

            _AlarmState = Sensors.AlarmState.High
        ElseIf _CurrentLevel < _LowAlarm Then
            _AlarmState = Sensors.AlarmState.Low

        ElseIf _AlarmState = Sensors.AlarmState.High Then
            If _CurrentLevel <= _HighAlarm - _DeadZone Then
                _AlarmState = Sensors.AlarmState.Normal
            End If
        ElseIf _AlarmState = Sensors.AlarmState.Low Then
            If _CurrentLevel >= _LowAlarm + _DeadZone Then
                _AlarmState = Sensors.AlarmState.Normal
            End If

        End If
    End Sub


#Region " new alarm system "


#Region "alarm state"

    ''' <summary>
    ''' Smoke_Fail counts as an alarm even when the sensor is Not_Inuse. Otherwise any state other
    ''' than Normal or Not_Inuse is an alarm.
    ''' </summary>
    Public ReadOnly Property IsAlarm As Boolean
        Get
            If _SensorState = Sensors.SensorState.Smoke_Fail Then Return True
            If _AlarmState = Sensors.AlarmState.Not_Inuse Then Return False
            If _AlarmState <> Sensors.AlarmState.Normal Then Return True
            Return False
        End Get
    End Property

#End Region

#Region "Alarm state classes"

#Region "Alarm level"
    ''' <summary>
    ''' Describes one alert for a sensor: its level and whether it reports the start of the
    ''' condition or its reset.
    ''' </summary>
    Public Class AlertInfo
        Public Enum AlarmLevel
            high = 1
            low = 2

        End Enum
        Private _ans As AnaSensor
        Public Level As AlarmLevel
        Public IsReset As Boolean
        Public Sub New(sensor As AnaSensor)
            _ans = sensor
        End Sub
        Public ReadOnly Property ANS As AnaSensor
            Get
                Return _ans
            End Get
        End Property

        ''' <summary>
        ''' Builds the message text from the alert type and IsReset. For example, level high gives
        ''' "high alarm" or, when reset, "high alarm over". Alert types without a case return "".
        ''' </summary>
        Default Public ReadOnly Property AlarmMessage(altype As NMApp.AlertTypes) As String
            Get
                Dim msg As String = ""
                If altype = AlertTypes.Alarm Then
                    If IsReset Then Return Level.ToString + " alarm over"
                    Return Level.ToString() + " alarm"
                ElseIf altype = AlertTypes.LowBattery Then
                    If IsReset Then Return "battery now ok "
                    Return "low battery "
                ElseIf altype = AlertTypes.SensorFail Then
                    If IsReset Then Return "sensor now ok"
                    Return "sensor fail"
                End If
                Return ""
            End Get
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Snapshot of the threshold alarm: which band the level is in (Area) and the resulting
    ''' AlarmState. It starts as ErrLVlUnset, meaning the alarm level has not been set yet.
    ''' </summary>
    Public Class AlarmStateValueObject
        Inherits AlamSateOBJBase
        Public Area As Sensors.StateArea = Sensors.StateArea.Not_set
        Public AlarmState As Sensors.AlarmState = Sensors.AlarmState.ErrLVlUnset

        Public AreaChanged As Boolean

        ''' <summary>
        ''' Expects a previous snapshot of the same type. The base call stores it as lastso.
        ''' </summary>
        Public Overrides Sub CompareLast(lastso As AlamSateOBJBase, dth As dueTimhandler)
            MyBase.CompareLast(lastso, dth)
            Dim sa As AnaSensor.AlarmStateValueObject = CType(Me.lastso, AnaSensor.AlarmStateValueObject)

            If sa.Area <> Area Then AreaChanged = True
            ' When the previous snapshot was never evaluated, only a non-Normal state counts as a
            ' change, so a first reading that is Normal raises nothing.
            If sa.AlarmState = Sensors.AlarmState.ErrLVlUnset Then
                If AlarmState = Sensors.AlarmState.Normal Then
                    AlarmChanged = False
                Else
                    AlarmChanged = True
                End If
            Else
                If sa.AlarmState <> AlarmState Then AlarmChanged = True
            End If
        End Sub


        Private ReadOnly Property Lso() As AnaSensor.AlarmStateValueObject
            Get
                Return CType(lastso, AnaSensor.AlarmStateValueObject)
            End Get
        End Property


        ''' <summary>
        ''' True when the alarm state differs from the previous snapshot. Reads lastso, so
        ''' UpdateStatus or CompareLast must have run first.
        ''' </summary>
        Public Overrides ReadOnly Property ShouldSaveAlarmState As Boolean
            Get
                Return Lso.AlarmState <> AlarmState
            End Get
        End Property

        ''' <summary>
        ''' Writes the snapshot's state onto the sensor and saves only the AlarmState column.
        ''' </summary>
        Public Overrides Sub SavealarmState()
            ANS.AlarmState = AlarmState
            DB.SaveObjectOneProperty(ANS, Prop.AlarmState)
        End Sub

        Public Overrides ReadOnly Property IsAbNormal As Boolean
            Get

                If AlarmState = Sensors.AlarmState.Normal Then Return False
                If AlarmState = Sensors.AlarmState.ErrLVlUnset Then Return False
                Return True

            End Get
        End Property

        ''' <summary>
        ''' Classifies the current level into five bands. With High 30, Low 5 and DeadZone 2, the
        ''' bands are: 30 or more is ErrHigh; above 28 and below 30 is UHighZone; above 7 up to 28
        ''' is NormalZone; above 5 up to 7 is LowerZone; 5 or less is ErrLow. Entering High or Low
        ''' from another state starts the alert delay.
        ''' </summary>
        Public Overrides Sub UpdateStatus(sensor As AnaSensor, laststateobj As AnaSensor.AlamSateOBJBase, dth As dueTimhandler)
            MyBase.UpdateStatus(sensor, laststateobj, dth)
            Dim cl As Single = sensor.CurrentLevel

            Dim candstate As AlarmStateValueObject = CType(lastso, AlarmStateValueObject)

            If cl >= sensor.HighAlarm Then

                ' The delay timer is restarted only on entry into High. Staying High keeps the
                ' original due time.
                If candstate.AlarmState <> Sensors.AlarmState.High Then
                    dth.SetalarmDueTime(Me)
                End If
                AlarmState = Sensors.AlarmState.High
                Area = Sensors.StateArea.ErrHigh
                Return
            End If
            If cl > sensor.HighAlarm - sensor.DeadZone Then
                Area = Sensors.StateArea.UHighZone
                ' A High that falls back into the dead zone while its delay is still pending is
                ' cancelled and becomes Normal. Once the delay has passed, the alarm stays High
                ' until the level leaves the dead zone.
                If candstate.AlarmState = Sensors.AlarmState.High Then
                    If dth.InWaitperiod Then
                        dth.clearAlarmDueTime()
                        AlarmState = Sensors.AlarmState.Normal
                    Else
                        AlarmState = Sensors.AlarmState.High
                    End If
                Else
                    dth.clearAlarmDueTime()
                    AlarmState = Sensors.AlarmState.Normal
                End If
                Return
            End If
            ' Clear of both dead zones: any pending due time is dropped.
            If cl > sensor.LowAlarm + sensor.DeadZone Then
                dth.clearAlarmDueTime()
                AlarmState = Sensors.AlarmState.Normal
                Area = Sensors.StateArea.NormalZone
                Return
            End If
            If cl > sensor.LowAlarm Then
                Area = Sensors.StateArea.LowerZone
                ' Mirrors the high dead-zone rule: a Low still inside its wait period is
                ' cancelled, otherwise it stays Low.
                If candstate.AlarmState = Sensors.AlarmState.Low Then
                    If dth.InWaitperiod Then
                        dth.clearAlarmDueTime()
                        AlarmState = Sensors.AlarmState.Normal

                    Else
                        AlarmState = Sensors.AlarmState.Low
                    End If
                Else
                    dth.clearAlarmDueTime()
                    AlarmState = Sensors.AlarmState.Normal

                End If
                Return
            End If
            ' Uses <=, so a level exactly equal to LowAlarm counts as Low here.
            ' TempAns.GetAlarmState and SetAlarmstate use < for the same check.
            If cl <= sensor.LowAlarm Then
                If candstate.AlarmState <> Sensors.AlarmState.Low Then
                    dth.SetalarmDueTime(Me)
                End If
                AlarmState = Sensors.AlarmState.Low
                Area = Sensors.StateArea.ErrLow
            End If
        End Sub

        ''' <summary>
        ''' Sets the sensor back to Unack and saves only that column.
        ''' </summary>
        Public Overrides Sub UnAcnknowledgealarm()
            ANS.AcknowledgedState = Sensors.AcknowlegedState.Unack
            DB.SaveObjectOneProperty(ANS, Prop.AcknowledgedState)
        End Sub

        Default Public Overrides ReadOnly Property AlarmMessage(altype As NMApp.AlertTypes) As String
            Get
                Dim msg As String = ""
                ' On reset, the message uses the previous state's name. For example, a snapshot
                ' after High gives "HighAlarm over". The altype argument is not used here.
                If Not IsAbNormal Then Return Lso.AlarmState.ToString + "Alarm over"
                Return AlarmState.ToString() + "Alarm"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Common base for the snapshot objects. Each holds the sensor, the previous snapshot and the
    ''' shared due-time handler, which UpdateStatus or CompareLast set before the derived members
    ''' read them.
    ''' </summary>
    Public MustInherit Class AlamSateOBJBase
        Public AlarmChanged As Boolean
        Public Lstal As New List(Of Alert)
        Protected lastso As AlamSateOBJBase
        Public dth As dueTimhandler
        Public ANS As AnaSensor
        Public MustOverride ReadOnly Property ShouldSaveAlarmState As Boolean
        Public MustOverride Sub SavealarmState()
        Public MustOverride ReadOnly Property IsAbNormal As Boolean
        Public MustOverride Sub UnAcnknowledgealarm()
        ''' <summary>
        ''' Keeps only one generation of history: the previous snapshot's own link is cleared, so
        ''' the previous snapshots do not form a growing chain.
        ''' </summary>
        Public Overridable Sub CompareLast(lastso As AlamSateOBJBase, dth As dueTimhandler)
            Me.lastso = lastso
            Me.dth = dth
            If Me.lastso IsNot Nothing Then Me.lastso.lastso = Nothing

        End Sub


        ''' <summary>
        ''' Derived classes call this first so that ANS, lastso and dth are set before their own
        ''' logic uses them.
        ''' </summary>
        Public Overridable Sub UpdateStatus(sensor As AnaSensor, laststateobj As AnaSensor.AlamSateOBJBase, dth As dueTimhandler)
            ANS = sensor
            lastso = laststateobj
            Me.dth = dth

        End Sub
        ''' <summary>
        ''' Default messages for battery and sensor-fail alerts, chosen by IsAbNormal. Other alert
        ''' types give "".
        ''' </summary>
        Default Public Overridable ReadOnly Property AlarmMessage(altype As NMApp.AlertTypes) As String
            Get
                Dim msg As String = ""
                If altype = AlertTypes.LowBattery Then
                    If Not IsAbNormal Then Return "battery now ok "
                    Return "low battery "
                ElseIf altype = AlertTypes.SensorFail Then
                    If Not IsAbNormal Then Return "sensor now ok"
                    Return "sensor fail"
                End If
                Return ""
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Snapshot of the low-battery condition. Only a transition between normal and abnormal counts
    ''' as a change.
    ''' </summary>
    Public Class BatteryStateObject
        Inherits AlamSateOBJBase
        Public Overrides ReadOnly Property ShouldSaveAlarmState As Boolean
            Get
                ' Saving is needed when the abnormal flag differs from the previous snapshot.
                Return lso.IsAbNormal <> IsAbNormal
            End Get
        End Property

        Private BatteryLevel As Single
        Public Overrides ReadOnly Property IsAbNormal As Boolean
            Get
                If ANS IsNot Nothing Then
                    ' A level equal to BatteryLowAlarm counts as abnormal. For example, an alarm
                    ' value of 3.0 and a level of 3.0 give True.
                    If BatteryLevel <= ANS.BatteryLowAlarm Then Return True
                    Return False

                End If
                Return False
            End Get
        End Property

        Public Overrides Sub SavealarmState()

        End Sub

        ''' <summary>
        ''' Copies the battery level from the sensor, then compares it with the previous snapshot.
        ''' Entering the low state starts the alert delay, and leaving it clears the delay. Both
        ''' transitions set AlarmChanged.
        ''' </summary>
        Public Overrides Sub UpdateStatus(sensor As AnaSensor, laststateobj As AnaSensor.AlamSateOBJBase, dth As dueTimhandler)
            MyBase.UpdateStatus(sensor, laststateobj, dth)
            Me.BatteryLevel = sensor.BatteryLevel
            If IsAbNormal Then
                If Not (lastso.IsAbNormal) Then
                    AlarmChanged = True
                    dth.SetalarmDueTime(Me)
                End If
            Else
                If lastso.IsAbNormal Then
                    AlarmChanged = True
                    dth.clearAlarmDueTime()


                End If

            End If
        End Sub

        Private ReadOnly Property lso() As AnaSensor.BatteryStateObject
            Get
                Return CType(lastso, BatteryStateObject)
            End Get
        End Property

        Public Overrides Sub UnAcnknowledgealarm()
            ANS.BatteryAckState = Sensors.AcknowlegedState.Unack
            DB.SaveObjectOneProperty(ANS, Prop.BatteryAckState)
        End Sub

    End Class
    ''' <summary>
    ''' Shared timer for one sensor's pending alert. EMPTYDATE means no alert is pending.
    ''' </summary>
    Public Class dueTimhandler
        Private _alarmdueTime As Date = EMPTYDATE
        Public Property DestroyPrevious As Boolean
        Public Sub clearAlarmDueTime()
            _alarmdueTime = EMPTYDATE
        End Sub
        ''' <summary>
        ''' Uses the sensor's AlertDelaySecs and marks DestroyPrevious so that the caller can tell a
        ''' new timer was started.
        ''' </summary>
        Public Sub SetalarmDueTime(so As AlamSateOBJBase)
            _alarmdueTime = so.ANS.GetAlarmdueTime()
            DestroyPrevious = True
        End Sub
        ''' <summary>
        ''' True only while a due time is set and has not yet been reached. For example, with a due
        ''' time at t+60 it is True at t+30 and False at t+60.
        ''' </summary>
        Public ReadOnly Property InWaitperiod As Boolean
            Get
                If _alarmdueTime <> EMPTYDATE Then
                    If Now < _alarmdueTime Then Return True


                End If
                Return False

            End Get

        End Property
        Public ReadOnly Property AlarmDueTime() As Date
            Get
                Return _alarmdueTime
            End Get
        End Property
        Public ReadOnly Property DueTimeSet() As Boolean
            Get
                Return _alarmdueTime <> EMPTYDATE
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Snapshot of the sensor-fail condition. Only Smoke_Fail counts as abnormal, and it is tracked
    ''' with the same transition rules as the battery snapshot.
    ''' </summary>
    Public Class SensorFailObject
        Inherits AlamSateOBJBase
        Private SensorState As Sensors.SensorState = Sensors.SensorState.Not_set
        Public Overrides ReadOnly Property ShouldSaveAlarmState As Boolean
            Get
                Return lso.IsAbNormal <> IsAbNormal
            End Get
        End Property


        Public Overrides ReadOnly Property IsAbNormal As Boolean
            Get
                If ANS IsNot Nothing Then
                    If SensorState = Sensors.SensorState.Smoke_Fail Then Return True
                    Return False
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Saves the SensorState column from the sensor itself rather than from this snapshot's
        ''' copy.
        ''' </summary>
        Public Overrides Sub SavealarmState()
            DB.SaveObjectOneProperty(ANS, Prop.SensorState)
        End Sub

        ''' <summary>
        ''' Copies the sensor state, then compares it with the previous snapshot. Entering
        ''' Smoke_Fail starts the alert delay, and leaving it clears the delay.
        ''' </summary>
        Public Overrides Sub UpdateStatus(sensor As AnaSensor, laststateobj As AnaSensor.AlamSateOBJBase, dth As dueTimhandler)
            MyBase.UpdateStatus(sensor, laststateobj, dth)
            Me.SensorState = sensor.SensorState
            If IsAbNormal Then
                If Not (lastso.IsAbNormal) Then
                    AlarmChanged = True
                    dth.SetalarmDueTime(Me)
                End If
            Else
                If lastso.IsAbNormal Then
                    AlarmChanged = True
                    dth.clearAlarmDueTime()


                End If

            End If

        End Sub

        Private ReadOnly Property lso() As AnaSensor.SensorFailObject
            Get
                Return CType(lastso, SensorFailObject)
            End Get
        End Property

        ''' <summary>
        ''' A sensor-fail alert resets the main AcknowledgedState, not BatteryAckState.
        ''' </summary>
        Public Overrides Sub UnAcnknowledgealarm()
            ANS.AcknowledgedState = Sensors.AcknowlegedState.Unack
            DB.SaveObjectOneProperty(ANS, Prop.AcknowledgedState)
        End Sub

    End Class

#End Region

#End Region

End Class
End Namespace
