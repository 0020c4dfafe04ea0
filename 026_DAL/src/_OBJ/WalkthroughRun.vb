' Records one execution of a Walkthrough in the WalkthroughRuns table: walkthrough, zone and user,
' start and finish times, status, planned and closed step counts, owner confirmation, abandon
' reason and its WalkthroughRunStep children. Only GetOrderedSteps, GetMissedStep and IsFinished
' compute anything; the rest are stored columns. These are saved through the shared
' WalkthroughRunSv instance by SaveMe, or one at a time by SaveOneProperty with a name from Prop.
Imports GPI.Dates
Imports SQLLib
Imports NMApp.Misc
Imports System.ComponentModel.DataAnnotations

Namespace OBJ
Public Class WalkthroughRun
    Inherits SqlObject

#Region " Properties List"


    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Field values equal the property names, for use with SaveOneProperty, e.g.
    ''' SaveOneProperty(WalkthroughRun.Prop.RunStatus).
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Sub New()
            MyBase.New()
        End Sub
        Public Walkthrough_Parent As String = "Walkthrough_Parent"
        Public RunName As String = "RunName"
        Public StartedAt As String = "StartedAt"
        Public FinishedAt As String = "FinishedAt"
        Public RunStatus As String = "RunStatus"
        Public NMUser_Parent As String = "NMUser_Parent"
        Public StepsPlanned As String = "StepsPlanned"
        Public StepsClosed As String = "StepsClosed"
        Public OwnerConfirmed As String = "OwnerConfirmed"
        Public AbandonReason As String = "AbandonReason"
        Public Zone_Parent As String = "Zone_Parent"
        Public WalkthroughRunStep_List As String = "WalkthroughRunStep_List"
    End Class 'XProp
#End Region 'Properties List

#Region " Class variables and objects "
    Protected _Walkthrough_Parent As Walkthrough
    Protected _RunName As String = ""
    Protected _StartedAt As Date = EMPTYDATE
    Protected _FinishedAt As Date = EMPTYDATE
    ''' <summary>
    ''' A new run starts InProgress, the one status IsFinished treats as not finished.
    ''' </summary>
    Protected _RunStatus As WalkthroughRunStatus = WalkthroughRunStatus.InProgress
    Protected _NMUser_Parent As NMUser
    ''' <summary>
    ''' StepsPlanned and StepsClosed are plain stored counts; nothing in this class derives them
    ''' from the step list.
    ''' </summary>
    Protected _StepsPlanned As Short = 0
    Protected _StepsClosed As Short = 0
    Protected _OwnerConfirmed As Boolean = False
    Protected _AbandonReason As String = ""
    Protected _Zone_Parent As Zone

    ''' <summary>
    ''' Nothing until assigned; GetOrderedSteps and GetMissedStep then work on an empty list.
    ''' </summary>
    Private _WalkthroughRunStep_List As List(Of WalkthroughRunStep)

#End Region 'Class variables And objects

#Region " Shared Support Objects and functions "

    'Shared DB Object For Backward Compatability
    Public Shared ReadOnly Property DB As DAL.Serv.WalkthroughRunSv
        Get
            Return DAL.Serv.WalkthroughRunSv.Inst
        End Get
    End Property

    'Individual DB Object
    Public Shared ReadOnly Property Srv As DAL.Serv.WalkthroughRunSv
        Get
            Return DAL.Serv.WalkthroughRunSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "WalkthroughRuns" 'this table name
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "WalkthroughRun_ID" 'this primary key
        End Get
    End Property
    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    ''' <summary>
    ''' sprop names the property to save; the values in Prop supply these names.
    ''' </summary>
    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
#End Region 'Shared Support Objects and functions 

#Region "Public properties from DB"
    Public Overridable Property Walkthrough_Parent As Walkthrough
        Get
            Return _Walkthrough_Parent
        End Get
        Set(value As Walkthrough)
            _Walkthrough_Parent = value
        End Set
    End Property

    <MaxLength(100, ErrorMessage:="Run name cannot be longer than 100 characters")>
    Public Overridable Property RunName As String
        Get
            Return _RunName
        End Get
        Set(value As String)
            _RunName = value
        End Set
    End Property

    Public Overridable Property StartedAt As Date
        Get
            Return _StartedAt
        End Get
        Set(value As Date)
            _StartedAt = value
        End Set
    End Property

    Public Overridable Property FinishedAt As Date
        Get
            Return _FinishedAt
        End Get
        Set(value As Date)
            _FinishedAt = value
        End Set
    End Property

    Public Overridable Property RunStatus As WalkthroughRunStatus
        Get
            Return _RunStatus
        End Get
        Set(value As WalkthroughRunStatus)
            _RunStatus = value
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

    Public Overridable Property StepsPlanned As Short
        Get
            Return _StepsPlanned
        End Get
        Set(value As Short)
            _StepsPlanned = value
        End Set
    End Property

    Public Overridable Property StepsClosed As Short
        Get
            Return _StepsClosed
        End Get
        Set(value As Short)
            _StepsClosed = value
        End Set
    End Property

    Public Overridable Property OwnerConfirmed As Boolean
        Get
            Return _OwnerConfirmed
        End Get
        Set(value As Boolean)
            _OwnerConfirmed = value
        End Set
    End Property

    <MaxLength(200, ErrorMessage:="Reason cannot be longer than 200 characters")>
    Public Overridable Property AbandonReason As String
        Get
            Return _AbandonReason
        End Get
        Set(value As String)
            _AbandonReason = value
        End Set
    End Property

    Public Overridable Property Zone_Parent As Zone
        Get
            Return _Zone_Parent
        End Get
        Set(value As Zone)
            _Zone_Parent = value
        End Set
    End Property

    Public Property WalkthroughRunStep_List As List(Of WalkthroughRunStep)
        Get
            Return _WalkthroughRunStep_List
        End Get
        Set(value As List(Of WalkthroughRunStep))
            _WalkthroughRunStep_List = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Sorts the stored list in place by StepOrder through WalkthroughRunStep.CompareTo and returns
    ''' the same list object, so the run's list stays reordered afterwards. A missing list gives a
    ''' new empty one, which is not stored on the run.
    ''' </summary>
    Public Function GetOrderedSteps() As List(Of WalkthroughRunStep)
        If _WalkthroughRunStep_List Is Nothing Then Return New List(Of WalkthroughRunStep)
        _WalkthroughRunStep_List.Sort()
        Return _WalkthroughRunStep_List
    End Function

    ''' <summary>
    ''' Returns the lowest-StepOrder step whose outcome is NotFinished, or Nothing if there is none.
    ''' Example: steps 0 ClosedWithTag, 1 NotFinished, 2 NotFinished return step 1. Because it goes
    ''' through GetOrderedSteps, calling it also sorts the run's step list.
    ''' </summary>
    Public Function GetMissedStep() As WalkthroughRunStep
        For Each wstep In GetOrderedSteps()
            If wstep.StepOutcome = WalkthroughStepOutcome.NotFinished Then
                Return wstep
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' True for every WalkthroughRunStatus value other than InProgress, whatever that value is.
    ''' </summary>
    Public ReadOnly Property IsFinished As Boolean
        Get
            Return _RunStatus <> WalkthroughRunStatus.InProgress
        End Get
    End Property

End Class
End Namespace
