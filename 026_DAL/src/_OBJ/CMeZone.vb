' Maps a zone's occupancy alarm settings and live state to CMeZones, keyed by CMeZone_ID, and
' exposes them to the CountMe alarm code through ICountAlarmObject. The thresholds LowAlarm,
' HighAlarm, HighHighAlarm and DeadBand are stored on the zone. The live values AlarmState,
' CurrentCount, LastCount and LastDeadbandState sit in the aso AlarmStateObject and are only
' forwarded by properties. GetAlarmState, IsAlarm and AlarmApplies hand the work to aso.
' CMENotification matches zones by ZoneId, and SavingProps names the live values meant to persist.
Imports System.Data.SqlClient
Imports GPI
Imports CNT = NMApp.Sensors.CountMe

Namespace OBJ
Public Class CMeZone
    Inherits SQLLib.SqlObject
    Implements GPI.IDisplayFieldObject, NMApp.Sensors.CountMe.ICountAlarmObject

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public Zone_Parent As String = "Zone_Parent"
        Public LowAlarm As String = "LowAlarm"
        Public HighHighAlarm As String = "HighHighAlarm"
        Public MaxValue As String = "MaxValue"
        Public MinValue As String = "MinValue"
        Public DeadBand As String = "DeadBand"
        Public AlarmState As String = "AlarmState"
        Public CurrentCount As String = "CurrentCount"
        Public HighAlarm As String = "HighAlarm"
        Public LastCount As String = "LastCount"
        Public LastDeadbandState As String = "LastDeadbandState"
        Public AcknowledgedState As String = "AcknowledgedState"
    End Class
    'Declared Table Name if different from "Automatic Pluralization" of ClassName 
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMeZones"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CMeZone_ID"
        End Get
    End Property
    ''' <summary>
    ''' Yes becomes No; any other value, not only No, becomes Yes.
    ''' </summary>
    Public Sub ToggleAcknowledgeState()
        If AcknowledgedState = NMApp.Sensors.AcknowlegedState.Yes Then
            AcknowledgedState = NMApp.Sensors.AcknowlegedState.No
        Else
            AcknowledgedState = NMApp.Sensors.AcknowlegedState.Yes
        End If

    End Sub

    Public Property AcknowledgedState As NMApp.Sensors.AcknowlegedState = NMApp.Sensors.AcknowlegedState.No Implements NMApp.Sensors.CountMe.ICountAlarmObject.AcknowledgedState
    ''' <summary>
    ''' Also serves as the capacity figure shown in CurrentCountMaxString.
    ''' </summary>
    Public Property HighHighAlarm As Integer Implements NMApp.Sensors.CountMe.ICountAlarmObject.HighHighAlarm

    ''' <summary>
    ''' The value -9999 marks that no low alarm is set; HaslowAlarm reads and writes this sentinel.
    ''' </summary>
    Protected _LowAlarm As Integer = -9999
    Public Overridable Property LowAlarm() As Integer Implements NMApp.Sensors.CountMe.ICountAlarmObject.LowAlarm
        Get
            Return _LowAlarm
        End Get
        Set(ByVal value As Integer)
            _LowAlarm = value
        End Set
    End Property

    Protected _HighAlarm As Integer = 40
    Public Overridable Property HighAlarm() As Integer Implements NMApp.Sensors.CountMe.ICountAlarmObject.HighAlarm
        Get
            Return _HighAlarm
        End Get
        Set(ByVal value As Integer)
            _HighAlarm = value
        End Set
    End Property

    Protected _DeadBand As Integer = 0
    Public Overridable Property DeadBand() As Integer Implements NMApp.Sensors.CountMe.ICountAlarmObject.DeadBand
        Get
            Return _DeadBand
        End Get
        Set(ByVal value As Integer)
            _DeadBand = value
        End Set
    End Property
    Public Shared ReadOnly Property DB() As DAL.Serv.CMeZoneSv
        Get
            Return DAL.Serv.CMeZoneSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Alarm and Acnowledge State will persist 
    ''' </summary>
    Public Shared ReadOnly Property SavingProps() As String()
        Get
            ' Builds a new array on each call with the names of AlarmState, LastDeadbandState,
            ' LastCount and AcknowledgedState. CurrentCount and the thresholds are not included.
            Return {CMeZone.Prop.AlarmState, CMeZone.Prop.LastDeadbandState, CMeZone.Prop.LastCount, CMeZone.Prop.AcknowledgedState}
        End Get
    End Property

    ''' <summary>
    ''' Holds the live alarm values that four properties below read and write, so replacing this
    ''' public field swaps all of them at once.
    ''' </summary>
    Public aso As New NMApp.Sensors.CountMe.AlarmStateObject

    Public Overridable Property AlarmState As NMApp.Sensors.AlarmState
        Get
            Return aso.AlarmState
        End Get
        Set(ByVal value As NMApp.Sensors.AlarmState)
            aso.AlarmState = value
        End Set
    End Property

    Public Overridable Property CurrentCount As Integer
        Get
            Return aso.currentValue
        End Get
        Set(ByVal value As Integer)
            ' After storing the count, raises OnValueChanged for CurrentCountMaxString, since that
            ' text is built from this value.
            aso.currentValue = value
            OnValueChanged("CurrentCountMaxString")
        End Set
    End Property

    ''' <summary>
    ''' Setting CurrentCount does not copy the old count into this property; it changes only when
    ''' set directly or by aso.
    ''' </summary>
    Public Property LastCount As Integer
        Get
            Return aso.PreviousValue
        End Get
        Set(ByVal value As Integer)
            aso.PreviousValue = value
        End Set
    End Property

    Public Property LastDeadbandState As NMApp.Sensors.CountMe.DeadBandState
        Get
            Return aso.LastDeadbandState
        End Get
        Set(ByVal value As NMApp.Sensors.CountMe.DeadBandState)
            aso.LastDeadbandState = value
        End Set
    End Property
#Region "Nav Properties"
    Protected _Zone_Parent As Zone
    Public Overridable Property Zone_Parent() As Zone
        Get
            Return _Zone_Parent
        End Get
        Set(ByVal value As Zone)
            _Zone_Parent = value
        End Set
    End Property
#End Region

    Protected _MaxValue As Integer
    Public Overridable Property MaxValue() As Integer
        Get
            Return _MaxValue
        End Get
        Set(ByVal value As Integer)
            _MaxValue = value
        End Set
    End Property

    Protected _MinValue As Integer
    Public Overridable Property MinValue() As Integer
        Get
            Return _MinValue
        End Get
        Set(ByVal value As Integer)
            _MinValue = value
        End Set
    End Property
    ''' <summary>
    ''' Reads True whenever LowAlarm differs from -9999. Setting True writes 0 even if a threshold
    ''' was already set, so a LowAlarm of 5 becomes 0. Setting False restores the sentinel.
    ''' </summary>
    Public Property HaslowAlarm As Boolean
        Get
            Return _LowAlarm <> -9999
        End Get
        Set(value As Boolean)
            If value = False Then
                _LowAlarm = -9999
            Else
                _LowAlarm = 0
            End If
        End Set
    End Property
#Region "Actions"
    Public ReadOnly Property ZoneName() As String
        Get
            If _Zone_Parent IsNot Nothing Then Return _Zone_Parent.DisplayName
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' With CurrentCount 12 and HighHighAlarm 50, the result is "CURRENT 12 - CAPACITY 50".
    ''' </summary>
    Public ReadOnly Property CurrentCountMaxString() As String
        Get
            Dim st As String = "CURRENT " & CurrentCount & " - "
            st &= "CAPACITY " & HighHighAlarm
            Return st
        End Get
    End Property

    Public Function GetAlarmState() As NMApp.Sensors.AlarmState
        ' Passes this zone itself, as its ICountAlarmObject, to aso.GetAlertStateIncertain and
        ' returns that result unchanged.
        Return aso.GetAlertStateIncertain(Me)
    End Function

    Public Sub ResetCount(ByVal ncount As Integer)
        ' Goes through the CurrentCount setter, so the CurrentCountMaxString notification fires;
        ' LastCount keeps its value.
        CurrentCount = ncount
    End Sub
    ''' <summary>Is the rowcount currently in Alarm state</summary>
    Public ReadOnly Property IsAlarm() As Boolean
        Get
            ' Evaluates afresh through GetAlarmState rather than reading the stored AlarmState.
            ' High, HighHigh and Low count as alarms; every other state gives False.
            Dim state As NMApp.Sensors.AlarmState = GetAlarmState()
            If (state = NMApp.Sensors.AlarmState.High Or state = NMApp.Sensors.AlarmState.HighHigh Or state = NMApp.Sensors.AlarmState.Low) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>Returns Displayname of Parent</summary>
    Public Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return ZoneName
        End Get
        Set(ByVal value As String)
            'Dont do anything 
        End Set
    End Property
    ''' <summary>
    ''' Names the ZoneName property, whose value DisplayName also returns.
    ''' </summary>
    Public ReadOnly Property DisplayField() As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return "ZoneName"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Zone"
        End Get
    End Property
#End Region


    ''' <summary>Returns true if this alarm state change is relevent for this notification event</summary>
    Public Function AlarmApplies(cma As NMApp.Sensors.CountMe.CMAlertTypes, ByRef Promptsrequired As Boolean) As Boolean
        ' Matches aso.StateChange against the alert type. GoingHigh with GoningHigh, or GoingLow
        ' with GoningLow, returns True and asks for prompts. NoLongerAlarm with NoLongerAlarm
        ' returns True without prompts. Any other pairing, such as GoingHigh with NoLongerAlarm,
        ' returns False. Promptsrequired is assigned on every path, so the caller's earlier value
        ' never survives.
        If aso.StateChange = NMApp.Sensors.CountMe.StateChanges.GoingHigh Then
            If cma = NMApp.Sensors.CountMe.CMAlertTypes.GoningHigh Then
                Promptsrequired = True
                Return True
            End If
        End If
        If aso.StateChange = NMApp.Sensors.CountMe.StateChanges.GoingLow Then
            If cma = NMApp.Sensors.CountMe.CMAlertTypes.GoningLow Then
                Promptsrequired = True
                Return True
            End If
        End If

        If aso.StateChange = NMApp.Sensors.CountMe.StateChanges.NoLongerAlarm Then
            If cma = NMApp.Sensors.CountMe.CMAlertTypes.NoLongerAlarm Then
                Promptsrequired = False
                Return True
            End If
        End If
        Promptsrequired = False
        Return False
    End Function

    ''' <summary>
    ''' Primary key of the parent Zone, or 0 without a parent. CMENotification.UpdateCmeZonelist
    ''' uses it as the dictionary key, so all parentless zones share key 0.
    ''' </summary>
    ReadOnly Property ZoneId() As Integer Implements NMApp.Sensors.CountMe.ICountAlarmObject.ZoneId
        Get
            If _Zone_Parent IsNot Nothing Then Return CInt(_Zone_Parent.PrimaryKey)
            Return 0
        End Get
    End Property


    ''' <summary>
    ''' The body is empty, so calling it leaves Zone_Parent unchanged; set the parent through
    ''' Zone_Parent.
    ''' </summary>
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class


End Namespace
