' Represents a CMCancelDatas row for reporting, keeping each column in the base SQlDirectObject's
' value store through GetPropertyValue and SetValue, keyed by the column names in Prop. Caller
' code attaches parent objects (notify event, machine group, users, escalation), and their names
' are exposed as read-only text. CSVColumns and GetCSV, required by ICSVObject, produce a header
' and a data line with the same nine columns in the same order, so the two must be edited
' together. Saving goes through the CMCancelDataDirectSv singleton behind DB and Srv.
Imports DevReportSettings
Imports GPI

Namespace OBJ
Public Class CMCancelDataDirect
    Inherits SQLLib.SQlDirectObject
    Implements DevReportSettings.ICSVObject

    Shared _Prop As XProp

    Public Shared Shadows ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get

    End Property

    Public Sub New()

    End Sub

    Public Overrides ReadOnly Property GetTableName As String

        Get
            Return "CMCancelDatas"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CMCancelData"
        End Get
    End Property
    ''' <summary>
    ''' Each column property reads with GetPropertyValue(default, name) and writes with
    ''' SetValue(value, name). Leaving the first argument out makes an absent value fall back to
    ''' whatever default the base class supplies.
    ''' </summary>
    Public Property MemberId As String
        Get
            Return GetPropertyValue(, Prop.MemberId)
        End Get
        Set(value As String)
            SetValue(value, Prop.MemberId)
        End Set
    End Property
    Public Property MemberName As String
        Get
            Return GetPropertyValue(, Prop.MemberName)
        End Get
        Set(value As String)
            SetValue(value, Prop.MemberName)
        End Set
    End Property


    Public Property NFCMachineId As String
        Get
            Return GetPropertyValue(, Prop.NFCMachineId)
        End Get
        Set(value As String)
            SetValue(value, Prop.NFCMachineId)
        End Set
    End Property
    ''' <summary>
    ''' Held as a Short rather than the enum. ContactTypeChoicesString casts it back when text is
    ''' needed.
    ''' </summary>
    Public Property ContactTypeChoice As Short
        Get
            Return GetPropertyValue(, Prop.ContactTypeChoice)
        End Get
        Set(value As Short)
            SetValue(value, Prop.ContactTypeChoice)
        End Set
    End Property

    Public Property Escalation_ID As Int32
        Get
            Return GetPropertyValue(, Prop.Escalation_ID)
        End Get
        Set(value As Int32)
            SetValue(value, Prop.Escalation_ID)
        End Set
    End Property
    Public Property DefinitionResult As String
        Get
            Return GetPropertyValue(, Prop.DefinitionResult)
        End Get
        Set(value As String)
            SetValue(value, Prop.DefinitionResult)
        End Set
    End Property

    Public Property CancellingUser_ID As Int32
        Get
            Return GetPropertyValue(, Prop.CancellingUser_ID)
        End Get
        Set(value As Int32)
            SetValue(value, Prop.CancellingUser_ID)
        End Set
    End Property

    Public Property NMUser_ID As Int32
        Get
            Return GetPropertyValue(, Prop.NMUser_ID)
        End Get
        Set(value As Int32)
            SetValue(value, Prop.NMUser_ID)
        End Set
    End Property
    Public Property MachineId As Int32
        Get
            Return GetPropertyValue(, Prop.MachineId)
        End Get
        Set(value As Int32)
            SetValue(value, Prop.MachineId)
        End Set
    End Property
    Public Property NotifyMachineGroup_ID As Int32
        Get
            Return GetPropertyValue(, "NotifyMachineGroup_ID")
        End Get
        Set(value As Int32)
            SetValue(value, "NotifyMachineGroup_ID")
        End Set
    End Property
    ''' <summary>
    ''' Passes EMPTYDATE as the default, so a row with no stored date reads back as that value and
    ''' GetCSV formats it like any other date.
    ''' </summary>
    Public Property CancelDate As Date
        Get
            Return GetPropertyValue(GPI.Dates.Standard.EMPTYDATE, Prop.CancelDate)
        End Get
        Set(value As Date)
            SetValue(value, Prop.CancelDate)
        End Set
    End Property
    Public Property NotifyEvent_ID As Int32
        Get
            Return GetPropertyValue(, Prop.NotifyEvent_ID)
        End Get
        Set(value As Int32)
            SetValue(value, Prop.NotifyEvent_ID)
        End Set
    End Property

    Public Overridable Property CMCancel_ID As Int32
        Get
            Return GetPropertyValue(, Prop.CMCancel_ID)
        End Get
        Set(value As Int32)
            SetValue(value, Prop.CMCancel_ID)
        End Set
    End Property

    Protected _CancelMessage As String
    ''' <summary>
    ''' Alias for DefinitionResult. Reading or setting it acts on the same stored column, which
    ''' GetCSV writes under the Cancel Message header.
    ''' </summary>
    Public Overridable Property CancelMessage As String
        Get
            Return DefinitionResult
        End Get
        Set(Value As String)
            DefinitionResult = Value
        End Set
    End Property
    ''' <summary>
    ''' The string entries are the keys the properties above pass to GetPropertyValue and SetValue.
    ''' Changing one changes which stored column that property reaches.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public CMCancel_ID As String = "CMCancel_ID"
        Public CancelMessage As String = "CancelMessage"
        Public NotifyEvent_ID As String = "NotifyEvent_ID"
        Public CancelDate As String = "CancelDate"
        Public NotifyMachineGroup_ID As Integer
        Public NMUser_ID As String = "NMUser_ID"
        Public MachineId As String = "MachineId"
        Public CancellingUser_ID As String = "CancellingUser_ID"
        Public DefinitionResult As String = "DefinitionResult"
        Public ContactTypeChoice As String = "ContactTypeChoice"
        Public Escalation_ID As String = "Escalation_ID"
        Public NFCMachineId As String = "NFCMachineId"
        Public MemberId As String = "MemberId"
        Public MemberName As String = "MemberName"

    End Class
    ''' <summary>
    ''' DB and Srv return the same CMCancelDataDirectSv.Inst object.
    ''' </summary>
    Public Shared ReadOnly Property DB As Serv.CMCancelDataDirectSv
        Get
            Return Serv.CMCancelDataDirectSv.Inst
        End Get
    End Property

    Shared ReadOnly Property Srv As Serv.CMCancelDataDirectSv
        Get
            Return Serv.CMCancelDataDirectSv.Inst
        End Get
    End Property

    Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    Overloads Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

    ''' <summary>
    ''' Parent objects are not loaded here; they stay Nothing until caller code assigns them. Each
    ''' companion text property reads through ?., so an unset parent yields Nothing instead of
    ''' throwing.
    ''' </summary>
    Public Property NotifyEvent_Parent As DAL.OBJ.NotifyEvent

    Public ReadOnly Property NotifcationName As String
        Get
            Return NotifyEvent_Parent?.DisplayName
        End Get
    End Property
    Public Property NotifyMachineGroup_Parent As DAL.OBJ.NotifyMachineGroup
    Public ReadOnly Property MachineGroup As String
        Get
            Return NotifyMachineGroup_Parent?.DisplayName
        End Get
    End Property
    Public NMUser_Parent As DAL.OBJ.NMUser
    Public ReadOnly Property UserID As String
        Get
            Return NMUser_Parent?.Name
        End Get
    End Property

    Dim _ContactTypeChoice As NMApp.MobileApp.ContactTypeChoices

    Public Property Cancelling_User As DAL.OBJ.NMUser
    Public ReadOnly Property CancelledBy As String
        Get
            Return Cancelling_User?.Name
        End Get
    End Property


    ''' <summary>
    ''' Header line with nine names and no trailing comma. The name at each position must describe
    ''' the value at the same position in GetCSV.
    ''' </summary>
    Public ReadOnly Property CSVColumns As String Implements DevReportSettings.ICSVObject.Columns
        Get
            Dim s As String = ""
            s += "CancelDate,"
            s += "MachineId,"
            s += "Notification Name,"
            s += "Machine Group,"
            s += "UserID,"
            s += "Cancelled By,"
            s += "MemberID,"
            s += "MemberName,"
            s += "Cancel Message"

            Return s
        End Get
    End Property


    Public Property Escalation As Escalation

    ''' <summary>
    ''' Returns 0 when no Escalation has been attached; otherwise returns that object's level.
    ''' </summary>
    Public ReadOnly Property EscalationLevel As Integer
        Get
            If Me.Escalation IsNot Nothing Then
                Return Me.Escalation.EscalationLevel
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Casts the stored Short to ContactTypeChoices and turns underscores in the enum name into
    ''' spaces, so a member named A_B gives "A B". A number with no matching member prints as its
    ''' digits.
    ''' </summary>
    Public ReadOnly Property ContactTypeChoicesString As String
        Get
            Return CType(ContactTypeChoice, NMApp.MobileApp.ContactTypeChoices).ToString.Replace("_", " ")
        End Get
    End Property

    ''' <summary>
    ''' Values are joined with commas; a value holding a comma, quote or line break is wrapped in
    ''' quotes with inner quotes doubled. Because &amp; and += treat Nothing as empty, an
    ''' unset parent gives an empty cell.
    ''' </summary>
    Public ReadOnly Property GetCSV As String Implements DevReportSettings.ICSVObject.CSV
        Get
            Dim s As String = ""
            ' The date is formatted by GetAusLongDate before going through CsvField, so every row
            ' uses the same date layout.
            s += CsvField(Dates.Standard.GetAusLongDate(CancelDate)) & ","
            ' MachineId is an integer, so it is appended without CsvField; & converts it to text,
            ' which holds no commas or quotes.
            s += MachineId & ","
            ' The next four cells follow CSVColumns in order: Notification Name, Machine Group,
            ' UserID and Cancelled By, each taken from an attached parent.
            s += CsvField(NotifcationName) & ","
            s += CsvField(MachineGroup) & ","
            s += CsvField(UserID) & ","
            s += CsvField(CancelledBy) & ","
            s += CsvField(MemberId) & ","
            s += CsvField(MemberName) & ","

            ' The last cell, under Cancel Message, comes from DefinitionResult and is not followed
            ' by a comma, matching the header.
            s += CsvField(DefinitionResult)


            Return s
        End Get
    End Property
End Class
End Namespace
