' Routes connection control through the IConnection interface by casting the inherited _con field:
' Open, Close and IsConnected forward to it, and ConnectEachTime is reported as False. Received
' bytes are decoded as ASCII, handed to DF.DebugWrite when LogIPRead is set, then passed to the
' base class handler.
Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs

Namespace _Connections.Sources
Public Class DualPipeMultiTypeCon
    Inherits MultiTypeConnection
    Private _LogIPRead As Boolean = False
    Sub New(nmcon As NMConnection)
        MyBase.New(nmcon)
    End Sub
    ''' <summary>
    ''' _con is closed only when it is set, and the close is requested with False.
    ''' </summary>
    Public Overrides Function Close() As Boolean
        If _con Is Nothing = False Then
            CType(_con, IConnection).Close(False)
        End If

    End Function

    Public Overrides ReadOnly Property ConnectEachTime As Boolean
        Get
            Return False
        End Get

    End Property

    Public Overrides Function Open() As Boolean

        Return CType(_con, IConnection).Connect()

    End Function


    Public Overrides ReadOnly Property IsConnected As Boolean
        Get
            Return CType(_con, IConnection).isConnected
        End Get
    End Property

    Public Property LogIPRead As Boolean
        Get
            Return _LogIPRead
        End Get
        Set(value As Boolean)
            _LogIPRead = value
        End Set
    End Property
    Private _debugger As DebugSettings.IDebugBase
    Public Property debugger As DebugSettings.IDebugBase

        Get
            Return _debugger
        End Get
        Set(value As DebugSettings.IDebugBase)
            _debugger = value
        End Set
    End Property

    ''' <summary>
    ''' Only the first bytesread bytes are decoded and forwarded. The base handler's result is
    ''' discarded and Nothing is always returned, so no reply bytes come back from this override.
    ''' </summary>
    Public Overrides Function HandleMessage(ByVal Buffer() As Byte, bytesread As Integer) As Byte()

        Dim strBuff As String = System.Text.Encoding.ASCII.GetString(Buffer, 0, bytesread)
        If _LogIPRead Then
            DF.DebugWrite(strBuff)
        End If
        MyBase.HandleMessage(Buffer, bytesread)

        Return Nothing
    End Function


End Class
End Namespace
