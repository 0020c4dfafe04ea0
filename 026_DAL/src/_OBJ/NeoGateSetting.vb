Imports SQLLib
Namespace OBJ
''' <summary>
''' SMS gateway settings. The address, ports, buffer and timing values are not kept here; they are
''' read from and written to NMConnection_Parent.
''' </summary>
Public Class NeoGateSetting
  Inherits SqlObject
  Implements TComSettings.Sock.ISMSSetting

  Public Sub New()
    MyBase.New()
  End Sub

#Region "Class Defs"
  ''' <summary>
  ''' Prop is created on first read and reused after that. SaveSendingId passes
  ''' Prop.CurrentSendingID, which is the string "CurrentSendingID", to name the single property it
  ''' saves.
  ''' </summary>
  Public Shared ReadOnly Property Prop() As XProp
    Get
      If _Prop Is Nothing Then _Prop = New XProp
      Return _Prop
    End Get
  End Property
  Private Shared _Prop As XProp
  Public Class XProp
    Inherits PropListBase
    ''' <summary>
    ''' These hold property names, not values. That is why SMSPortNo is a String here although the
    ''' SMSPortNo property is an Integer.
    ''' </summary>
    Public UserId, Password, SMSCentreNo, SMSPortNo As String
    Public NMConnection_Parent, CurrentSendingID As String
    Sub New()
      UserId = "UserId"
      Password = "Password"
      SMSCentreNo = "SMSCentreNo"
      SMSPortNo = "SMSPortNo"
      NMConnection_Parent = "NMConnection_Parent"
      CurrentSendingID = "CurrentSendingID"
    End Sub
  End Class
#End Region

#Region "Properties"
  Public Overrides ReadOnly Property GetTableName() As String
    Get
      Return "NeoGateSettings"
    End Get
  End Property
  Public Overrides ReadOnly Property PrimaryKeyName() As String
    Get
      Return "NeogateSetting_ID"
    End Get
  End Property

  ''' <summary>
  ''' Unlike the other fields, this one is private and not Overridable. SaveSendingId stores just
  ''' this value.
  ''' </summary>
  Private _CurrentSendingID As Int64 = 78694
  ''' <summary>
  ''' The getter and setter do no checks and do not save. A caller that advances this ID must call
  ''' SaveSendingId afterwards to persist it.
  ''' </summary>
  Public Property CurrentSendingID() As Int64 Implements TComSettings.Sock.ISMSSetting.CurrentSendingID
    Get
      Return _CurrentSendingID
    End Get
    Set(ByVal value As Int64)
      _CurrentSendingID = value
    End Set
  End Property
  Protected _UserId As String
  ''' <summary>
  ''' UserId, Password, SMSCentreNo and SMSPortNo are the ISMSSetting members kept on this object
  ''' itself. The ICommSetting members further down are passed through to the connection instead.
  ''' </summary>
  Public Overridable Property UserId() As String Implements TComSettings.Sock.ISMSSetting.UserId
    Get
      Return _UserId
    End Get
    Set(ByVal value As String)
      _UserId = value
    End Set
  End Property
  Protected _Password As String
  Public Overridable Property Password() As String Implements TComSettings.Sock.ISMSSetting.Password
    Get
      Return _Password
    End Get
    Set(ByVal value As String)
      _Password = value
    End Set
  End Property
  Protected _SMSCentreNo As String
  Public Overridable Property SMSCentreNo() As String Implements TComSettings.Sock.ISMSSetting.SMSCentreNo
    Get
      Return _SMSCentreNo
    End Get
    Set(ByVal value As String)
      _SMSCentreNo = value
    End Set
  End Property
  Protected _SMSPortNo As Integer
  Public Overridable Property SMSPortNo() As Integer Implements TComSettings.Sock.ISMSSetting.SMSPortNo
    Get
      Return _SMSPortNo
    End Get
    Set(ByVal value As Integer)
      _SMSPortNo = value
    End Set
  End Property
  Protected _NMConnection_Parent As NMConnection
  ''' <summary>
  ''' Assigning a connection also forces it to TCP with read-on-connect, so value must not be
  ''' Nothing.
  ''' </summary>
  Public Overridable Property NMConnection_Parent() As NMConnection
    Get
      Return _NMConnection_Parent
    End Get
    Set(ByVal value As NMConnection)
      _NMConnection_Parent = value
      ' Any other ConnectionType or read-on-connect setting that the connection already had is
      ' overwritten on each assignment to this property.
      _NMConnection_Parent.ConnectionType = NMApp.ConnectionType.TCP
      _NMConnection_Parent.WaitforReadONConnect = True
    End Set
  End Property

  ''' <summary>
  ''' Shared accessor for the service singleton. SaveSendingId reaches it through Me.DB.
  ''' </summary>
  Public Shared ReadOnly Property DB() As Serv.NeoGateSettingSv
    Get
      Return Serv.NeoGateSettingSv.Inst
    End Get
  End Property
  ''' <summary>
  ''' This and the connection properties below pass straight through to NMConnection_Parent. Using
  ''' them before it is set throws NullReferenceException.
  ''' </summary>
  Public Property RemotePort() As Integer Implements TComSettings.ICommSetting.RemotePort
    Get
      Return _NMConnection_Parent.RemotePort
    End Get
    Set(ByVal value As Integer)
      _NMConnection_Parent.RemotePort = value
    End Set
  End Property

  ''' <summary>
  ''' Reads and writes go to the connection object, so two settings that share one NMConnection see
  ''' each other's changes.
  ''' </summary>
  Public Property IPAddress() As String Implements TComSettings.ICommSetting.IPAddress
    Get
      Return _NMConnection_Parent.IPAddress
    End Get
    Set(ByVal value As String)
      _NMConnection_Parent.IPAddress = value
    End Set
  End Property

  ''' <summary>
  ''' Name maps onto the connection's DeviceName. Renaming this setting therefore renames the
  ''' connection's device.
  ''' </summary>
  Public Property Name() As String Implements TComSettings.ICommSetting.Name
    Get
      Return _NMConnection_Parent.DeviceName
    End Get
    Set(ByVal value As String)
      _NMConnection_Parent.DeviceName = value
    End Set
  End Property
  ''' <summary>
  ''' Like the neighbouring properties, this keeps no copy; the value lives only on
  ''' NMConnection_Parent.
  ''' </summary>
  Public Property ReceiveBuffLen() As Integer Implements TComSettings.ICommSetting.ReceiveBuffLen
    Get
      Return _NMConnection_Parent.ReceiveBuffLen
    End Get
    Set(ByVal value As Integer)
      _NMConnection_Parent.ReceiveBuffLen = value
    End Set
  End Property

  Public Property ConnectEachTime() As Boolean Implements TComSettings.ICommSetting.ConnectEachTime
    Get
      Return _NMConnection_Parent.ConnectEachTime
    End Get
    Set(ByVal value As Boolean)
      _NMConnection_Parent.ConnectEachTime = value
    End Set
  End Property
  Public Property RegularConnectMinutes() As Integer Implements TComSettings.ICommSetting.RegularConnectMinutes
    Get
      Return _NMConnection_Parent.RegularConnectMinutes
    End Get
    Set(ByVal value As Integer)
      _NMConnection_Parent.RegularConnectMinutes = value
    End Set
  End Property
  Public Property RetryConnectwaitSecs() As Integer Implements TComSettings.ICommSetting.RetryConnectwaitSecs
    Get
      Return _NMConnection_Parent.RetryConnectwaitSecs
    End Get
    Set(ByVal value As Integer)
      _NMConnection_Parent.RetryConnectwaitSecs = value
    End Set
  End Property

  ''' <summary>
  ''' LocalPort is the one ISockSetting member in this group. It still reads and writes the same
  ''' connection as the ICommSetting members.
  ''' </summary>
  Public Property LocalPort() As Integer Implements TComSettings.Sock.ISockSetting.LocalPort
    Get
      Return _NMConnection_Parent.LocalPort
    End Get
    Set(ByVal value As Integer)
      _NMConnection_Parent.LocalPort = value
    End Set
  End Property
  Public Property RegularWaitSecs() As Integer Implements TComSettings.ICommSetting.RegularWaitSecs
    Get
      Return _NMConnection_Parent.RegularWaitSecs
    End Get
    Set(ByVal value As Integer)
      _NMConnection_Parent.RegularWaitSecs = value
    End Set
  End Property
  ''' <summary>
  ''' Reads always report True and the setter discards its value, so the interface cannot switch
  ''' this off.
  ''' </summary>
  Public Property AlwaysTryRead() As Boolean Implements TComSettings.ICommSetting.AlwaysTryRead
    Get
      Return True
    End Get
    Set(ByVal value As Boolean)

    End Set
  End Property
  ''' <summary>
  ''' This passes straight through like RemotePort, with no unit conversion here.
  ''' </summary>
  Public Property TimeoutMS() As Integer Implements TComSettings.ICommSetting.TimeoutMS
    Get
      Return _NMConnection_Parent.TimeoutMS
    End Get
    Set(ByVal value As Integer)
      _NMConnection_Parent.TimeoutMS = value
    End Set
  End Property

  ''' <summary>
  ''' Saves only CurrentSendingID, through the data service's one-property save, rather than the
  ''' whole record.
  ''' </summary>
  Public Sub SaveSendingId() Implements TComSettings.Sock.ISMSSetting.SaveSendingId
    ' Passes this object and the name string "CurrentSendingID". Changing that XProp field's text
    ' would change which property the service is asked to save.
    Me.DB.SaveObjectOneProperty(Me, Prop.CurrentSendingID)
  End Sub
#End Region

End Class
End Namespace
