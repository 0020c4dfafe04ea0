' Represents one stored connection row (table NMConnections, key NMConnection_ID) and exposes it
' through settings interfaces for web, socket server and socket client use. Many properties are
' aliases over a small set of backing fields. A value written under one name, such as
' MobileAppHeartbeatPort, reads back under another, such as RemotePort. Assigning a ProdPrinter
' child or a CPSetting parent links it back to this connection, and the printing properties
' forward to that child. Persistence goes through the shared Serv.NMConnectionSv instance, via
' SaveMe or via SaveOneProperty with a name from Prop.
Imports GPI
Imports SQLLib
Imports SQLLib.Attributes
Imports DAL.OBJ

Namespace OBJ
Partial Public Class NMConnection
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject
    Implements TComSettings.Web.IConnectionSettings
    Implements IComparable
    Implements TComSettings.Sock.IServerSettings
    Implements TComSettings.Sock.IClientRegularConnectSettings

    ''' <summary>
    ''' Defaults come from field initializers: 60 s heartbeat, 10000 ms timeout, 600 s regular
    ''' connect, 30 s reconnect, COM1 and a 2000-byte receive buffer.
    ''' </summary>
    Public Sub New()

    End Sub
    Property HeartBeatSeconds As Integer = 60
    ''' <summary>
    ''' Shares _ReConnectSeconds with RetryConnectwaitSecs and ReConnectSeconds; setting it to 45
    ''' makes all three read 45.
    ''' </summary>
    Property AppHeartbeatTimeOutSeconds As Integer
        Get
            Return _ReConnectSeconds
        End Get
        Set(value As Integer)
            _ReConnectSeconds = value
        End Set
    End Property
    ''' <summary>
    ''' Reuses _TimeOutMS, the field behind TimeoutMS, ReadTimeout and SendTimeout, so all four
    ''' names read and write one value.
    ''' </summary>
    Property MobileAppUserTimoutSeconds As Integer
        Get
            Return _TimeOutMS
        End Get
        Set(value As Integer)
            _TimeOutMS = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in _RemotePort, as are RemotePort and ISERVHandSetReplyTimeOutMS.
    ''' </summary>
    Property MobileAppHeartbeatPort As Integer
        Get
            Return _RemotePort
        End Get
        Set(value As Integer)
            _RemotePort = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes _ListeningPort, the field that backs the auto-property ListeningPort, so
    ''' the two names share one value.
    ''' </summary>
    Property MobileAppPushNotificationPort As Integer
        Get
            Return _ListeningPort
        End Get
        Set(value As Integer)
            _ListeningPort = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in _LocalPort, shared with LocalPort and ISERVMaxRetries.
    ''' </summary>
    Property MobileAppMultiSendDelayMs As Integer
        Get
            Return _LocalPort
        End Get
        Set(value As Integer)
            _LocalPort = value
        End Set
    End Property

    Private Shared _Prop As XProp
    ''' <summary>
    ''' Lazily created on first access and shared by all instances.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If (_Prop Is Nothing) Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Every field holds its own name as text. Callers pass Prop.DeviceName and similar names to
    ''' SaveOneProperty or to change notification instead of literals.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public DeviceName As String = "DeviceName"
        Public IPAddress As String = "IPAddress"
        Public RemotePort As String = "RemotePort"
        Public LocalPort As String = "LocalPort"
        Public ConnectionType As String = "ConnectionType"
        Public WebAddess As String = "WebAddess"
        Public TimeoutMS As String = "TimeoutMS"
        Public Target As String = "Target"
        Public CommPort As String = "CommPort"
        Public CPSetting_Parent As String = "CPSetting_Parent"
        Public ListeningPort As String = "ListeningPort"
        Public Splitter_Parent As String = "Splitter_Parent"
        Public IsPassThroughSource As String = "IsPassThroughSource"
        Public ConnectEachTime As String = "ConnectEachTime"
        Public ReceiveBuffLen As String = "ReceiveBuffLen"
        Public WaitforReadONConnect As String = "WaitforReadONConnect"
        Public DectProtocolType As String = "DectProtocolType"
        Public ConnectionStatus As String = "ConnectionStatus"
        Public RegularConnectSeconds As String = "RegularConnectSeconds"
        Public Password As String = "Password"
        Public Username As String = "Username"
        Public HeartBeatSeconds As String = "HeartBeatSeconds"
        Public ReConnectSeconds As String = "ReConnectSeconds"
        Public HeartBeatChars As String = "HeartBeatChars"
        Public MinActivityMsgLength As String = "MinActivityMsgLength"
        Public ServiceDevice_List As String = "ServiceDevice_List"
        Public ProdPrinter_Child As String = "ProdPrinter_Child"
        Public Filter1 As String = "Filter1"
        Public AuthenticationType As String = "AuthenticationType"
        Public AccessToken As String = "AccessToken"
        Public URL As String = "URL"
        Public EncryptedPassword As String = "EncryptedPassword"
        Public SendAsyncAwait As String = "SendAsyncAwait"
        Public Enabled As String = "Enabled"
        Public MultiSendCount As String = "MultiSendCount"
    End Class

#Region "Table-Layer"


    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "NMConnections"
        End Get
    End Property


    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "NMConnection_ID"
        End Get
    End Property

    Public Shared ReadOnly Property Srv As Serv.NMConnectionSv
        Get
            Return Serv.NMConnectionSv.Inst
        End Get
    End Property

    Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    Sub SaveOneProperty(ByVal sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

    ''' <summary>
    ''' A Nothing or non-NMConnection argument gives 1, and equal names give 0. When the other name
    ''' is greater the result is 1. With names A and B, A.CompareTo(B) is 1, so List.Sort puts B
    ''' before A and orders by name descending.
    ''' </summary>
    Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim other As NMConnection
        other = TryCast(obj, NMConnection)
        If other Is Nothing Then
            Return 1
        Else
            If other.DeviceName = DeviceName Then
                Return 0
            Else
                If other.DeviceName > DeviceName Then
                    Return 1
                Else
                    Return -1
                End If
            End If
        End If

    End Function
#End Region

#Region "Properties"

    Property MultiSendCount As Short = 1
    Property Enabled As Boolean = True


#End Region

#Region "COMMONPROTOCOLDScalar"
    Public Property SendAsyncAwait As Boolean = False Implements TComSettings.Web.IConnectionSettings.SendAsyncAwait

    ''' <summary>
    ''' The password is kept only in this encrypted byte form; DecryptedPassword converts to and
    ''' from it.
    ''' </summary>
    Public Property EncryptedPassword As Byte()
    Public Property URL As String Implements TComSettings.Web.IConnectionSettings.URL

    Public Property AccessToken As String Implements TComSettings.Web.IConnectionSettings.AccessToken

    Public Property AuthenticationType As TComSettings.Web.Authentications = TComSettings.Web.Authentications.BuiltInServer Implements TComSettings.Web.IConnectionSettings.AuthenticationType
    ''' <summary>
    ''' Filter1 also backs NotifyGroups and is turned into an integer list by AllowNotifyGroup.
    ''' </summary>
    Public Property Filter1 As String = ""
    Public Property HeartBeatChars As String = ""
    ''' <summary>
    ''' -1 means no minimum length, in which case ShouldLogactivity falls back to comparing
    ''' HeartBeatChars.
    ''' </summary>
    Public Property MinActivityMsgLength As Integer = -1

#End Region


#Region "Client-Connect-Settings"
    Public Overridable Property Password As String = ""
    Public Property Username As String = "" Implements TComSettings.Web.IConnectionSettings.Username
#End Region
#Region "HostConentory"

    ''' <summary>
    ''' One field sits behind RegularWaitSecs, RegularConnectSeconds and RegularConnectMinutes; the
    ''' default of 600 seconds reads as 10 minutes.
    ''' </summary>
    Private _RegularConnectSeconds As Integer = 600
    Public Property RegularWaitSecs As Integer Implements TComSettings.Sock.IRegularWaitSecs.RegularWaitSecs
        Get
            Return _RegularConnectSeconds
        End Get
        Set(value As Integer)
            _RegularConnectSeconds = value
        End Set
    End Property
    ''' <summary>Column RegularConnectSeconds of the table; the same value as RegularWaitSecs.</summary>
    Public Property RegularConnectSeconds As Integer
        Get
            Return _RegularConnectSeconds
        End Get
        Set(value As Integer)
            ' Routed through RegularWaitSecs so both names always write the same field.
            RegularWaitSecs = value
        End Set
    End Property

    Private _ConnectionStatus As NMApp.Devices.ActionResult
    Public Property ConnectionStatus As NMApp.Devices.ActionResult
        Get
            Return _ConnectionStatus
        End Get
        Set(value As NMApp.Devices.ActionResult)
            _ConnectionStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Default of 30 seconds, shared by RetryConnectwaitSecs, ReConnectSeconds and
    ''' AppHeartbeatTimeOutSeconds.
    ''' </summary>
    Private _ReConnectSeconds As Integer = 30
    Public Property RetryConnectwaitSecs As Integer Implements TComSettings.Sock.IClientSettings.RetryConnectwaitSecs
        Get
            Return _ReConnectSeconds
        End Get
        Set(value As Integer)
            _ReConnectSeconds = value
        End Set
    End Property
    ''' <summary>Column ReConnectSeconds of the table; the same value as RetryConnectwaitSecs.</summary>
    Public Property ReConnectSeconds As Integer
        Get
            Return _ReConnectSeconds
        End Get
        Set(value As Integer)
            RetryConnectwaitSecs = value
        End Set
    End Property

    Public Property DectProtocolType As NMApp.Devices.DectProtocolTypes = NMApp.Devices.DectProtocolTypes.TCP
    Public Property WaitforReadONConnect As Boolean = True

    Public Property ReceiveBuffLen As Integer = 2000 Implements TComSettings.Sock.IReceiveBufflen.ReceiveBuffLen

#End Region
    End Class

Partial Public Class NMConnection
    Inherits SqlObject
#Region "NMCOnnection-Prop"
    Protected _ConnectEachTime As Boolean = False
    Public Overridable Property ConnectEachTime As Boolean
        Get
            Return _ConnectEachTime
        End Get
        Set(value As Boolean)
            _ConnectEachTime = value
        End Set
    End Property

    Protected _IsPassThroughSource As Boolean
    Public Overridable Property IsPassThroughSource() As Boolean
        Get
            Return _IsPassThroughSource
        End Get
        Set(value As Boolean)
            _IsPassThroughSource = value
        End Set
    End Property

    Protected _Splitter_Parent As Splitter
    Public Overridable Property Splitter_Parent() As Splitter
        Get
            Return _Splitter_Parent
        End Get
        Set(value As Splitter)
            _Splitter_Parent = value
        End Set
    End Property

    Protected _DeviceName As String
    ''' <summary>
    ''' Serves as both the display name and the common settings Name, and is the value CompareTo and
    ''' ToString use.
    ''' </summary>
    Public Overridable Property DeviceName() As String Implements GPI.IDisplayFieldObject.DisplayName, TComSettings.Common.ICommonSettings.Name
        Get
            Return _DeviceName
        End Get
        Set(value As String)
            _DeviceName = value
        End Set
    End Property

    Protected _IPAddress As String
    ''' <summary>
    ''' Copied into a ProdPrinter child's Address when the child is assigned or created; it is also
    ''' set from NamePort.PortName.
    ''' </summary>
    Public Overridable Property IPAddress() As String Implements TComSettings.Sock.ISockSettings.IPAddress
        Get
            Return _IPAddress
        End Get
        Set(value As String)
            _IPAddress = value
        End Set
    End Property

    Protected _RemotePort As Integer
    Public Overridable Property RemotePort() As Integer Implements TComSettings.Sock.IClientSettings.RemotePort
        Get
            Return _RemotePort
        End Get
        Set(value As Integer)
            _RemotePort = value
        End Set
    End Property

    Protected _LocalPort As Integer
    Public Overridable Property LocalPort() As Integer Implements TComSettings.Sock.ILocalPort.LocalPort
        Get
            Return _LocalPort
        End Get
        Set(value As Integer)
            _LocalPort = value
        End Set
    End Property

    Protected _ConnectionType As NMApp.ConnectionType
    ''' <summary>
    ''' SensorConnectionType and SocketType also write _ConnectionType, and ConnectionTypeString and
    ''' ToString read it.
    ''' </summary>
    Public Overridable Property ConnectionType() As NMApp.ConnectionType ' == NotInitialized
        Get
            Return _ConnectionType
        End Get
        Set(value As NMApp.ConnectionType)
            _ConnectionType = value
        End Set
    End Property

    Protected _WebAddess As String
    Public Overridable Property WebAddess() As String 'The Internet (web) address of a site on the Internet or an intranet.
        Get
            Return _WebAddess
        End Get
        Set(value As String)
            _WebAddess = value
        End Set
    End Property

    Protected _TimeOutMS As Integer = 10000
    ''' <summary>
    ''' ReadTimeout, SendTimeout and MobileAppUserTimoutSeconds read and write this same field.
    ''' </summary>
    Public Overridable Property TimeoutMS() As Integer Implements TComSettings.Sock.ITimeoutMS.TimeoutMS
        Get
            Return _TimeOutMS
        End Get
        Set(value As Integer)
            _TimeOutMS = value
        End Set
    End Property

    Protected _Target As NMApp.ConnectionTargets
    ''' <summary>
    ''' TagReaderSocketTypes writes the same field, and GetDeviceStringPos maps it to a device type.
    ''' </summary>
    Public Overridable Property Target() As NMApp.ConnectionTargets
        Get
            Return _Target
        End Get
        Set(value As NMApp.ConnectionTargets)
            _Target = value
        End Set
    End Property

    Protected _CommPort As String = "COM1"
    Public Overridable Property CommPort() As String
        Get
            Return _CommPort
        End Get
        Set(value As String)
            _CommPort = value
        End Set
    End Property
#End Region

#Region "Parents"

    Public Overridable Property ServiceDevice_List() As List(Of ServiceDevice)

    Private _CPSetting_Parent As CPSetting
    ''' <summary>
    ''' The setter gives the CPSetting a back-reference to this connection before storing it.
    ''' Assigning Nothing clears the link without touching the previous CPSetting.
    ''' </summary>
    Public Property CPSetting_Parent() As CPSetting
        Get
            Return _CPSetting_Parent
        End Get
        Set(ByVal value As CPSetting)
            If value IsNot Nothing Then
                value.NMConnection_Parent = Me
            End If
            _CPSetting_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Its backing field is also read and written by MobileAppPushNotificationPort.
    ''' </summary>
    Public Property ListeningPort As Integer Implements TComSettings.Sock.IServerSettings.ListeningPort

    Public Property MapItem_List() As List(Of MapItem)

#End Region

#Region "Children"

    ''' <summary>
    ''' Assigning a printer sets its parent to this connection and copies the current device name
    ''' and IP address into it. Later changes to DeviceName or IPAddress are not copied again.
    ''' </summary>
    <JoinColumn("NMConnection_ID", "NMConnection_ID")> Public Property ProdPrinter_Child() As ProdPrinter
        Set(ByVal value As ProdPrinter)
            _ProdPrinter_Child = value
            If value IsNot Nothing Then
                _ProdPrinter_Child.NMConnection_Parent = Me
                _ProdPrinter_Child.DisplayName = _DeviceName 'Not saved to database, used for printer displayname
                _ProdPrinter_Child.Address = IPAddress
            End If

        End Set
        Get
            Return _ProdPrinter_Child
        End Get
    End Property
    Private _ProdPrinter_Child As ProdPrinter

    <JoinColumn("NMConnection_ID", "NMConnection_ID")> Public Property PassThoughFilter_Child As PassThroughFilter
#End Region

#Region "Parent"
    Public Property PagerConSetting_Parent As PagerConSetting
#End Region
End Class

Partial Public Class NMConnection

#Region "Shared"
    Public Shared ReadOnly Property DB As Serv.NMConnectionSv
        Get
            Return Serv.NMConnectionSv.Inst
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The setter encrypts with FancyCrypt into EncryptedPassword, and each read decrypts those
    ''' bytes again, so no plain-text field exists.
    ''' </summary>
    Property DecryptedPassword As String Implements TComSettings.Web.IConnectionSettings.DecryptedPassword
        Set(value As String)
            Dim keybytes = CodeEx.Encryption.FancyCrypt.EncryptStringToBytes(value, "Password")
            EncryptedPassword = keybytes
        End Set
        Get
            Return CodeEx.Encryption.FancyCrypt.DecryptAsString(EncryptedPassword, "Password")
        End Get
    End Property
    ''' <summary>
    ''' The enum member name with underscores shown as spaces, for display.
    ''' </summary>
    Public ReadOnly Property ConnectionTypeString As String ' == NotInitialized
        Get
            Return _ConnectionType.ToString.Replace("_", " ")

        End Get
    End Property
    Public ReadOnly Property TargetTypeString As String
        Get
            Return _Target.ToString.Replace("_", " ")
        End Get
    End Property
    ''' <summary>
    ''' ReadTimeout and SendTimeout are two more names for TimeoutMS; setting either changes both.
    ''' </summary>
    Public Property ReadTimeout As Integer
        Get
            Return _TimeOutMS
        End Get
        Set(value As Integer)
            _TimeOutMS = value
        End Set
    End Property
    Public Property SendTimeout As Integer
        Get
            Return _TimeOutMS
        End Get
        Set(value As Integer)
            _TimeOutMS = value
        End Set
    End Property
#Region "PRINTING"

    Private _NamePort As NMApp.Product.Printing.NamePort
    ''' <summary>
    ''' The setter ignores Nothing; otherwise it copies PortName into IPAddress and Printername into
    ''' DeviceName, then calls OnValueChanged with the DeviceName property name. The getter builds a
    ''' NamePort from the current DeviceName and IPAddress only once and then returns that cached
    ''' object.
    ''' </summary>
    Public Property NamePort As NMApp.Product.Printing.NamePort
        Set(value As NMApp.Product.Printing.NamePort)
            If value IsNot Nothing Then
                _NamePort = value
                IPAddress = value.PortName
                DeviceName = value.Printername
                Me.OnValueChanged(Prop.DeviceName)
            End If
        End Set
        Get
            If (_NamePort Is Nothing) Then
                _NamePort = New NMApp.Product.Printing.NamePort
                _NamePort.Printername = DeviceName
                _NamePort.PortName = IPAddress
            End If
            Return _NamePort
        End Get
    End Property
    ''' <summary>
    ''' When ConnectionStatus is OK, the printer child's status is returned, or an empty string if
    ''' there is no child. Otherwise the result is "IP-" followed by the status name with
    ''' underscores turned into spaces. Setting does nothing without a printer child.
    ''' </summary>
    Public Property PrinterStatus As String
        Get
            If ConnectionStatus = NMApp.Devices.ActionResult.OK Then
                If ProdPrinter_Child IsNot Nothing Then
                    Return ProdPrinter_Child.PrinterStatus
                Else
                    Return ""
                End If

            Else
                Return "IP-" & _ConnectionStatus.ToString.Replace("_", " ")
            End If
        End Get
        Set(value As String)
            If Me.ProdPrinter_Child IsNot Nothing Then
                ProdPrinter_Child.PrinterStatus = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Makes a new printer and links it the same way the ProdPrinter_Child setter does, but writes
    ''' the field directly.
    ''' </summary>
    Public Sub CreateNewprodPrinter()
        _ProdPrinter_Child = New ProdPrinter
        _ProdPrinter_Child.NMConnection_Parent = Me
        _ProdPrinter_Child.DisplayName = _DeviceName 'Not saved to database, used for printer displayname
        _ProdPrinter_Child.Address = IPAddress
    End Sub

    ''' <summary>
    ''' Without a printer child, the getter returns the enum's zero value and the setter drops the
    ''' value.
    ''' </summary>
    Public Property OutputType As NMApp.Product.Printing.OutPutTypes
        Get
            If _ProdPrinter_Child IsNot Nothing Then
                Return _ProdPrinter_Child.OutputType
            End If

        End Get
        Set(value As NMApp.Product.Printing.OutPutTypes)
            If _ProdPrinter_Child IsNot Nothing Then
                _ProdPrinter_Child.OutputType = value
            End If

        End Set
    End Property
#End Region


    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Connection"
        End Get
    End Property

    ''' <summary>
    ''' Returns the property name "DeviceName", not the device's name itself.
    ''' </summary>
    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Prop.DeviceName
        End Get
    End Property

    ''' <summary>
    ''' Whole minutes are derived from seconds with CInt, which rounds halves to even: 600 gives 10,
    ''' 90 (1.5) gives 2 and 150 (2.5) gives 2. Setting 5 stores 300.
    ''' </summary>
    Public Property RegularConnectMinutes As Integer
        Get
            If _RegularConnectSeconds <> 0 Then
                Return CInt(_RegularConnectSeconds / 60)
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            _RegularConnectSeconds = value * 60
        End Set
    End Property

    ''' <summary>
    ''' Maps _Target to a device type and returns that type's string position; the result is -1 when
    ''' the target has no device type.
    ''' </summary>
    Function GetDeviceStringPos() As Integer
        Dim found As Boolean
        Dim d = NMApp.DeviceHelper.GetDeviceType(_Target, found)
        If found Then
            Return NMApp.DeviceHelper.GetStringPos(d)
        End If
        Return -1
    End Function

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent

    End Sub


    ''' <summary>
    ''' When MinActivityMsgLength is 0 or more, only length counts: with 5, a 3-character receive is
    ''' not logged and HeartBeatChars is not checked. When it is -1, a receive exactly equal to a
    ''' non-empty HeartBeatChars is skipped. Everything else is logged.
    ''' </summary>
    Public Function ShouldLogactivity(ByVal scharreceived As String, ByVal receivelen As Integer) As Boolean
        If MinActivityMsgLength > -1 Then
            If receivelen < MinActivityMsgLength Then
                Return False
            End If
        Else
            If HeartBeatChars.Length > 0 Then
                If HeartBeatChars = scharreceived Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Setting True keeps an existing minimum and turns -1 into 1; setting False stores -1.
    ''' </summary>
    Public Property HasMinimumLength As Boolean
        Get
            Return MinActivityMsgLength >= 0
        End Get
        Set(value As Boolean)
            If value = False Then
                MinActivityMsgLength = -1
            Else
                If MinActivityMsgLength = -1 Then
                    MinActivityMsgLength = 1
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Card Key Serve-HandSetReply-Timeout in MS, no relationship with TCP/UDP, ONLY ISERV VCARDSERVER
    ''' </summary>
    Public Property ISERVHandSetReplyTimeOutMS As Integer
        Get
            ' Stored in _RemotePort, so writing it also changes RemotePort and
            ' MobileAppHeartbeatPort.
            Return _RemotePort
        End Get
        Set(value As Integer)
            _RemotePort = value
        End Set
    End Property

    ''' <summary>
    ''' Card Key Serve-Number of times to retry before ABND transaction, no relationship with TCP/UDP, ONLY ISERV VCARDSERVER
    ''' </summary>
    Public Property ISERVMaxRetries As Integer
        Get
            ' Stored in _LocalPort, so writing it also changes LocalPort and
            ' MobileAppMultiSendDelayMs.
            Return _LocalPort
        End Get
        Set(value As Integer)
            _LocalPort = value
        End Set
    End Property

#Region "Sensors"
    ''' <summary>
    ''' Shares the numeric _Target field with Target. Reading while the target is NotInitialized
    ''' yields ETHERNET instead.
    ''' </summary>
    Public Property TagReaderSocketTypes As NMApp.Devices.Tags.TagSocketType
        Set(value As NMApp.Devices.Tags.TagSocketType)
            _Target = value
        End Set
        Get
            If _Target = NMApp.ConnectionTargets.NotInitialized Then
                Return NMApp.Devices.Tags.TagSocketType.ETHERNET
            Else
                Return _Target
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same field as ConnectionType and SocketType; values carry over between the enums by their
    ''' underlying number.
    ''' </summary>
    Public Property SensorConnectionType As NMApp.Sensors.SensorConnectionType
        Set(value As NMApp.Sensors.SensorConnectionType)
            _ConnectionType = value
        End Set
        Get
            Return _ConnectionType
        End Get
    End Property

#End Region

    Public Overrides Function ToString() As String
        Return DeviceName & " " & _Target.ToString & " " & _ConnectionType.ToString
    End Function


#Region "Kiosk"

    <CheckComboProperty(GetType(NotifyGroup))>
    Public Property NotifyGroups As String
        Set(value As String)
            ' Another name for Filter1, the list that AllowNotifyGroup checks.
            Filter1 = value
        End Set
        Get
            Return Filter1
        End Get
    End Property

    ''' <summary>
    ''' Same stored value as ConnectionType, viewed as a socket type for the server settings
    ''' interface.
    ''' </summary>
    Public Property SocketType As TComSettings.Sock.SocketType Implements TComSettings.Sock.IServerSettings.SocketType
        Set(value As TComSettings.Sock.SocketType)
            ConnectionType = value
        End Set
        Get
            Return ConnectionType
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Kiosk 
    ''' </summary>
    Public Function AllowNotifyGroup(cm As CurrentMessage) As Boolean
        ' Parses Filter1 into integers and allows the message only when its NotifyGroupPk appears
        ' in that list.
        Dim ints As List(Of Integer) = CR.CSV.Converter.Getlist(_Filter1)
        Return ints.Contains(cm.NotifyGroupPk)
    End Function
End Class
End Namespace
