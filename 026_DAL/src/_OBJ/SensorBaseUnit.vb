' Models a sensor base unit row in SensorBaseUnits and tracks its connection health at run time.
' SaveConStatus and SetReceiveTime change status and timing fields, then write only those columns
' through the shared SensorBaseUnitSv instance. CheckReceiveTimeout, CheckTimeoutonData and
' CheckClientNotConnectedTimeout compare LastDataReceived or LastConnectTime against
' DataTimeOutSecs. LastConnectTime is set only when the single-argument SaveConStatus records
' CONNECTED, so the not-connected check depends on that call having happened. Units sort by
' DisplayName, and their zone is reached through ZoneSequence_Parent.
Imports GPI.Dates.Standard
Imports SQLLib
Imports System.ComponentModel.DataAnnotations
Imports NMApp.Sensors
Imports DAL.DAL_Cache

Namespace OBJ
Public Class SensorBaseUnit
    Inherits SQLLib.SqlObject
    Implements GPI.IDisplayFieldObject
    Implements IComparable
    Implements IComparable(Of SensorBaseUnit)

    Protected _UnitIdentifier As String
    Protected _UnitName As String

    ''' <summary>
    ''' Kept in memory only: it has no XProp entry and is never passed to a save call in this class.
    ''' </summary>
    Public LastConnectTime As Date = EMPTYDATE
    Public ZoneSequence_Parent As ZoneSequence

    Public Sub New()

    End Sub
#Region "StatusDates"
    Public ReadOnly Property ConnectionFailTimeString As String
        Get
            Return GetAusLongDate(Me.ConnectionFailTime)
        End Get
    End Property

    Public ReadOnly Property LastDataReceivedString As String
        Get
            Return GetAusLongDate(Me.LastDataReceived)
        End Get
    End Property
    Public ReadOnly Property LastDataReceivedShortString As String
        Get
            Return GetShortTime(Me.LastDataReceived)
        End Get
    End Property

#End Region
    Public Shared ReadOnly Property Prop As XProp
        Get
            ' Created once, on first access, and then shared.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public UnitIdentifier As String = NameOf(UnitIdentifier)
        Public UnitName As String = NameOf(UnitName)
        Public NMConnection_Parent As String = NameOf(NMConnection_Parent)
        Public IPAddress As String = NameOf(IPAddress)
        Public ConnectionStatus As String = NameOf(ConnectionStatus)
        Public LastDataReceived As String = NameOf(LastDataReceived)
        Public ConnectionFailTime As String = NameOf(ConnectionFailTime)
        Public DataTimeOutSecs As String = NameOf(DataTimeOutSecs)
    End Class

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "SensorBaseUnits"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "SensorBaseUnit_ID"
        End Get
    End Property
    Public Property AnaSensor_List As New List(Of AnaSensor)

    ''' <summary>
    ''' Seconds allowed without data or a fresh connect before a timeout is reported; the default is
    ''' 180.
    ''' </summary>
    Public Property DataTimeOutSecs As Integer = 180

    Public Property ConnectionStatus As SensorConnectionStatus = SensorConnectionStatus.Closed

    ''' <summary>
    ''' This can not be currently set from the DB - only internally
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LastDataReceived As Date = EMPTYDATE

    Public Property ConnectionFailTime As Date = EMPTYDATE

    Public Overridable Property NMConnection_Parent() As NMConnection
    Public Property IPAddress As String = "IpAddress"

    Public Overridable Property UnitIdentifier() As String
        Get
            Return _UnitIdentifier
        End Get
        Set(ByVal value As String)
            _UnitIdentifier = value
        End Set
    End Property

    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _UnitName
        End Get
        Set(ByVal value As String)
            _UnitName = value
        End Set
    End Property
    ''' <summary>Column UnitName of the table; the same value as DisplayName.</summary>
    Public Property UnitName As String
        Get
            Return _UnitName
        End Get
        Set(value As String)
            ' Goes through the overridable DisplayName, so a derived setter also applies here,
            ' while the getter reads the field directly.
            DisplayName = value
        End Set
    End Property

    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            ' Returns the column name "UnitName", not the unit's own name.
            Return Prop.UnitName
        End Get
    End Property

    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Base Unit"
        End Get
    End Property

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent

    End Sub

    ''' <summary>
    ''' Orders by DisplayName, which holds the same value as UnitName.
    ''' </summary>
    Public Function CompareTosb(other As SensorBaseUnit) As Integer Implements IComparable(Of SensorBaseUnit).CompareTo
        If DisplayName > other.DisplayName Then Return 1
        If DisplayName = other.DisplayName Then Return 0
        Return -1
    End Function

    ''' <summary>
    ''' For objects of another type, the result is 0 only when Equals matches; otherwise it is 1, so
    ''' this unit ranks after null and after any unequal foreign object.
    ''' </summary>
    Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        Dim sb As SensorBaseUnit = TryCast(obj, SensorBaseUnit)
        If sb IsNot Nothing Then
            Return CompareTosb(sb)
        Else
            If obj IsNot Nothing Then
                If obj.Equals(Me) Then
                    Return 0
                Else
                    Return 1
                End If
            Else
                Return 1
            End If
        End If
    End Function

    Public ReadOnly Property ConnectIonName As String
        Get
            If Me.NMConnection_Parent IsNot Nothing Then
                Return NMConnection_Parent.DeviceName
            Else
                Return ""
            End If
        End Get
    End Property

    Public Shared ReadOnly Property DB As DAL.Serv.SensorBaseUnitSv
        Get
            Return DAL.Serv.SensorBaseUnitSv.Inst
        End Get
    End Property

    Public Sub SaveConStatus(stat As SensorConnectionStatus)
        ' A NONE report is dropped while the status is UNKNOWN, so UNKNOWN is never overwritten by
        ' NONE; any other combination is applied.
        If stat = SensorConnectionStatus.NONE Then
            If ConnectionStatus = SensorConnectionStatus.UNKNOWN Then
                Exit Sub
            End If
        End If

        Me.ConnectionStatus = stat
        ' Only this overload refreshes LastConnectTime, which CheckClientNotConnectedTimeout
        ' measures from.
        If stat = SensorConnectionStatus.CONNECTED Then
            Me.LastConnectTime = Now
        End If
        ' Only the ConnectionStatus column is written; LastConnectTime stays in memory.
        DB.SaveObjectOneProperty(Me, Prop.ConnectionStatus)
    End Sub
    Public Sub SaveConStatus(stat As SensorConnectionStatus, failtime As Date)
        If stat = SensorConnectionStatus.NONE Then
            If ConnectionStatus = SensorConnectionStatus.UNKNOWN Then
                Exit Sub
            End If
        End If

        Me.ConnectionStatus = stat
        ' The failure time and status are saved together in one call; LastConnectTime is left
        ' untouched here, even for CONNECTED.
        Me.ConnectionFailTime = failtime
        DB.SaveObjectTwoProperties(Me, Prop.ConnectionStatus, Prop.ConnectionFailTime)
    End Sub

    Public Sub SetReceiveTime(rectime As Date)
        Me.LastDataReceived = rectime
        ' Persists only the receive time; the connection status is not changed.
        DB.SaveObjectOneProperty(Me, Prop.LastDataReceived)
    End Sub

    Public Function CheckReceiveTimeout() As Boolean
        If ConnectionStatus = SensorConnectionStatus.CONNECTED Then
            ' E.g. with 180 seconds, data last at 10:00:00 and a check at 10:03:01, the limit
            ' 10:03:00 has passed, so NOT_RECEIVING_DATA is saved and True returned.
            If LastDataReceived.AddSeconds(DataTimeOutSecs) < Now Then
                SaveConStatus(SensorConnectionStatus.NOT_RECEIVING_DATA)
                Return True
            Else
                ' Re-saving CONNECTED also resets LastConnectTime to now, so the not-connected
                ' check does not fire while data keeps arriving.
                SaveConStatus(SensorConnectionStatus.CONNECTED)
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' this does not do the timeout as per checkreceivetimeout - referencing does not set data as not being received
    ''' </summary>
    ''' <returns></returns>
    Public Function CheckTimeoutonData(Optional dtnow As Date = EMPTYDATE) As Boolean
        ' Lets a caller pass a fixed time; unlike CheckReceiveTimeout, the status is neither
        ' changed nor saved here.
        If dtnow = EMPTYDATE Then dtnow = Now
        If LastDataReceived.AddSeconds(DataTimeOutSecs) < dtnow Then Return True
        Return False
    End Function

    Public Function CheckClientNotConnectedTimeout() As Boolean
        Select Case ConnectionStatus
            ' UNKNOWN units are never timed out by this check.
            Case SensorConnectionStatus.UNKNOWN
                ' do nothing
            Case Else
                ' E.g. connected at 10:00:00 with 180 seconds, a call at 10:03:01 saves
                ' NOT_CONNECTED; any status other than UNKNOWN, including NOT_CONNECTED itself, is
                ' saved again on each call past the limit.
                If LastConnectTime.AddSeconds(DataTimeOutSecs) < Now Then
                    SaveConStatus(SensorConnectionStatus.NOT_CONNECTED)
                    ' clearing last receive disabled because if this goes to 0, & then we resume receiving we lose the time taken to connect nest time- not good.
                Else
                    ' times not up yet
                End If
        End Select
        Return False
    End Function

    Public ReadOnly Property ConnectIonStatusString As String
        Get
            ' E.g. NOT_RECEIVING_DATA is shown as "NOT RECEIVING DATA".
            Return ConnectionStatus.ToString.Replace("_", " ")
        End Get
    End Property

    Public ReadOnly Property Zone_Parent As DAL.OBJ.Zone
        Get
            ' Returns Nothing when no zone sequence is attached, rather than failing.
            If Me.ZoneSequence_Parent IsNot Nothing Then
                Return ZoneSequence_Parent.Zone_Parent
            Else
                Return Nothing
            End If
        End Get
    End Property

End Class
End Namespace
