' Edits a sensor connection as a working copy of a stored NMConnection together with its
' SensorBaseUnit, then writes both back. SetNMcon copies the stored connection into this object
' and keeps a reference to it. The unit properties forward to the base unit, and Save copies
' edited fields back and saves the connection, then the unit.
Imports NMApp
Imports System.ComponentModel.DataAnnotations
Imports DAL.OBJ
Imports NMDAL2.DAL
Imports NMDAL2
Imports DAL

Namespace Sensors

    Public Class NMSensorConnection
        Inherits DAL.OBJ.NMConnection

        Private _BaseUnit As SensorBaseUnit

        Public Sub New()

        End Sub
        Private _nmcon As NMConnection
        ''' <summary>
        ''' Must run before BaseUnit is assigned, because the setter links the unit to the
        ''' connection kept here.
        ''' </summary>
        Public Sub SetNMcon(ByVal nmcon As DAL.OBJ.NMConnection)
            nmcon.DBCopymeToTarget(Me)
            _nmcon = nmcon
        End Sub
        <Required(ErrorMessage:="Please enter an IP address")>
        Public Overrides Property IPAddress() As String
            Get
                Return MyBase.IPAddress
            End Get
            Set(ByVal value As String)
                MyBase.IPAddress = value
            End Set
        End Property

        Public Property BaseUnit() As SensorBaseUnit
            Get
                Return _BaseUnit
            End Get
            Set(ByVal value As SensorBaseUnit)
                ' A Nothing value becomes a new SensorBaseUnit, so the unit properties have a unit
                ' to work on once this setter has run.
                If value Is Nothing Then
                    _BaseUnit = New DAL.OBJ.SensorBaseUnit
                Else
                    _BaseUnit = value
                End If
                _BaseUnit.NMConnection_Parent = _nmcon
            End Set
        End Property
        ''' <summary>
        ''' Reads and writes go straight to the base unit, so BaseUnit must be assigned first.
        ''' </summary>
        <Required(ErrorMessage:="Please enter a unit identifier")>
        Public Overridable Property UnitIdentifier() As String
            Get
                Return _BaseUnit.UnitIdentifier
            End Get
            Set(ByVal value As String)
                _BaseUnit.UnitIdentifier = value
            End Set
        End Property
        Public Overridable Property UnitName() As String
            Get
                Return _BaseUnit.UnitName
            End Get
            Set(ByVal value As String)
                _BaseUnit.UnitName = value
            End Set
        End Property

        ''' <summary>
        ''' Copies only these seven fields back to the kept connection, so other changes made on
        ''' this object are not saved. The connection is saved first, then linked to the unit, which
        ''' is saved last.
        ''' </summary>
        Public Sub Save()

            _nmcon.RemotePort = Me.RemotePort
            _nmcon.LocalPort = Me.LocalPort
            _nmcon.IPAddress = Me.IPAddress
            _nmcon.RegularConnectSeconds = Me.RegularConnectSeconds
            _nmcon.HeartBeatSeconds = Me.HeartBeatSeconds
            _nmcon.ReConnectSeconds = Me.ReConnectSeconds
            _nmcon.DeviceName = Me.DeviceName
            NMConnection.DB.SaveObject(_nmcon)
            _BaseUnit.NMConnection_Parent = _nmcon
            SensorBaseUnit.DB.SaveObject(_BaseUnit)

        End Sub
    End Class
End Namespace
