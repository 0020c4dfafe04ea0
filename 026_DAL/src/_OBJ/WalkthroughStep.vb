' Defines one step of a Walkthrough in the WalkthroughSteps table: its order, optional name,
' target NotifyMachineGroup, optional notify event and machine id, timeout in minutes and comment
' requirement. Location name and tag id are read from the machine group rather than stored.
' DisplayName falls back from the step name to that location, then to a numbered label.
' GetEffectiveEvent falls back from the step's event to the parent walkthrough's. CompareTo orders
' steps by StepOrder for Walkthrough.GetOrderedSteps.
Imports SQLLib
Imports NMApp.Misc
Imports System.ComponentModel.DataAnnotations

Namespace OBJ
Public Class WalkthroughStep
    Inherits SqlObject
    Implements IComparable(Of WalkthroughStep)

#Region " Properties List"


    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Property-name strings for SaveOneProperty, one per stored column.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Sub New()
            MyBase.New()
        End Sub
        Public Walkthrough_Parent As String = "Walkthrough_Parent"
        Public StepOrder As String = "StepOrder"
        Public StepName As String = "StepName"
        Public NotifyMachineGroup_Parent As String = "NotifyMachineGroup_Parent"
        Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
        Public SMachineID As String = "SMachineID"
        Public TimeoutMinutes As String = "TimeoutMinutes"
        Public CommentRequirement As String = "CommentRequirement"
    End Class 'XProp
#End Region 'Properties List

#Region " Class variables and objects "
    Protected _Walkthrough_Parent As Walkthrough
    ''' <summary>
    ''' Sort key for CompareTo; plus one, it is the number in DisplayName's fallback label.
    ''' </summary>
    Protected _StepOrder As Short = 0
    Protected _StepName As String = ""
    Protected _NotifyMachineGroup_Parent As NotifyMachineGroup
    Protected _NotifyEvent_Parent As NotifyEvent
    Protected _SMachineID As String = ""
    ''' <summary>
    ''' New steps default to 5 minutes; this class does not use the value itself.
    ''' </summary>
    Protected _TimeoutMinutes As Short = 5
    Protected _CommentRequirement As WalkthroughCommentRequirement = WalkthroughCommentRequirement.NoComment

#End Region 'Class variables And objects

#Region " Shared Support Objects and functions "

    'Shared DB Object For Backward Compatability
    Public Shared ReadOnly Property DB As DAL.Serv.WalkthroughStepSv
        Get
            Return DAL.Serv.WalkthroughStepSv.Inst
        End Get
    End Property

    'Individual DB Object
    Public Shared ReadOnly Property Srv As DAL.Serv.WalkthroughStepSv
        Get
            Return DAL.Serv.WalkthroughStepSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "WalkthroughSteps" 'this table name
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "WalkthroughStep_ID" 'this primary key
        End Get
    End Property
    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
#End Region 'Shared Support Objects and functions 

    ''' <summary>
    ''' Same rule as WalkthroughRunStep: ascending StepOrder, with Nothing sorting first and ties
    ''' left to List.Sort.
    ''' </summary>
    Public Function CompareTo(other As WalkthroughStep) As Integer Implements IComparable(Of WalkthroughStep).CompareTo
        If other Is Nothing Then Return 1
        Return StepOrder.CompareTo(other.StepOrder)
    End Function

#Region "Public properties from DB"
    Public Overridable Property Walkthrough_Parent As Walkthrough
        Get
            Return _Walkthrough_Parent
        End Get
        Set(value As Walkthrough)
            _Walkthrough_Parent = value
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

    Public Overridable Property NotifyMachineGroup_Parent As NotifyMachineGroup
        Get
            Return _NotifyMachineGroup_Parent
        End Get
        Set(value As NotifyMachineGroup)
            _NotifyMachineGroup_Parent = value
        End Set
    End Property

    Public Overridable Property NotifyEvent_Parent As NotifyEvent
        Get
            Return _NotifyEvent_Parent
        End Get
        Set(value As NotifyEvent)
            _NotifyEvent_Parent = value
        End Set
    End Property

    <MaxLength(50, ErrorMessage:="Machine id cannot be longer than 50 characters")>
    Public Overridable Property SMachineID As String
        Get
            Return _SMachineID
        End Get
        Set(value As String)
            _SMachineID = value
        End Set
    End Property

    Public Overridable Property TimeoutMinutes As Short
        Get
            Return _TimeoutMinutes
        End Get
        Set(value As Short)
            _TimeoutMinutes = value
        End Set
    End Property

    Public Overridable Property CommentRequirement As WalkthroughCommentRequirement
        Get
            Return _CommentRequirement
        End Get
        Set(value As WalkthroughCommentRequirement)
            _CommentRequirement = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Read live from the machine group; empty when the step has no group.
    ''' </summary>
    Public ReadOnly Property TagId As String
        Get
            If _NotifyMachineGroup_Parent Is Nothing Then Return ""
            Return _NotifyMachineGroup_Parent.NFCTagId
        End Get
    End Property

    Public ReadOnly Property LocationName As String
        Get
            If _NotifyMachineGroup_Parent Is Nothing Then Return ""
            Return _NotifyMachineGroup_Parent.DisplayName
        End Get
    End Property

    ''' <summary>
    ''' Uses StepName first, then the machine group's name, then a 1-based label. Example: no name,
    ''' no group and StepOrder 2 gives "Step 3". _StepOrder + 1 is computed as Integer, so StepOrder
    ''' 32767 gives "Step 32768" and does not overflow Short.
    ''' </summary>
    Public ReadOnly Property DisplayName As String
        Get
            If _StepName <> "" Then Return _StepName
            If LocationName <> "" Then Return LocationName
            Return "Step " + (_StepOrder + 1).ToString
        End Get
    End Property

    ''' <summary>
    ''' An event set on the step overrides the walkthrough's; with neither set, or with no parent
    ''' walkthrough, the result is Nothing.
    ''' </summary>
    Public Function GetEffectiveEvent() As NotifyEvent
        If _NotifyEvent_Parent IsNot Nothing Then
            Return _NotifyEvent_Parent
        End If

        If _Walkthrough_Parent Is Nothing Then Return Nothing
        Return _Walkthrough_Parent.NotifyEvent_Parent
    End Function

End Class
End Namespace
