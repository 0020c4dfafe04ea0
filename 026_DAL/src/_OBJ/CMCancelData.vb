' Holds one row of the CMCancelDatas table as plain fields, one per column. The row is a
' cancellation record that ties together a member, machine, user, notification event and
' definition result. The shared XProp instance lists the column names as strings, so callers can
' pass Prop entries instead of literal text to SaveOneProperty. Saving hands the object itself to
' the CMCancelDataSv singleton returned by DB and Srv.
Namespace OBJ
Public Class CMCancelData
	Inherits SQLLib.SqlObject

	''' <summary>
	''' Cache for Prop. It stays Nothing until the first read of Prop and is then shared by every
	''' instance of the class.
	''' </summary>
	Shared _Prop As XProp

	''' <summary>
	''' Shadows hides any Prop on SqlObject. Code typed as CMCancelData gets this column list, while
	''' code holding the base type sees the base member.
	''' </summary>
	Public Shared Shadows ReadOnly Property Prop As XProp
		Get
			If _Prop Is Nothing Then
				_Prop = New XProp
			End If
			Return _Prop
		End Get
	End Property

	''' <summary>
	''' Gives three fields starting values. NFCMachineId starts as an empty string rather than
	''' Nothing, ContactTypeChoice starts as the enum's zero value, and CancelDate starts as GPI's
	''' EMPTYDATE value instead of being left unassigned.
	''' </summary>
	Public Sub New()
		NFCMachineId = ""
		ContactTypeChoice = 0
		CancelDate = GPI.Dates.Standard.EMPTYDATE
	End Sub
	Public Overrides ReadOnly Property GetTableName As String

		Get
			Return "CMCancelDatas"
		End Get
	End Property
	''' <summary>
	''' The key name returned to the base class is not among the XProp entries, which list
	''' CMCancel_ID separately.
	''' </summary>
	Public Overrides ReadOnly Property PrimaryKeyName As String
		Get
			Return "CMCancelData"
		End Get
	End Property
	Dim _MemberId As String
	Public Property MemberId As String
		Get
			Return _MemberId
		End Get
		Set(value As String)
			_MemberId = value
		End Set
	End Property

	Dim _MemberName As String
	Public Property MemberName As String
		Get
			Return _MemberName
		End Get
		Set(value As String)
			_MemberName = value
		End Set
	End Property


	Dim _NFCMachineId As String
	Public Property NFCMachineId As String
		Get
			Return _NFCMachineId
		End Get
		Set(value As String)
			_NFCMachineId = value
		End Set
	End Property
	Dim _Escalation_ID As Integer
	Public Property Escalation_ID As Integer
		Get
			Return _Escalation_ID
		End Get
		Set(value As Integer)
			_Escalation_ID = value
		End Set
	End Property
	''' <summary>
	''' Stored typed as the ContactTypeChoices enum, while CMCancelDataDirect keeps the same column
	''' as a Short.
	''' </summary>
	Dim _ContactTypeChoice As NMApp.MobileApp.ContactTypeChoices
	Public Property ContactTypeChoice As NMApp.MobileApp.ContactTypeChoices
		Get
			Return _ContactTypeChoice
		End Get
		Set(value As NMApp.MobileApp.ContactTypeChoices)
			_ContactTypeChoice = value
		End Set
	End Property
	Dim _CancellingUser_ID As Integer
	Public Property CancellingUser_ID As Integer
		Get
			Return _CancellingUser_ID
		End Get
		Set(value As Integer)
			_CancellingUser_ID = value
		End Set
	End Property
	Dim _DefinitionResult As String
	Public Property DefinitionResult As String
		Get
			Return _DefinitionResult
		End Get
		Set(value As String)
			_DefinitionResult = value
		End Set
	End Property
	Dim _Definition_ID As Integer
	Public Property Definition_ID As Integer
		Get
			Return _Definition_ID
		End Get
		Set(value As Integer)
            _Definition_ID = value
		End Set
	End Property
    Dim _NMUser_ID As Integer
    Public Property NMUser_ID As Integer
        Get
            Return _NMUser_ID
        End Get
        Set(value As Integer)
            _NMUser_ID = value
        End Set
    End Property
    Dim _MachineId As Integer
    Public Property MachineId As Integer
        Get
            Return _MachineId
        End Get
        Set(value As Integer)
            _MachineId = value
        End Set
    End Property
    Dim _NotifyMachineGroup_ID As Integer
    Public Property NotifyMachineGroup_ID As Integer
        Get
            Return _NotifyMachineGroup_ID
        End Get
        Set(value As Integer)
            _NotifyMachineGroup_ID = value
        End Set
    End Property
    Dim _CancelDate As Date
    Public Property CancelDate As Date
        Get
            Return _CancelDate
        End Get
        Set(value As Date)
            _CancelDate = value
        End Set
    End Property
    Dim _NotifyEvent_ID As Integer
    Public Property NotifyEvent_ID As Integer
        Get
            Return _NotifyEvent_ID
        End Get
        Set(value As Integer)
            _NotifyEvent_ID = value
        End Set
    End Property

    Protected _CMCancel_ID As Int32
    Public Overridable Property CMCancel_ID As Int32
        Get
            Return _CMCancel_ID
        End Get
        Set(Value As Int32)
            _CMCancel_ID = Value
        End Set
    End Property
    ''' <summary>
    ''' CancelMessage has no storage path of its own: both accessors go through DefinitionResult, so
    ''' setting either property changes what the other returns.
    ''' </summary>
    Protected _CancelMessage As String
    Public Overridable Property CancelMessage As String
        Get
            Return DefinitionResult
        End Get
        Set(Value As String)
            DefinitionResult = Value
        End Set
    End Property
    ''' <summary>
    ''' Column names as strings, each equal to its field name. CancelMessage has no entry because
    ''' its value lives in DefinitionResult.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public CMCancel_ID As String = "CMCancel_ID"
        Public NotifyEvent_ID As String = "NotifyEvent_ID"
        Public CancelDate As String = "CancelDate"
        Public NotifyMachineGroup_ID As String = "NotifyMachineGroup_ID"
        Public NMUser_ID As String = "NMUser_ID"
        Public MachineId As String = "MachineId"
        Public Definition_ID As String = "Definition_ID"
        Public DefinitionResult As String = "DefinitionResult"
        Public CancellingUser_ID As String = "CancellingUser_ID"
        Public ContactTypeChoice As String = "ContactTypeChoice"
        Public Escalation_ID As String = "Escalation_ID"
        Public NFCMachineId As String = "NFCMachineId"
        Public MemberId As String = "MemberId"
        Public MemberName As String = "MemberName"


    End Class
    ''' <summary>
    ''' DB and Srv both return CMCancelDataSv.Inst, so they reach the same service object and can be
    ''' used interchangeably.
    ''' </summary>
    Public Shared ReadOnly Property DB As Serv.CMCancelDataSv
        Get
            Return Serv.CMCancelDataSv.Inst
        End Get
    End Property

    Shared ReadOnly Property Srv As Serv.CMCancelDataSv
        Get
            Return Serv.CMCancelDataSv.Inst
        End Get
    End Property

    Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    ''' <summary>
    ''' sprop should be one of the Prop strings, such as Prop.CancelDate, so that the service writes
    ''' only that column of this object.
    ''' </summary>
    Overloads Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

End Class
End Namespace
