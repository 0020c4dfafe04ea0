' Defines the JSON alert and reply shapes exchanged over the CashTrax connection, nested inside
' ServiceBase.CashTraxConnection.Objects. Alert classes copy their payload into a CurrentMessage
' through SetCMData, steered by an NMConTraxSettings instance, and expose an Identifier that picks
' the notification key. AML and player alerts each pair with a reply type: GetnewReply builds it,
' and its SetMessageid stores an id in a property named like the one GetMessageId returns. The
' jackpot class implements ITraxAlert directly rather than deriving from AlertBase.
Imports NMDAL2
Imports MsgDecoding
Imports TCommSettings2
Imports SQLLib.Debugger
Imports SQLLib.DatabaseCommands
Imports DebugSettings
Imports CodeRepository.CodeHelper
Imports CodeRepository.LogicMessages
Imports Debugger.Instance
Imports NMLogic.LogicServiceFuncs
Imports GeneralDevelopment
Imports TComm.HTTP
Imports NMLogic
Imports NMApp
Imports System.IO.Ports
Imports System.Linq
Imports System.Windows.Forms
Imports CodeRepository
Imports CodeRepository.Ticket.Extensions
Imports Newtonsoft.Json
Imports SQLLib
Imports GeneralDevelopment.Helper
Imports DAL.OBJ
Imports System.Xml.Serialization
Imports NMCrypto.Cryptography

Partial Public Class ServiceBase
  Inherits CR.ThreadClasses.SafeNewThread
  Implements NMLogic.LogicServiceFuncs.IServiceFunctions
  Implements SQLLib.Serv.Init.IWinServFunctions
  Implements UpgraderApp.Registration.IRegGrandparent
  Implements PelroLia.FileClient.IGrandParent

#Region "Class CashTraxConnection"
  Partial Public Class CashTraxConnection
    Inherits MessageHandler.CurrentMessageHolderBase
    Implements NMLogic.LogicServiceFuncs.IMessageSourceCon

#Region "Class Objects"
    Partial Public Class Objects

      ''' <summary>
      ''' TEST
      ''' </summary>
      ''' <remarks></remarks>
      Public Class TestObject

        Inherits AlertBase

        Private MessageId As Long

        ''' <summary>
        ''' Fills the inherited alert fields with their own names as literal text, the current time,
        ''' and a fixed type and severity, giving an alert with no real machine behind it.
        ''' </summary>
        Public Sub New()
          VenueId = "VenueId"
          GMID = "GMID"
          MachineId = "MachineId"
          SerialNumber = "SerialNumber"
          GameName = "GameName"
          AlertTime = Now()
          AlertType = "Test"
          AlertSeverity = "Not Bad"
        End Sub
        Public Overrides ReadOnly Property Identifier As String
          Get
            Return ""
          End Get
        End Property

        Public Overrides Function GetnewReply() As JsonReply
          Return Nothing
        End Function

        ''' <summary>
        ''' MessageId is private and no member of this class assigns it, so this returns 0.
        ''' </summary>
        Public Overrides Function GetMessageId() As Long
          Return MessageId
        End Function
      End Class

      Public Class JsonJackpot
        Implements ITraxAlert
        Public Property MemberId As String = ""
        Public Property MemberName As String = ""


        ''' <summary>
        ''' Excluded from JSON, so a deserialized jackpot has no settings until a caller assigns
        ''' NCS; until then Identifier uses its built-in fallback.
        ''' </summary>
        <JsonIgnore()>
        Public Property NCS As NMConTraxSettings Implements ITraxAlert.NCS
        Public Property UpdateTime As Date?
        Public Property CustomIdentifier As String


        ''' <summary>
        ''' The setter discards its value, so the name always reads as Jackpot Data, even when the
        ''' incoming JSON carries another name.
        ''' </summary>
        Public Property Name As String
          Get
            Return "Jackpot Data"
          End Get
          Set(value As String)
          End Set
        End Property
        Public Property MachineType As String
        Public ReadOnly Property MachineTypeVal As NMApp.CashTrax.MachineTypes
          Get
            ' Spaces become underscores before parsing, so a MachineType of "SMIB TCP" maps to
            ' SMIB_TCP; MachineType must not be Nothing because Replace is called on it.
            Dim mt = CashTrax.MachineTypes.CRS
            [Enum].TryParse(MachineType.Replace(" ", "_"), mt)

            Return mt
          End Get
        End Property
        Public Property MachineId As String
        Public Property SiteName As String

        Public Property VenueId As String
        Public Property GMID As String

        Public Property GameName As String = ""

        Public Property LevelName As String
        Public Property JackpotLevel As Integer
        Public Property Jackpot As Decimal
        Public Property HitIncrement As Long
        Public Property PreviousHitsCounter As Long
        Public Property CurrentHitsCounter As Long
        Public Property PreviousWinsMeter As Long
        Public Property CurrentWinsMeter As Long

        Public Property OutputConnectPKs As List(Of Integer) Implements ITraxAlert.OutputConnectPKs

        ''' <summary>
        ''' Prefers MachineId, then GMID, converting the first that is numeric: MachineId "A7" with
        ''' GMID "305" gives 305, and when neither is numeric the result is -1.
        ''' </summary>
        Public ReadOnly Property MachineIdInt As Integer Implements ITraxAlert.MachineIdInt
          Get
            If IsNumeric(MachineId) Then Return MachineId
            If IsNumeric(GMID) Then Return GMID

            Return -1
          End Get
        End Property
        Public ReadOnly Property Identifier As String Implements ITraxAlert.Identifier
          Get
            ' With settings present the identifier comes from NCS for this machine type; without
            ' them a SMIB_TCP machine reports CONTROLLERJACKPOT and every other type JACKPOT.
            If NCS IsNot Nothing Then
              Return NCS.GetNotifyIdentifier(MachineTypeVal)
            Else
              Return If(MachineTypeVal = CashTrax.MachineTypes.SMIB_TCP, "CONTROLLERJACKPOT", "JACKPOT")
            End If
          End Get
        End Property
        Public ReadOnly Property MachineidFromType As String Implements ITraxAlert.MachineidFromType
          Get
            ' CRS and COM1155 machines are addressed by MachineId; all other types by GMID.
            Select Case MachineTypeVal
              Case CashTrax.MachineTypes.CRS, CashTrax.MachineTypes.COM1155 : Return MachineId
              Case Else
                Return GMID
            End Select
          End Get
        End Property

        Public Sub SetCMData(cm As CurrentMessage, ncs As NMConTraxSettings) Implements ITraxAlert.SetCMData
          cm.Memberid = MemberId
          cm.MemberName = MemberName
          ' LevelName goes to the custom slot chosen in settings; any other setting value leaves
          ' all three slots untouched.
          Select Case ncs.LevelGameNameCustomPart
            Case NMConTraxSettings.CustomPartNumber.Custom1 : cm.Custom1 = LevelName
            Case NMConTraxSettings.CustomPartNumber.Custom2 : cm.Custom2 = LevelName
            Case NMConTraxSettings.CustomPartNumber.Custom3 : cm.Custom3 = LevelName
          End Select

          If cm.Custom1 Is Nothing Then

          End If

          ' Runs after the level step, so if both settings pick the same slot the amount
          ' overwrites LevelName. Format n2 gives two decimals with grouping, e.g. 1234.5 becomes
          ' 1,234.50 under a culture using comma grouping.
          Select Case ncs.JackpotCustomPart
            Case NMConTraxSettings.CustomPartNumber.Custom1 : cm.Custom1 = Format(Jackpot, "n2")
            Case NMConTraxSettings.CustomPartNumber.Custom2 : cm.Custom2 = Format(Jackpot, "n2")
            Case NMConTraxSettings.CustomPartNumber.Custom3 : cm.Custom3 = Format(Jackpot, "n2")
          End Select

        End Sub


        ''' <summary>
        ''' Reads Identifier and MachineidFromType, so it also depends on MachineType being set.
        ''' </summary>
        Public Overrides Function ToString() As String
          Dim s = "Jackpot " & Jackpot
          s &= " HitIncrement " & HitIncrement
          s &= " Identifier " & Identifier
          s &= " MachineId " & MachineidFromType
          Return s
        End Function

      End Class

      Public Class JsonAMLAlertData
        Inherits AlertBase
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies member details and the AML message id; the settings argument is not consulted
        ''' here.
        ''' </summary>
        Public Overrides Sub SetCMData(cm As CurrentMessage, ncs As NMConTraxSettings)
          cm.Memberid = MemberId
          cm.MemberName = MemberName
          cm.AML_Message_Id = AML_Message_Id
        End Sub

        Public Property MemberId As String
        Public Property MemberName As String

        Public Property AML_Message_Id As Long


        Class Details
          Public Property FundsInAtAlert As Double
          Public Property FundsOutAtAlert As Double
          Public Property TurnoverAtAlert As Double
          Public Property WinsAtAlert As Double
          Public Property GamesPlayedAtAlert As Integer
        End Class

        <JsonProperty(Order:=9)>
        Public Property AlertData As Details
        ''' <summary>
        ''' Matches the severity text against the AlertdataSeverity names; text matching none falls
        ''' through every case and the function returns 0, the Integer default.
        ''' </summary>
        Public Shared Function GetAmlNotifyNumber(ads As String) As Integer
          Select Case ads
            Case NMApp.Pollme.CasTraxAlerts.AlertdataSeverity.Info.ToString : Return 10003
            Case NMApp.Pollme.CasTraxAlerts.AlertdataSeverity.Alert.ToString : Return 10000
            Case NMApp.Pollme.CasTraxAlerts.AlertdataSeverity.Caution.ToString : Return 10001
            Case NMApp.Pollme.CasTraxAlerts.AlertdataSeverity.Warning.ToString : Return 10002
            Case NMApp.Pollme.CasTraxAlerts.AlertdataSeverity.Risk.ToString : Return 1004
          End Select
        End Function
        ''' <summary>
        ''' The numeric code from GetAmlNotifyNumber is converted to text, e.g. an Alert severity
        ''' gives "10000".
        ''' </summary>
        Public Overrides ReadOnly Property Identifier As String
          Get
            Return GetAmlNotifyNumber(AlertSeverity)
          End Get
        End Property


        Public Overrides Function GetMessageId() As Long
          Return AML_Message_Id
        End Function

        ''' <summary>
        ''' The returned reply carries AML_Message_Id, the same id GetMessageId yields, once
        ''' SetMessageid is called on it.
        ''' </summary>
        Public Overrides Function GetnewReply() As JsonReply
          Return New JsonAmlDataReply
        End Function
      End Class

      Partial Public Class JsonSelbeNorPlayerAlertData
        Inherits AlertBase
        Public Property Notification_ID As Integer
        <JsonProperty(Order:=9)>
        Public Property PlayerAlertMessage_ID As Long
        Class EGMDATA
          Public Property GMID As String
          Public ReadOnly Property MachineId As String
          Public ReadOnly Property Machinetype As String

        End Class
        ''' <summary>
        ''' JsonProperty Order numbers 3 to 8 leave 1 and 2 for MemberDetails, so a serialized
        ''' MemberDetails lists MemberId and MemberName ahead of these fields.
        ''' </summary>
        Class DetailsBase
          <JsonProperty(Order:=3)>
          Public Property StartTimeAtMachine As Date
          <JsonProperty(Order:=4)>
          Public Property TimeAtMachine As String
          <JsonProperty(Order:=5)>
          Public Property LossPercentageAtAlert As Double
          <JsonProperty(Order:=6)>
          Public Property FundsInAtAlert As Double
          <JsonProperty(Order:=7)>
          Public Property GamesPlayedAtAlert As Integer
          <JsonProperty(Order:=8)>
          Public Property SessionDataList As List(Of Sessiondata)

        End Class

        Class MemberDetails
          Inherits DetailsBase
          <JsonProperty(Order:=1)>
          Public Property MemberId As String
          <JsonProperty(Order:=2)>
          Public Property MemberName As String

        End Class

        ''' <summary>
        ''' Declared as the base type; a MemberDetails instance assigned here is written with its
        ''' member fields too, since Newtonsoft serializes the value's runtime type.
        ''' </summary>
        <JsonProperty(Order:=10)>
        Public Property AlertData As DetailsBase

        ''' <summary>
        ''' Notification_ID becomes the identifier as plain text, e.g. 42 gives "42".
        ''' </summary>
        Public Overrides ReadOnly Property Identifier As String
          Get
            Return Notification_ID.ToString
          End Get
        End Property

        ''' <summary>
        ''' Only the player alert message id is copied; member and session data stay in AlertData.
        ''' </summary>
        Public Overrides Sub SetCMData(cm As CurrentMessage, ncs As NMConTraxSettings)
          cm.PlayerAlertMessage_ID = PlayerAlertMessage_ID
        End Sub

        Public Overrides Function GetMessageId() As Long
          Return PlayerAlertMessage_ID
        End Function

        Public Overrides Function GetnewReply() As JsonReply
          Return New JsonPlayerDataReply
        End Function
      End Class

      ''' <summary>
      ''' Base for acknowledgement and cancellation replies; the protected constructor means only
      ''' subclasses are built, each deciding through SetMessageid which id property receives the
      ''' alert's id.
      ''' </summary>
      Public MustInherit Class JsonReply

        Protected Sub New()

        End Sub
        Public Property VenueId As String
        Public Property CustomIdentifier As String
        Public Property LocationWhereAcknowledged As String
        Public Property MachineIdWhereAcknowledged As String
        ''' <summary>
        ''' Nullable, unlike CancellationTime, so the acknowledgement time can be left empty.
        ''' </summary>
        Public Property TimeAcknowledged As Date?

        Public Property CancellationMessage As String
        Public Property CancellationTime As Date
        Public Property AttendantName As String
        Public Property CancellingUser As String

        Public MustOverride Sub SetMessageid(id As Long)

      End Class

      Public Class JsonAmlDataReply
        Inherits JsonReply
        Public Sub New()
        End Sub
        Public Property AML_Message_Id As Long

        ''' <summary>
        ''' Stores the id under AML_Message_Id, the same property name JsonAMLAlertData uses for
        ''' this value.
        ''' </summary>
        Public Overrides Sub SetMessageid(id As Long)
          AML_Message_Id = id
        End Sub
      End Class

      Public Class JsonPlayerDataReply
        Inherits JsonReply
        Public Sub New()
        End Sub

        Public Property PlayerAlertMessage_ID As Long

        ''' <summary>
        ''' Stores the id under PlayerAlertMessage_ID, matching the property
        ''' JsonSelbeNorPlayerAlertData returns from GetMessageId.
        ''' </summary>
        Public Overrides Sub SetMessageid(id As Long)
          PlayerAlertMessage_ID = id
        End Sub
      End Class
    End Class
#End Region

  End Class
#End Region

End Class
