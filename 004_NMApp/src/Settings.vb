' Holds fixed application-wide values as constants, shared fields and read-only shared properties:
' a pipe name, a listening port, display labels, service names and mail addresses. The
' registration switches differ in kind: USENEWREGISTRATION is fixed at build time, while
' USEOLDREGISTRATION and USEREGINDEBUG are public shared fields that any code can change at run
' time. Nothing here ties the switches to one another.
#Region " Imports "


#End Region

Public Class Settings

    Public Const USENEWREGISTRATION As Boolean = False
    Public Const CashTraxListeningPort As Integer = 9995
    ''' <summary>
    ''' Declared without As, so this property and the four label properties after it return Object
    ''' holding a String; callers need a conversion where a typed String is expected.
    ''' </summary>
    Public Shared ReadOnly Property PassThroughPipeName
        Get
            Return ("NMPTPipe")
        End Get
    End Property

    Public Shared ReadOnly Property Zone
        Get
            Return "Zone"
        End Get
    End Property

    Public Shared ReadOnly Property Venue
        Get
            Return "Venue"
        End Get
    End Property

    Public Shared ReadOnly Property ZoneandPokersequences
        Get
            Return "Zones and Machines"
        End Get
    End Property

    Public Shared ReadOnly Property PokerMachines
        Get
            Return "Machines"
        End Get
    End Property


    ''' <summary>
    ''' The default is True. This field and the one below are not read-only, so their values are
    ''' whatever was last assigned.
    ''' </summary>
    Public Shared USEOLDREGISTRATION As Boolean = True
    Public Shared USEREGINDEBUG As Boolean = False

    Public Shared ReadOnly Property Device As String
        Get
            Return "Device"
        End Get
    End Property

    Public Shared ReadOnly Property Net2ServiceName As String
        Get
            Return "SelbeNor Net2 Event Service"
        End Get
    End Property

    Public Shared ReadOnly Property NMPollMeServiceName As String
        Get
            Return "NMPollMe"
        End Get
    End Property
    Public Shared ReadOnly Property NMSensorServiceName As String
        Get
            Return "NM Sensor Service"
        End Get
    End Property
    Public Shared ReadOnly Property SelbeNorServiceName As String
        Get
            Return "SelbeNor Service"
        End Get
    End Property

    Public Shared ReadOnly Property PassthroughServiceName As String
        Get
            Return "NotifyPT Service"
        End Get
    End Property


    Public Shared ReadOnly Property ReportServiceName As String
        Get
            Return "SelbeNor Report Service"
        End Get
    End Property

    Public Shared ReadOnly Property SoftwareUpdaterServiceName As String
        Get
            Return "SelbeNor Install Service"
        End Get
    End Property

    Public Shared ReadOnly Property DebugEmailAddress As String
        Get
            Return "debug@vendor.example"
        End Get

    End Property

    Public Shared ReadOnly Property RegistrationEmailAddress As String
        Get
            Return "selbenor_licence@vendor.example"
        End Get

    End Property


End Class
