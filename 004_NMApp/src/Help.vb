' Defines the shared vocabulary for building and parsing notification messages. The nested enums
' of MessageParts number the message fields, events, delimiters, layouts and trim characters, and
' many values carry several alias names. MessageBase holds one message's fields as strings.
' ObjectNames turns a type's simple name into a display label, and its plural form is built on the
' singular. CasTraxAlerts maps severity numbers to alert text and colours. NamePort is a printer
' record whose identity is its printer name alone, and it exposes one shared lProp object that
' holds its property names as strings.
Imports System.Drawing

Public Class MessageParts

    ''' <summary>
    ''' Defines methods available to a Custom Parts Map
    ''' </summary>
    Public Interface ICustomMap
        ''' <summary>
        ''' Implementations translate a part name to its string form and back, so the two functions
        ''' are meant as a matching pair.
        ''' </summary>
        Function MapEnumToString(mp As MessagePartNames) As String
        Function MapStringToPartName(mpstring As String) As MessagePartNames
    End Interface

    Public Interface IMessage

        Property MachineId() As String
        Property ServiceNotification() As ServiceONOFF
        ReadOnly Property ServiceNotificationString() As String
        Property ServiceType() As String
        Property ServiceProduct() As String
        Property MachineName() As String

        Property Location() As String
        Property Colour() As Color
        Property MemberName() As String
        Property Escalation_Level() As Integer
        ReadOnly Property EscalationString() As String


    End Interface
    Public Interface IMParts
        Property CMValue As String
        Property MIP As MessageItemParts
    End Interface


    ''' <summary>
    ''' Start events 1 to 8 pair with completion events 21 to 28, offset by 20, so ServiceRequired 1
    ''' pairs with ServiceComplete 21. From 31 to 42, each odd value is a notification and the next
    ''' even value is its failed form. Every one of these has an alias with the same value, so
    ''' ToString may return either name.
    ''' </summary>
    Public Enum NotificationTypes As Integer

        ServiceRequired = 1
        Patron_Arrival = 2
        Drink = 3
        Food = 4
        Alarm = 5
        Jackpot = 6
        Machine_Door_Open = 7
        Card_Inserted = 8
        ServiceComplete = 21
        Patron_Departure = 22
        DrinkComplete = 23
        FoodComplete = 24
        AlarmOver = 25
        Jackpot_Complete = 26
        Machine_Door_Closed = 27
        Card_Removed = 28
        Other = 0
        Not_Set = -1
        ANotification = 31
        Accpt = ANotification
        ANotification_Failed = 32
        ARAccptRetFirE = ANotification_Failed
        VNotification = 33
        Void = VNotification
        VNotification_Failed = 34
        ARVoidRetFirE = VNotification_Failed
        ENotification = 35
        Enter = ENotification
        ENotification_Failed = 36
        EnterRetFirE = ENotification_Failed
        ONotification = 37
        Offline = ONotification
        ONotification_Failed = 38
        ARofflineRetFirE = ONotification_Failed
        RNotification = 39
        Recovery = RNotification
        RNotification_Failed = 40
        RecoveryRetFirE = RNotification_Failed
        LNotification = 41
        Low_Battery = LNotification
        LNotification_Failed = 42
        LowbattRetFirE = LNotification_Failed
    End Enum

    ''' <summary>
    ''' The numbers only match MessagePartNames for 1, 10 to 12 and 16 to 18. For example,
    ''' Member_Name (5) cast to MessagePartNames gives NotificationType, not MemberName (8).
    ''' </summary>
    Public Enum MessageItemParts
        Machine_Id = 1
        Notify_Event_Name = 2
        Sequence_Name = 3
        Tier_Name = 4
        Member_Name = 5
        Product_Name = 6
        Zone_Name = 7
        Memberid = 8
        Custom1 = 10
        Custom2 = 11
        Custom3 = 12


        DPR = 16
        DirectTarget = 17
        DirectMessage = 18

        CancelMachineId = 20
        NotificationIdentifier = 21
        ''' <summary>
        ''' An alias with the same value 5, so ToString cannot tell Customer_Name from Member_Name.
        ''' </summary>
        Customer_Name = Member_Name
    End Enum
    ''' <summary>
    ''' Each value is a character code, so ChrW(Delimiters.Comma) gives "," (44) and Tab gives 9.
    ''' NotDelimited (-1) is the only value that is not a character.
    ''' </summary>
    Public Enum Delimiters
        NotDelimited = -1
        Colon = Asc(":")
        Space = Asc(" ")
        Tab = Asc(vbTab)
        Comma = Asc(",")
        SemiColon = Asc(";")
        CarriageReturn = 13
        LineFeed = 10
        Pipe = 124
    End Enum
    ''' <summary>
    ''' Complete takes 2 implicitly after Dispatch = 1. Every "on" name is 1 and every "off" name is
    ''' 2, while NotApplicable 0 and DispatchCancel 3 stand apart.
    ''' </summary>
    Public Enum ServiceONOFF
        Dispatch = 1
        Complete
        [On] = Dispatch
        _ON = Dispatch
        SERVICE_ON = Dispatch
        emOn = Dispatch
        Active = Dispatch
        Off = Complete
        _OFF = Complete
        ReturnFromAlarmOff = Complete
        NotApplicable = 0
        DispatchCancel = 3
    End Enum


    Public Enum ExMessageItemParts
        Machine_Id = 1
        Notify_Event_Name = 2
        Sequence_Name = 3
        Tier_Name = 4
        Member_Name = 5
        Product_Name = 6
        Zone_Name = 7
        Memberid = 8
        Custom1 = 10
        Custom2 = 11
        Custom3 = 12


        DPR = 16
        DirectTarget = 17
        DirectMessage = 18

        CancelMachineId = 20
        NotificationIdentifier = 21
    End Enum

    ''' <summary>
    ''' Indicates whether the Item can be Edited, removed or otherwise 
    ''' </summary>
    Public Enum Editibility
        NotSet = -1 ' IS NOTHING ASSIGNED?
        AllowEditandDelete = 0
        NoEditingNoDelete = 1
        EditLimited_NoDelete = 2
        CanDeleteNoEdit = 3
        CanEditNoDelete = 4
        ''' <summary>
        ''' All, Always and None all equal 0, so a stored value cannot tell them apart from
        ''' AllowEditandDelete.
        ''' </summary>
        All = AllowEditandDelete
        Always = AllowEditandDelete
        None = AllowEditandDelete
        Fixed = NoEditingNoDelete
        Locked = NoEditingNoDelete
        [Readonly] = NoEditingNoDelete
        Maptorecieve = EditLimited_NoDelete
        MaptorecieveExtended = CanEditNoDelete
    End Enum
    ''' <summary>
    ''' Contains all the message parts used in requests and responses
    ''' </summary>
    Public Enum MessagePartNames
        ''' <summary>
        ''' Not_Mapped is 0, the value an unassigned field of this enum holds by default.
        ''' </summary>
        Not_Mapped = 0
        ''' <summary>
        ''' Value 1 Machine Id
        ''' </summary>
        MachineId = 1
        Locationid = 2
        NotificationType = 5
        MemberTierid = 6
        Memberid = 7
        MemberName = 8
        ProductName = 9
        Custom1 = 10
        Custom2 = 11
        Custom3 = 12
        ZoneSequenceID = 13
        ZoneID = 14
        ProductID = 15


        DPR = 16
        DirectTarget = 17
        DirectMessage = 18

        PersonOfInterestID = 19
        Custom1_String = 20
        Custom2_String = 21
        Custom3_String = 22
        Functioncodedispatch = 23
        _NULL = 24
        MessagesGroup = 25
    End Enum

    ''' <summary>
    ''' These run 1 to 3, while Custom1 to Custom3 are 10 to 12 in MessagePartNames, so converting
    ''' between them needs an offset of 9.
    ''' </summary>
    Public Enum CustomNumbers
        Custom1 = 1
        Custom2 = 2
        Custom3 = 3
        one = Custom1
        two = Custom2
        three = Custom3
    End Enum

    ''' <summary>
    ''' Only two distinct values exist; every alias resolves to 0 or 1.
    ''' </summary>
    Public Enum Orientation As Int32
        FromStart = 0
        FromEnd = 1
        LeftToRight = FromStart
        RightToLeft = FromEnd
        Right = FromEnd
        bottom = FromEnd
    End Enum

    ''' <summary>
    ''' Every property starts as "", so callers can compare with "" without a null check.
    ''' MultiTarget stays Nothing until SetMultiTarget splits a non-empty DirectTarget.
    ''' </summary>
    Public Class MessageBase

        Public Property MachineId As String = ""
        Public Property Locationid As String = ""
        Public Property NotificationType As String = ""
        Public Property NotifyIdentifier As String = ""
        Public Property MemberTierid As String = ""
        Public Property ZoneSequenceID As String = ""
        Public Property ZoneID As String = ""

        Public Property Memberid As String = ""
        Public Property MemberName As String = ""
        Public Property ProductName As String = ""
        Public Property Custom1 As String = ""
        Public Property Custom2 As String = ""
        Public Property Custom3 As String = ""
        Public Property ProductID As String = ""

        Public Property DPR As String = ""
        Public Property DirectTarget As String = ""
        Public Property DirectMessage As String = ""

        Public UnacceptableLength As Boolean = False ' set if it fails length check
        Public DirectSeperationString As String = ""
        Public PersonOfInterestID As String = ""

        Public MultiTarget() As String

        ''' <summary>
        ''' For example, DirectTarget "A;B" with ";" gives {"A", "B"}, and "A;;B" keeps an empty
        ''' middle entry. When DirectTarget is "", MultiTarget keeps its earlier value, which may be
        ''' Nothing.
        ''' </summary>
        Public Sub SetMultiTarget(ByVal del As Char)
            If DirectTarget <> "" Then
                MultiTarget = DirectTarget.Split(del)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' NotSet is 0, the default. Fixed and Flat alias FixedLen, while CommaDelimited and Tokenized
    ''' alias Delimited.
    ''' </summary>
    Public Enum MSGStructure As Int32
        NotSet = 0
        FixedLen = 1
        Delimited = 2
        Fixed = FixedLen
        Flat = FixedLen
        CommaDelimited = Delimited
        Tokenized = Delimited
        DelimitedPart = 3
    End Enum

    ''' <summary>
    ''' The values are character codes (Zero is 48, Space is 32), so a value can be turned into the
    ''' Char to trim. None (0) means no trim.
    ''' </summary>
    Public Enum TrimCharacters As Int32
        None = 0
        Zero = Asc("0"c)
        Space = 32
        NewLine = 10
        CarriageReturn = 13
        trimspace = Space
        trimzero = Zero
    End Enum
    ''' <summary>
    ''' A map item length (or start) of -1 runs to the end of the message.
    ''' </summary>
    Public Enum MapDisplayLengths As Int32
        length = -1
    End Enum
    Public Enum FunctionNames As Int32
        NotSet = 0
        ASCValue = 1
        HexStringValue = 2
        BIGIndianFourByte = 3
        LittleIndianFourByte = 4

    End Enum


End Class

''' <summary>
''' Provides Repository Value for an object
''' If new Repositories are Required you just Add the Type and the Repository Object Name will get assigned here
''' So as Settings change the Element Name will change AUTOMATIC 
''' </summary>
Public Class ObjectNames

    ''' <summary>
    ''' Forwards to the Type overload, so a generic call and a runtime-type call give the same
    ''' label.
    ''' </summary>
    Public Shared Function GetName(Of t)() As String
        ' this is to get a Friendly NAme for the Object Name Used for Repositly_Numbers table
        Return ObjectNames.GetName(GetType(t))
    End Function
    ''' <summary>
    ''' Matching uses only Type.Name without its namespace, so same-named types share a label.
    ''' Unlisted types return their own name, for example "Zone" gives "Zone".
    ''' </summary>
    Public Shared Function GetName(ByVal stype As Type) As String
        ' this is to get a Friendly NAme for the Object Name Used for Repositly_Numbers table
        Select Case stype.Name
            Case "ReportInfo" : Return "Email Report"
            Case "NotifyGroup" : Return "Notification Group"
            Case "Zone" : Return "Zone"
            Case "NotifyEvent" : Return "Notify Event"
            Case "ZoneSequence" : Return "Machine Series"
            Case "MemberGroup" : Return "Tier"
            Case "EscalationGroup" : Return "Escalation Schedule"
            Case "Venue" : Return "Venue"
            Case "NMConnection" : Return "Connection"
            Case "CustomerFirstCard" : Return "Persons of Interest"
            Case Else : Return stype.Name
        End Select
    End Function

    Public Shared Function GetNamePlural(Of t)() As String
        ' this is to get a Friendly NAme for the Object Name Used for Repositly_Numbers table
        Return ObjectNames.GetNamePlural(GetType(t))
    End Function
    ''' <summary>
    ''' Irregular plurals are listed first. All other types append "s" to GetName's label, so
    ''' NotifyGroup gives "Notification Groups" and MemberGroup gives "Tiers", while
    ''' CustomerFirstCard stays "Persons of Interest".
    ''' </summary>
    Public Shared Function GetNamePlural(ByVal stype As Type) As String
        ' this is to get a Friendly NAme for the Object Name Used for Repositly_Numbers table
        Select Case stype.Name
            Case "Zone" : Return "Zones"
            Case "ZoneSequence" : Return "Machine Series"
            Case "CustomerFirstCard" : Return "Persons of Interest"
            Case Else : Return ObjectNames.GetName(stype) & "s"
        End Select
    End Function
End Class


Namespace Pollme

    Public Class CasTraxAlerts


        Public Enum AlertdataSeverity As Integer
            Normal = 0
            Green = 1
            Orange = 2
            Red = 3
            ILGA = 4
            Info = 5
            Alert = 6
            Caution = 7
            Warning = 8
            Risk = 9
        End Enum
        ''' <summary>
        ''' These numbers differ from AlertdataSeverity, so a cast between the two enums does not
        ''' keep the meaning.
        ''' </summary>
        Public Enum SeverityNotificationNumber As Integer
            Normal = 1003

            ' effectively ignore for now
            Green = 1000
            Orange = 10001
            Red = 1002
            ILGA = 1004
        End Enum
        ''' <summary>
        ''' Built from the enum name with a trailing space kept: ILGA gives "ILGA Alert " and Red
        ''' gives "AML Red Alert ". An undefined number prints as its digits, for example "AML 5
        ''' Alert ".
        ''' </summary>
        Public Shared Function GetAlertName(ByVal ads As SeverityNotificationNumber) As String
            Select Case ads
                Case SeverityNotificationNumber.ILGA : Return ads.ToString & " Alert "
                Case Else : Return "AML " & ads.ToString & " Alert "
            End Select
        End Function


        ''' <summary>
        ''' Normal and any undefined number fall through to Case Else and get Red.
        ''' </summary>
        Public Shared Function GetAlertcolour(ByVal ads As SeverityNotificationNumber) As Color

            Select Case ads
                Case SeverityNotificationNumber.ILGA : Return System.Drawing.Color.Yellow
                Case SeverityNotificationNumber.Green : Return System.Drawing.Color.Green
                Case SeverityNotificationNumber.Red : Return System.Drawing.Color.Red
                Case SeverityNotificationNumber.Orange : Return System.Drawing.Color.Orange
                Case Else : Return System.Drawing.Color.Red

            End Select
        End Function

    End Class


End Namespace
Namespace Product.Printing

''' <summary>
''' Identity is the printer name only; IsLocal, PortName and AllProperties take no part in equality.
''' </summary>
Public Class NamePort

    Private _Printername As String
    Private _PortName As String
    ''' <summary>
    ''' Shared by all instances; the Prop getter creates it on first read and returns that same
    ''' object afterwards.
    ''' </summary>
    Private Shared _Prop As lProp

    Public Shared ReadOnly Property Prop As lProp
        Get

            If _Prop Is Nothing Then
                _Prop = New lProp
            End If
            Return _Prop

        End Get
    End Property

    Private _IsLocal As Boolean = False

    ''' <summary>
    ''' Both constructors create AllProperties, so it is not Nothing after construction. Printername
    ''' stays Nothing here until it is set.
    ''' </summary>
    Public Sub New()

        AllProperties = New List(Of Object)
    End Sub
    Public Sub New(ByVal Printername As String)
        AllProperties = New List(Of Object)
        _Printername = Printername
    End Sub

    Public Property IsLocal As Boolean
        Get
            Return _IsLocal

        End Get
        Set(value As Boolean)
            _IsLocal = value
        End Set
    End Property

    Public Property Printername As String
        Get
            Return _Printername
        End Get
        Set(value As String)
            _Printername = value

        End Set
    End Property


    Public Property PortName As String
        Get
            Return _PortName
        End Get
        Set(value As String)
            _PortName = value
        End Set
    End Property
    ''' <summary>
    ''' VB string "=" treats Nothing as "", so a NamePort with a Nothing name equals one named "".
    ''' Under the default Option Compare Binary the comparison is case-sensitive.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Dim t As NamePort = TryCast(obj, NamePort)
        If Not t Is Nothing Then
            If t._Printername = _Printername Then
                Return True
            End If

        End If

        Return False

    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Maps Nothing to String.Empty, matching how Equals treats Nothing, so equal objects hash
        ' alike in dictionaries and sets.
        Return If(_Printername, String.Empty).GetHashCode()
    End Function

    Public Property AllProperties As List(Of Object)

    ''' <summary>
    ''' Each field is set to the name of the matching NamePort property. IsLocal is a String here
    ''' holding the text "IsLocal", not a Boolean.
    ''' </summary>
    Public Class lProp


        Public Printername As String
        Public IsLocal As String
        Public PortName As String


        Public Sub New()
            Printername = "Printername"
            IsLocal = "IsLocal"
            PortName = "PortName"
        End Sub

    End Class
End Class
End Namespace
