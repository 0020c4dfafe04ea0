' Records one step of a WalkthroughRun in the WalkthroughRunSteps table. It links the step to its
' run, to the WalkthroughStep it came from and to a user. It stores its own name, location and tag
' id, the raise and close times, the outcome, the cancel source and two message ids. CompareTo
' orders steps by StepOrder, which WalkthroughRun.GetOrderedSteps and GetMissedStep depend on.
' IsVerifiedClose and SecondsToClose derive results from the stored outcome, cancel source,
' location flag and timestamps; everything is saved through the shared WalkthroughRunStepSv
' instance.
Imports GPI.Dates
Imports SQLLib
Imports NMApp.Misc
Imports System.ComponentModel.DataAnnotations

Namespace OBJ
Public Class WalkthroughRunStep
    Inherits SqlObject
    Implements IComparable(Of WalkthroughRunStep)

#Region " Properties List"


    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Field values are the property names, passed to SaveOneProperty to save a single column.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Sub New()
            MyBase.New()
        End Sub
        Public WalkthroughRun_Parent As String = "WalkthroughRun_Parent"
        Public WalkthroughStep_Parent As String = "WalkthroughStep_Parent"
        Public StepOrder As String = "StepOrder"
        Public StepName As String = "StepName"
        Public LocationName As String = "LocationName"
        Public NFCTagId As String = "NFCTagId"
        Public RaisedAt As String = "RaisedAt"
        Public ClosedAt As String = "ClosedAt"
        Public StepOutcome As String = "StepOutcome"
        Public CancelSource As String = "CancelSource"
        Public ClosedTagId As String = "ClosedTagId"
        Public ClosingComment As String = "ClosingComment"
        Public LocationVerified As String = "LocationVerified"
        Public NMUser_Parent As String = "NMUser_Parent"
        Public CurrentMessage_ID As String = "CurrentMessage_ID"
        Public MessageData_ID As String = "MessageData_ID"
    End Class 'XProp
#End Region 'Properties List

#Region " Class variables and objects "
    Protected _WalkthroughRun_Parent As WalkthroughRun
    Protected _WalkthroughStep_Parent As WalkthroughStep
    ''' <summary>
    ''' Sort key for CompareTo; a run's steps are ordered by it.
    ''' </summary>
    Protected _StepOrder As Short = 0
    ''' <summary>
    ''' StepName, LocationName and NFCTagId are columns on this row, separate from WalkthroughStep's
    ''' StepName and from its LocationName and TagId, which that class reads from the machine group.
    ''' </summary>
    Protected _StepName As String = ""
    Protected _LocationName As String = ""
    Protected _NFCTagId As String = ""
    ''' <summary>
    ''' RaisedAt and ClosedAt start as EMPTYDATE; SecondsToClose returns 0 while either one is still
    ''' unset.
    ''' </summary>
    Protected _RaisedAt As Date = EMPTYDATE
    Protected _ClosedAt As Date = EMPTYDATE
    ''' <summary>
    ''' New rows start Pending; WalkthroughRun.GetMissedStep picks only NotFinished, and
    ''' IsVerifiedClose accepts only ClosedWithTag.
    ''' </summary>
    Protected _StepOutcome As WalkthroughStepOutcome = WalkthroughStepOutcome.Pending
    ''' <summary>
    ''' Starts Unknown, which IsVerifiedClose does not accept.
    ''' </summary>
    Protected _CancelSource As CancelSources = CancelSources.Unknown
    Protected _ClosedTagId As String = ""
    Protected _ClosingComment As String = ""
    Protected _LocationVerified As Boolean = False
    Protected _NMUser_Parent As NMUser
    Protected _CurrentMessage_ID As Long = 0
    Protected _MessageData_ID As Long = 0

#End Region 'Class variables And objects

#Region " Shared Support Objects and functions "

    'Shared DB Object For Backward Compatability
    Public Shared ReadOnly Property DB As DAL.Serv.WalkthroughRunStepSv
        Get
            Return DAL.Serv.WalkthroughRunStepSv.Inst
        End Get
    End Property

    'Individual DB Object
    Public Shared ReadOnly Property Srv As DAL.Serv.WalkthroughRunStepSv
        Get
            Return DAL.Serv.WalkthroughRunStepSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "WalkthroughRunSteps" 'this table name
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "WalkthroughRunStep_ID" 'this primary key
        End Get
    End Property
    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
#End Region 'Shared Support Objects and functions 

#Region "Public properties from DB"
    Public Overridable Property WalkthroughRun_Parent As WalkthroughRun
        Get
            Return _WalkthroughRun_Parent
        End Get
        Set(value As WalkthroughRun)
            _WalkthroughRun_Parent = value
        End Set
    End Property

    Public Overridable Property WalkthroughStep_Parent As WalkthroughStep
        Get
            Return _WalkthroughStep_Parent
        End Get
        Set(value As WalkthroughStep)
            _WalkthroughStep_Parent = value
        End Set
    End Property

    Public Overridable Property StepOrder As Short
        Get
            Return _StepOrder
        End Get
        Set(value As Short)
            _StepOrder = value
        End Set
    End Property

    <MaxLength(100, ErrorMessage:="Step name cannot be longer than 100 characters")>
    Public Overridable Property StepName As String
        Get
            Return _StepName
        End Get
        Set(value As String)
            _StepName = value
        End Set
    End Property

    <MaxLength(100, ErrorMessage:="Location name cannot be longer than 100 characters")>
    Public Overridable Property LocationName As String
        Get
            Return _LocationName
        End Get
        Set(value As String)
            _LocationName = value
        End Set
    End Property

    <MaxLength(200, ErrorMessage:="Tag id cannot be longer than 200 characters")>
    Public Overridable Property NFCTagId As String
        Get
            Return _NFCTagId
        End Get
        Set(value As String)
            _NFCTagId = value
        End Set
    End Property

    Public Overridable Property RaisedAt As Date
        Get
            Return _RaisedAt
        End Get
        Set(value As Date)
            _RaisedAt = value
        End Set
    End Property

    Public Overridable Property ClosedAt As Date
        Get
            Return _ClosedAt
        End Get
        Set(value As Date)
            _ClosedAt = value
        End Set
    End Property

    Public Overridable Property StepOutcome As WalkthroughStepOutcome
        Get
            Return _StepOutcome
        End Get
        Set(value As WalkthroughStepOutcome)
            _StepOutcome = value
        End Set
    End Property

    Public Overridable Property CancelSource As CancelSources
        Get
            Return _CancelSource
        End Get
        Set(value As CancelSources)
            _CancelSource = value
        End Set
    End Property

    <MaxLength(200, ErrorMessage:="Tag id cannot be longer than 200 characters")>
    Public Overridable Property ClosedTagId As String
        Get
            Return _ClosedTagId
        End Get
        Set(value As String)
            _ClosedTagId = value
        End Set
    End Property

    Public Overridable Property ClosingComment As String
        Get
            Return _ClosingComment
        End Get
        Set(value As String)
            _ClosingComment = value
        End Set
    End Property

    Public Overridable Property LocationVerified As Boolean
        Get
            Return _LocationVerified
        End Get
        Set(value As Boolean)
            _LocationVerified = value
        End Set
    End Property

    Public Overridable Property NMUser_Parent As NMUser
        Get
            Return _NMUser_Parent
        End Get
        Set(value As NMUser)
            _NMUser_Parent = value
        End Set
    End Property

    Public Overridable Property CurrentMessage_ID As Long
        Get
            Return _CurrentMessage_ID
        End Get
        Set(value As Long)
            _CurrentMessage_ID = value
        End Set
    End Property

    Public Overridable Property MessageData_ID As Long
        Get
            Return _MessageData_ID
        End Get
        Set(value As Long)
            _MessageData_ID = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Orders by StepOrder ascending; any instance compares greater than Nothing, so Nothing
    ''' entries sort first. Equal StepOrder values compare as 0, leaving their relative order to
    ''' List.Sort, which is not stable.
    ''' </summary>
    Public Function CompareTo(other As WalkthroughRunStep) As Integer Implements IComparable(Of WalkthroughRunStep).CompareTo
        If other Is Nothing Then Return 1
        Return StepOrder.CompareTo(other.StepOrder)
    End Function

    ''' <summary>
    ''' True only when all three hold: outcome ClosedWithTag, LocationVerified set, and CancelSource
    ''' one of Pressure, Stream or OnRestart. Example: ClosedWithTag with LocationVerified but
    ''' CancelSource Unknown gives False.
    ''' </summary>
    Public ReadOnly Property IsVerifiedClose As Boolean
        Get
            If _StepOutcome <> WalkthroughStepOutcome.ClosedWithTag Then Return False
            If Not _LocationVerified Then Return False

            Select Case _CancelSource
                Case CancelSources.Pressure, CancelSources.Stream, CancelSources.OnRestart
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Whole seconds from RaisedAt to ClosedAt, or 0 when either is unset or ClosedAt is earlier.
    ''' Example: raised 10:00:00 and closed 10:02:30 gives 150.
    ''' </summary>
    Public ReadOnly Property SecondsToClose As Integer
        Get
            If _RaisedAt = EMPTYDATE Then Return 0
            If _ClosedAt = EMPTYDATE Then Return 0

            If _ClosedAt < _RaisedAt Then Return 0
            ' CInt rounds fractional seconds to the nearest whole number, halves to even (150.5
            ' gives 150), and throws OverflowException beyond Integer.MaxValue seconds, roughly 68
            ' years.
            Return CInt((_ClosedAt - _RaisedAt).TotalSeconds)
        End Get
    End Property

End Class
End Namespace
