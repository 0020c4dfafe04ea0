' Serial port settings contracts: a base interface with the line parameters and port name, an
' extension that adds a receive buffer length and a read/write timeout, and enums for parity, stop
' bits and handshake.
Namespace CommPort
    Public Interface ICommPortSettings
        Property Parity As CPParity
        Property StopBits As CPStopBits
        Property Handshake As CPHandshake
        Property DataBits As Integer
        Property BaudRate As Integer
        Property CPName As String
    End Interface

    Public Interface ICommPortSettingswithRW
        Inherits ICommPortSettings

        Property ReceiveBuffLen As Integer
        Property REadWriteTimeoutMS As Integer
    End Interface

    ''' <summary>
    ''' Every member's value is set explicitly, so its integer stays the same even if members are
    ''' reordered.
    ''' </summary>
    Public Enum CPHandshake
        None = 0
        XOnXOff = 1
        RequestToSend = 2
        RequestToSendXOnXOff = 3
    End Enum

    Public Enum CPParity
        None = 0
        Odd = 1
        Even = 2
        Mark = 3
        Space = 4
    End Enum

    Public Enum CPStopBits
        None = 0
        One = 1
        Two = 2
        OnePointFive = 3
    End Enum


End Namespace
