' Holds the persisted NMConTrax settings row (table NMConTraxSettings, key NMConTraxSetting_ID).
' It stores two CustomPartNumber choices, the owning NMConnection and three NotifyEvent parents
' joined by their ID columns. Reads and writes go through the shared Serv.NMConTraxSettingsSv
' instance, reached by either DB or Srv. The three identifier properties return the assigned
' NotifyEvent's Identifier, or an NMApp.CashTrax default when none is assigned.
' GetNotifyIdentifier picks one of them by machine type.
Imports GPI
Imports SQLLib
Namespace OBJ
Partial Public Class NMConTraxSettings
    Inherits SqlObject
#Region "Handled-Objects"
    ''' <summary>
    ''' Both custom-part properties start at NotDisplayed, so a new settings object shows neither
    ''' value until a Custom slot is chosen.
    ''' </summary>
    Public Enum CustomPartNumber
        NotDisplayed
        Custom1
        Custom2
        Custom3
    End Enum

#End Region


    ''' <summary>
    ''' Created on first read and then reused by every caller; it holds only property-name strings.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If (_Prop Is Nothing) Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Each field's value equals its own name, giving typed names to pass to SaveOneProperty
    ''' instead of literal strings.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public LevelGameNameCustomPart As String = "LevelGameNameCustomPart"
        Public JackpotCustomPart As String = "JackpotCustomPart"
        Public NMConnection_Parent As String = "NMConnection_Parent"
        Public EGMJackpotNotifyEvent_Parent As String = "EGMJackpotNotifyEvent_Parent"
        Public ControllerJackpotNotifyEvent_Parent As String = "ControllerJackpotNotifyEvent_Parent"
        Public MTGMJackpotNotifyEvent_Parent As String = "MTGMJackpotNotifyEvent_Parent"
    End Class

#Region "Parents"
    ''' <summary>
    ''' Each JoinColumn pairs a foreign-key column of this table with the NotifyEvent_ID key, so the
    ''' three parents are separate references into the same NotifyEvent type.
    ''' </summary>
    <JoinColumn("ControllerJackpotNotifyEvent_ID", "NotifyEvent_ID")> Public Property ControllerJackpotNotifyEvent_Parent As NotifyEvent
    <JoinColumn("MTGMJackpotNotifyEvent_ID", "NotifyEvent_ID")> Public Property MTGMJackpotNotifyEvent_Parent As NotifyEvent
    <JoinColumn("EGMJackpotNotifyEvent_ID", "NotifyEvent_ID")> Public Property EGMJackpotNotifyEvent_Parent As NotifyEvent

#End Region

    Protected _LevelGameNameCustomPart As CustomPartNumber = CustomPartNumber.NotDisplayed
    Public Overridable Property LevelGameNameCustomPart As CustomPartNumber
        Get
            Return _LevelGameNameCustomPart
        End Get
        Set(value As CustomPartNumber)
            _LevelGameNameCustomPart = value
        End Set
    End Property

    Protected _JackpotCustomPart As CustomPartNumber = CustomPartNumber.NotDisplayed
    Public Overridable Property JackpotCustomPart As CustomPartNumber
        Get
            Return _JackpotCustomPart
        End Get
        Set(value As CustomPartNumber)
            _JackpotCustomPart = value
        End Set
    End Property

    Protected _NMConnection_Parent As NMConnection
    Public Overridable Property NMConnection_Parent() As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(value As NMConnection)
            _NMConnection_Parent = value
        End Set
    End Property


End Class

Partial Public Class NMConTraxSettings
    Inherits SqlObject
#Region "Shared"
    ''' <summary>
    ''' Returns the same singleton as Srv; either name reaches the service.
    ''' </summary>
    Public Shared ReadOnly Property DB As Serv.NMConTraxSettingsSv
        Get
            Return Serv.NMConTraxSettingsSv.Inst
        End Get
    End Property


    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "NMConTraxSettings"
        End Get
    End Property


    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "NMConTraxSetting_ID"
        End Get
    End Property

    Public Shared ReadOnly Property Srv As Serv.NMConTraxSettingsSv
        Get
            Return Serv.NMConTraxSettingsSv.Inst
        End Get
    End Property

    Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    ''' <summary>
    ''' sprop is a property name, normally taken from Prop, so that only that one value is written.
    ''' </summary>
    Sub SaveOneProperty(ByVal sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
#End Region

    'tore notifyevent-Identifier because that doesn't change even with new assignment
    Property ControllerJackpotIdentifier As String
        Get
            ' With no event assigned, the application-wide default identifier is returned instead
            ' of Nothing.
            If ControllerJackpotNotifyEvent_Parent Is Nothing Then
                Return NMApp.CashTrax.ControllerJackpotIdentifier
            Else
                Return ControllerJackpotNotifyEvent_Parent.Identifier
            End If
        End Get
        Set(value As String)
        End Set
    End Property

    Property MTGMJackpotNotifyIdentifier As String
        Get
            If MTGMJackpotNotifyEvent_Parent Is Nothing Then
                Return NMApp.CashTrax.MTGMJackpotIdentifier
            Else
                Return MTGMJackpotNotifyEvent_Parent.Identifier
            End If
        End Get
        Set(value As String)
        End Set
    End Property

    Property EGMJackpotNotifyIdentifier As String
        Get
            If EGMJackpotNotifyEvent_Parent Is Nothing Then
                Return NMApp.CashTrax.EGMJackpotIdentifier
            Else
                Return EGMJackpotNotifyEvent_Parent.Identifier
            End If
        End Get
        Set(value As String)
        End Set
    End Property
    ''' <summary>
    ''' Controller maps to ControllerJackpotIdentifier, and EGM and MTGM map to their notify
    ''' identifiers; any other machine type gets an empty string.
    ''' </summary>
    Function GetNotifyIdentifier(ByVal mytype As NMApp.CashTrax.MachineTypes) As String
        Select Case mytype
            Case NMApp.CashTrax.MachineTypes.EGM
                Return EGMJackpotNotifyIdentifier
            Case NMApp.CashTrax.MachineTypes.Controller
                Return ControllerJackpotIdentifier
            Case NMApp.CashTrax.MachineTypes.MTGM
                Return MTGMJackpotNotifyIdentifier
            Case Else
                Return ""

        End Select

    End Function

End Class
End Namespace
