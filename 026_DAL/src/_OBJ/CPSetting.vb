' Holds serial port settings stored in the CPSettings table and exposes them through the CommPort
' settings interface, so a port can be configured from a database row. Each of the six port values
' has an in-memory default until set: COM1, 9600 baud, 8 data bits, no handshake, even parity and
' one stop bit. The receive buffer length and read/write timeout are not kept here but forwarded
' to the parent NMConnection. That parent link is left out of serialization, so it must be
' assigned again on a deserialized copy.
Imports SQLLib
Imports System.Data.SqlClient
Imports System.ComponentModel.DataAnnotations

Imports NMApp.Messaging

Imports NMApp


Namespace OBJ

<Serializable()> Public Class CPSetting
Inherits SqlObject
Implements TComSettings.CommPort.ICommPortSettingswithRW


#Region "new DB stuff"

    Private Shared _Prop As XProp
    ''' <summary>
    ''' Column names for the six port fields; each string matches its field name.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public CPName, BaudRate, DataBits, Handshake, Parity, StopBits As String
        Public Sub New()
            MyBase.New()
            CPName = "CPName"
            BaudRate = "BaudRate"
            DataBits = "DataBits"
            Handshake = "Handshake"
            Parity = "Parity"
            StopBits = "StopBits"

        End Sub
    End Class
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CPSettings"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CPSettings_ID"
        End Get
    End Property


#End Region

#Region "properties"

    Protected _CPName As String = "COM1"
    Public Overridable Property CPName As String Implements TComSettings.CommPort.ICommPortSettings.CPName
        Get
            Return _CPName
        End Get
        Set(ByVal Value As String)
            _CPName = Value
        End Set
    End Property

    Protected _BaudRate As Integer = 9600
    Public Overridable Property BaudRate As Integer Implements TComSettings.CommPort.ICommPortSettings.BaudRate
        Get
            Return _BaudRate
        End Get
        Set(ByVal Value As Integer)
            _BaudRate = Value
        End Set
    End Property

    Protected _DataBits As Integer = 8
    Public Overridable Property DataBits As Integer Implements TComSettings.CommPort.ICommPortSettings.DataBits
        Get
            Return _DataBits
        End Get
        Set(ByVal Value As Integer)
            _DataBits = Value
        End Set
    End Property

    Protected _Handshake As TComSettings.CommPort.CPHandshake = TComSettings.CommPort.CPHandshake.None
    Public Overridable Property Handshake As TComSettings.CommPort.CPHandshake Implements TComSettings.CommPort.ICommPortSettings.Handshake
        Get
            Return _Handshake
        End Get
        Set(ByVal Value As TComSettings.CommPort.CPHandshake)
            _Handshake = Value
        End Set
    End Property

    Protected _Parity As TComSettings.CommPort.CPParity = TComSettings.CommPort.CPParity.Even
    Public Overridable Property Parity As TComSettings.CommPort.CPParity Implements TComSettings.CommPort.ICommPortSettings.Parity
        Get
            Return _Parity
        End Get
        Set(ByVal Value As TComSettings.CommPort.CPParity)
            _Parity = Value
        End Set
    End Property

    Protected _StopBits As TComSettings.CommPort.CPStopBits = TComSettings.CommPort.CPStopBits.One
    Public Overridable Property StopBits As TComSettings.CommPort.CPStopBits Implements TComSettings.CommPort.ICommPortSettings.StopBits
        Get
            Return _StopBits
        End Get
        Set(ByVal Value As TComSettings.CommPort.CPStopBits)
            _StopBits = Value
        End Set
    End Property

    ''' <summary>
    ''' Excluded from serialization, so a deserialized copy has no parent connection until one is
    ''' assigned again.
    ''' </summary>
    <NonSerialized()>
    Private _NMConnection_Parent As NMConnection

    Public Property NMConnection_Parent() As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(ByVal value As NMConnection)
            _NMConnection_Parent = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Default indexed property whose index is ignored: every index reads or writes the port name,
    ''' so settings(0) and settings(5) both return CPName.
    ''' </summary>
    Default Public Overloads Property myProperty(ByVal index As Integer) As String
        Get
            Return _CPName
        End Get
        Set(ByVal Value As String)
            _CPName = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared access point to the service singleton for this table.
    ''' </summary>
    Public Shared ReadOnly Property DB() As DAL.Serv.CPSettingSv
        Get
            Return DAL.Serv.CPSettingSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' gets or sets the ReceiveBuffLen property of the parent connection
    ''' </summary>
    ''' <value></value>
    ''' <remarks>abstract property for access by the CommPort</remarks>
    Public Property ReceiveBuffLen As Integer Implements TComSettings.CommPort.ICommPortSettingswithRW.ReceiveBuffLen
        Get
            ' Reads straight through to the parent, so NMConnection_Parent must be set before this
            ' is used; unlike the timeout there is no fallback value.
            Return _NMConnection_Parent.ReceiveBuffLen
        End Get
        Set(value As Integer)
            _NMConnection_Parent.ReceiveBuffLen = value
        End Set
    End Property

    Public ReadOnly Property DisplayString() As String
        Get

            ' Builds a comma-separated summary in the order name, baud, data bits, handshake,
            ' parity, stop bits; with the defaults the result is COM1,9600,8,None,Even,One.
            Dim retstring = CPName & "," & BaudRate & "," _
                                & DataBits.ToString() & "," & Handshake.ToString() & ","
            retstring += Parity.ToString() & "," & StopBits.ToString()

            Return retstring
        End Get
    End Property

    Public Property REadWriteTimeoutMS As Integer Implements TComSettings.CommPort.ICommPortSettingswithRW.REadWriteTimeoutMS
        Get
            If _NMConnection_Parent IsNot Nothing Then
                Return _NMConnection_Parent.TimeoutMS
            End If
            ' Without a parent, reads return 2000 ms and writes are dropped, so a value set before
            ' the parent is assigned is not kept.
            Return 2000
        End Get
        Set(value As Integer)
            If _NMConnection_Parent IsNot Nothing Then
                _NMConnection_Parent.TimeoutMS = value
            End If
        End Set
    End Property

End Class
End Namespace
