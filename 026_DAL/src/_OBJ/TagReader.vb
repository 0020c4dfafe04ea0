' Represents one tag reader as a row of the TagReaders table, keyed by TagReader_ID, and also as
' socket client settings through the TComSettings interfaces it implements. The nested XProp and
' the shared Prop give the property names as strings, and DB returns the shared TagReaderSv
' service. The parent zone and zone sequence are held as objects and turned into integer ids when
' read.
Imports System.ComponentModel.DataAnnotations
Imports SQLLib
Imports TComSettings.Sock
Imports NMApp.Devices.Tags
Namespace OBJ

Public Class TagReader
    Inherits SqlObject
    Implements TComSettings.Sock.IClientRegularConnectSettings

    ''' <summary>
    ''' Each field holds a string equal to its own name, so callers get named constants for these
    ''' properties.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public SocketType As String = "SocketType"
        Public TranslateByteType As String = "TranslateByteType"

        Public ZoneSequence_Parent As String = "ZoneSequence_Parent"
        Public Zone_Parent As String = "Zone_Parent"
        Public Name As String = "Name"
        Public IPAddress As String = "IPAddress"
        Public RemotePort As String = "RemotePort"
        Public ByteOrder As String = "ByteOrder"
        Public TagStart As String = "TagStart"
        Public TagNumLength As String = "TagNumLength"
    End Class

    ''' <summary>
    ''' Prop creates this instance on its first read and returns the same instance on every later
    ''' read.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property
    Property TagStart As Int16 = 7
    Property TagNumLength As Int16 = 4
    Property ByteOrder As TransOrder = TransOrder.SwapPairOrder
    ''' <summary>
    ''' Required makes DataAnnotations validation report this message when IPAddress has no value.
    ''' The same property also fills the IPAddress member of ISockSettings.
    ''' </summary>
    <Required(ErrorMessage:="Please enter an IP Address")> _
    Public Property IPAddress As String = "" Implements TComSettings.Sock.ISockSettings.IPAddress
    Public Property RemotePort As Int32 Implements TComSettings.Sock.IClientSettings.RemotePort
    ''' <summary>
    ''' The backing fields are Protected so subclasses that override the properties can reach the
    ''' state directly. A new reader defaults to a client connect socket and ASCII translation.
    ''' </summary>
    Protected _SocketType As TagSocketType = TagSocketType.ClientConnectSocket
    Protected _TranslateByteType As TranslateType = TranslateType.ASCII
    ''' <summary>
    ''' Unlike the other backing fields this one is Private, so subclasses reach the zone only
    ''' through Zone_Parent.
    ''' </summary>
    Private _Zone_Parent As Zone
    Protected _ZoneSequence_Parent As ZoneSequence
    Protected _Name As String = "Tag Reader"
    Public Overridable Property SocketType As TagSocketType
        Get
            Return _SocketType
        End Get
        Set(value As TagSocketType)
            _SocketType = value
        End Set
    End Property
    Public Overridable Property TranslateByteType As TranslateType
        Get
            Return _TranslateByteType
        End Get
        Set(value As TranslateType)
            _TranslateByteType = value
        End Set
    End Property
    <Required(ErrorMessage:="Please enter a zone")> _
    Public Property Zone_Parent As Zone
        Get
            Return _Zone_Parent
        End Get
        Set(value As Zone)
            _Zone_Parent = value
        End Set
    End Property
    Public Overridable Property ZoneSequence_Parent As ZoneSequence
        Get
            Return _ZoneSequence_Parent
        End Get
        Set(value As ZoneSequence)
            _ZoneSequence_Parent = value
        End Set
    End Property
    Public Overridable Property Name As String Implements TComSettings.Common.ICommonSettings.Name
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property
    ''' <summary>
    ''' The table name and the key column name are fixed per type through these two overrides.
    ''' </summary>
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "TagReaders"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "TagReader_ID"
        End Get
    End Property
    ''' <summary>
    ''' Need to setup inbound port for receiving strings server like response string
    ''' </summary>
    ''' <returns></returns>
    Public Property LocalPort As Int32 Implements TComSettings.Sock.ILocalPort.LocalPort
    ''' <summary>
    ''' The getter returns 300 no matter what was assigned, and the setter stores nothing. So both
    ''' the interface and RegularConnectSeconds always read 300.
    ''' </summary>
    Public Property RegularWaitSecs As Integer Implements TComSettings.Sock.IRegularWaitSecs.RegularWaitSecs
        Get
            Return 300
        End Get
        Set(value As Integer)

        End Set
    End Property

    ' The name the back office's tag reader editor binds the reconnect wait under.
    Public Property RegularConnectSeconds As Integer
        Get
            ' This forwards to RegularWaitSecs, so reads give 300 and writes have no effect.
            Return RegularWaitSecs
        End Get
        Set(value As Integer)
            RegularWaitSecs = value
        End Set
    End Property

    Public Property TimeoutMS As Integer Implements TComSettings.Sock.ITimeoutMS.TimeoutMS

    Public Property ReceiveBuffLen As Integer Implements TComSettings.Sock.IReceiveBufflen.ReceiveBuffLen

    ''' <summary>
    ''' Shadows hides the base DB for this type, so TagReader.DB returns the TagReaderSv Inst
    ''' instance.
    ''' </summary>
    Public Shared Shadows ReadOnly Property DB() As DAL.Serv.TagReaderSv
        Get
            Return DAL.Serv.TagReaderSv.Inst
        End Get
    End Property
    Public ReadOnly Property ZoneId As Integer
        Get
            If _Zone_Parent IsNot Nothing Then
                Return _Zone_Parent.ZoneId
            End If

            ' Return Nothing in an Integer property yields 0, so a reader with no zone reports
            ' ZoneId 0.
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property ZonesequenceId As Integer
        Get
            If _ZoneSequence_Parent IsNot Nothing Then
                ' The sequence's PrimaryKey is converted with CInt. With no sequence set, the
                ' property falls through to Nothing, which is 0.
                Return CInt(_ZoneSequence_Parent.PrimaryKey)
            End If
            Return Nothing
        End Get
    End Property
    Public Property AlwaysTryRead As Boolean
    Public Property ConnectEachTime As Boolean

    Public Property RetryConnectwaitSecs As Integer Implements TComSettings.Sock.IClientRegularConnectSettings.RetryConnectwaitSecs

    ''' <summary>
    ''' The constructor sets the socket defaults: a 10000 ms timeout, a receive buffer length of
    ''' 1000 and 30 seconds between connect retries. LocalPort and RemotePort stay 0 until they are
    ''' assigned.
    ''' </summary>
    Public Sub New()
        TimeoutMS = 10000
        ReceiveBuffLen = 1000
        RetryConnectwaitSecs = 30
    End Sub
End Class
End Namespace
