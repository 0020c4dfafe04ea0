Namespace OBJ
''' <summary>
''' A message record for the mobile app, saved through the shared MobileAppMessageSv instance.
''' </summary>
Public Class MobileAppMessage
    Inherits SQLLib.SqlObject


    ''' <summary>
    ''' The one shared XProp is created on the first read and reused after that, so every caller
    ''' gets the same set of column-key strings.
    ''' </summary>
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    ''' <summary>
    ''' Each field holds its property's name and serves as a column key, so every entry needs a
    ''' property of exactly that name.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        ''' <summary>
        ''' Each value equals its own field name. For example, Prop.FREvent_ID holds the string
        ''' "FREvent_ID", which matches the FREvent_ID property below.
        ''' </summary>
        Public NotifyEvent_Parent As String = NameOf(NotifyEvent_Parent)
        Public CurrentMessage_ID As String = NameOf(CurrentMessage_ID)
        Public ColourValue As String = NameOf(ColourValue)
        Public Message As String = NameOf(Message)
        Public TimeSent As String = NameOf(TimeSent)
        Public ServiceDevice_ID As String = NameOf(ServiceDevice_ID)
        Public NMUser_Parent As String = NameOf(NMUser_Parent)
        Public Status As String = NameOf(Status)
        Public Machine_IDString As String = NameOf(Machine_IDString)
        Public Zone_Parent As String = NameOf(Zone_Parent)
        Public ActionEventType As String = NameOf(ActionEventType)
        Public WinServAction As String = NameOf(WinServAction)
        Public Escalation_ID As String = NameOf(Escalation_ID)
        Public Reason As String = NameOf(Reason)
        Public NFCMachineId As String = NameOf(NFCMachineId)
        Public ContactTypeChoice As String = NameOf(ContactTypeChoice)
        Public ClosingComment As String = NameOf(ClosingComment)
        Public ScheduledEvent_ID As String = NameOf(ScheduledEvent_ID)
        ''' <summary>
        ''' All 19 entries have a property of the same name. No entry names the key column, because
        ''' PrimaryKeyName supplies that name separately.
        ''' </summary>
        Public FREvent_ID As String = NameOf(FREvent_ID)
    End Class
    Public Overrides ReadOnly Property GetTableName As String
        Get
            ' This is a fixed literal, so every instance reports the same table no matter what
            ' state it is in.
            Return "MobileAppMessages"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            ' The key column name is not among the XProp entries, so code that needs it must read
            ' it here rather than through Prop.
            Return "MobileAppMessage_ID"
        End Get
    End Property
    ''' <summary>
    ''' These string properties default to "" rather than Nothing. Message and Machine_IDString have
    ''' no default and start as Nothing.
    ''' </summary>
    Public Property FREvent_ID As Long = 0
    ''' <summary>
    ''' FREvent_ID is a Long, while ScheduledEvent_ID and Escalation_ID are Integers, so a value
    ''' copied between them must fit in the Integer range. Numeric properties without an initializer
    ''' start at 0.
    ''' </summary>
    Public Property ScheduledEvent_ID As Integer
    Public Property ClosingComment As String = ""
    ''' <summary>
    ''' Without an assignment this holds the enum's zero value.
    ''' </summary>
    Public Property ContactTypeChoice As NMApp.MobileApp.ContactTypeChoices
    Public Property NFCMachineId As String = ""
    Public Property Reason As String = ""
    Public Property Escalation_ID As Integer
    ''' <summary>
    ''' Status, ActionEventType and WinServAction are all Short, which limits them to -32768 through
    ''' 32767.
    ''' </summary>
    Public Property WinServAction As Short
    ''' <summary>
    ''' Never returns Nothing. When unset, a NotifyEvent with PrimaryKey 0 is created and kept, so a
    ''' key of 0 shows that no event was assigned.
    ''' </summary>
    Public Overridable Property NotifyEvent_Parent() As NotifyEvent
        Get
            ' The placeholder is stored in the field rather than rebuilt on each read. Later reads
            ' therefore return the same object, and changes made to it are kept.
            If _NotifyEvent_Parent Is Nothing Then
                _NotifyEvent_Parent = New NotifyEvent
                ' The key is set to 0 explicitly. The 0 check described above does not depend on
                ' NotifyEvent's own default.
                _NotifyEvent_Parent.PrimaryKey = 0
            End If
            Return _NotifyEvent_Parent
        End Get
        Set(ByVal value As NotifyEvent)
            ' Assigning Nothing is allowed. The next read then creates a fresh placeholder with
            ' key 0, and it does not return Nothing.
            _NotifyEvent_Parent = value
        End Set
    End Property
    ''' <summary>
    ''' A derived class that reads this field directly skips the getter, so it can see Nothing where
    ''' the property would give the key-0 placeholder.
    ''' </summary>
    Protected _NotifyEvent_Parent As NotifyEvent
    Public Overridable Property CurrentMessage_ID() As Long
        Get
            Return _CurrentMessage_ID
        End Get
        Set(ByVal value As Long)
            _CurrentMessage_ID = value
        End Set
    End Property
    Protected _CurrentMessage_ID As Long
    Public Overridable Property ColourValue() As Integer
        Get
            Return _ColourValue
        End Get
        Set(ByVal value As Integer)
            _ColourValue = value
        End Set
    End Property
    Protected _ColourValue As Integer
    Public Overridable Property Message() As String
        Get
            Return _Message
        End Get
        Set(ByVal value As String)
            _Message = value
        End Set
    End Property
    Protected _Message As String
    ''' <summary>
    ''' With no initializer, an unset TimeSent holds Date.MinValue. That value tells a message that
    ''' was never stamped apart from one that was.
    ''' </summary>
    Public Overridable Property TimeSent() As Date
        Get
            Return _TimeSent
        End Get
        Set(ByVal value As Date)
            _TimeSent = value
        End Set
    End Property
    Protected _TimeSent As Date
    Public Overridable Property ServiceDevice_ID() As Integer
        Get
            Return _ServiceDevice_ID
        End Get
        Set(ByVal value As Integer)
            _ServiceDevice_ID = value
        End Set
    End Property
    Protected _ServiceDevice_ID As Integer
    ''' <summary>
    ''' Unlike NotifyEvent_Parent, this property and Zone_Parent can return Nothing.
    ''' </summary>
    Public Overridable Property NMUser_Parent() As NMUser
        Get
            Return _NMUser_Parent
        End Get
        Set(ByVal value As NMUser)
            _NMUser_Parent = value
        End Set
    End Property
    Protected _NMUser_Parent As NMUser
    Public Overridable Property Status() As Short
        Get
            Return _Status
        End Get
        Set(ByVal value As Short)
            _Status = value
        End Set
    End Property
    Protected _Status As Short
    ''' <summary>
    ''' This string is kept apart from NFCMachineId. Unlike that property, it has no "" default, so
    ''' it can be Nothing.
    ''' </summary>
    Public Overridable Property Machine_IDString() As String
        Get
            Return _Machine_IDString
        End Get
        Set(ByVal value As String)
            _Machine_IDString = value
        End Set
    End Property
    Protected _Machine_IDString As String
    Public Overridable Property Zone_Parent() As Zone
        Get
            ' This getter creates no placeholder, so callers must test for Nothing before using
            ' the zone.
            Return _Zone_Parent
        End Get
        Set(ByVal value As Zone)
            _Zone_Parent = value
        End Set
    End Property
    Protected _Zone_Parent As Zone
    Public Overridable Property ActionEventType() As Short
        Get
            Return _ActionEventType
        End Get
        Set(ByVal value As Short)
            _ActionEventType = value
        End Set
    End Property
    Protected _ActionEventType As Short
    Public Shared ReadOnly Property DB As DAL.Serv.MobileAppMessageSv
        Get
            ' The value is not cached here. Each read returns whatever MobileAppMessageSv.Inst
            ' holds at that moment.
            Return DAL.Serv.MobileAppMessageSv.Inst
        End Get
    End Property
End Class
End Namespace
