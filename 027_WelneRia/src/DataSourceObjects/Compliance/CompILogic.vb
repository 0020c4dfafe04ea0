Imports System.ComponentModel
Imports EmailReportLogic
Imports NMApp.Compliance
Imports NMDAL2
Imports WelneRia.ResultsTable

Namespace DataSourceObjects.Compliance
''' <summary>
''' Extends a compliance incident record with values ready to show in reports. Person entries are
''' sorted into non-member and reporting-person slots by setPersondata. The location group and user
''' come in through the Friend setters SetLocation and SetNMU, and LocationName and UserID read from
''' them. Enum-backed types are turned into text, and a list of nested Behaviours pairs holds
''' behaviour type and text.
''' </summary>
Public Class CompILogic
    Inherits DAL.OBJ.CompIncident


    ''' <summary>
    ''' Set only through SetNMU; UserID reads its user name.
    ''' </summary>
    Private _nmu As DAL.OBJ.NMUser

    ''' <summary>
    ''' Set only through SetLocation; LocationName reads its CancelLocation value.
    ''' </summary>
    Private _NotifyMachineGroup As DAL.OBJ.NotifyMachineGroup

    ''' <summary>
    ''' Starts as Nothing and stays so until BehaviourList is assigned, so callers must check it
    ''' before enumerating.
    ''' </summary>
    Private _BehaviourList As List(Of Behaviours)
    ''' <summary>
    ''' Stays Nothing if setPersondata sees no non-member entry, and a later call without one does
    ''' not clear it.
    ''' </summary>
    Public Property NonMemberdata As DAL.OBJ.CompIncPerson
    Public Property ReportingPerson As DAL.OBJ.CompIncPerson
    ''' <summary>
    ''' Only non-member and reporting-person entries are kept; if several share a type, the last one
    ''' enumerated wins.
    ''' </summary>
    Public Sub setPersondata(dict As Dictionary(Of Object, DAL.OBJ.CompIncPerson))
        ' Only values are scanned and keys play no part, so "last" follows the dictionary's own
        ' enumeration order.
        For Each item In dict.Values
            If item.PersonType = PersonTypes.NONMember Then
                NonMemberdata = item
            ElseIf item.PersonType = PersonTypes.ReportingPerson Then
                ReportingPerson = item
            End If

        Next
    End Sub

    Public ReadOnly Property LocationName As String
        Get
            ' Returns Nothing until SetLocation has been called.
            Return _NotifyMachineGroup?.CancelLocation
        End Get
    End Property
    Friend Sub SetLocation(location As DAL.OBJ.NotifyMachineGroup)
        _NotifyMachineGroup = location
    End Sub

    Friend Sub SetNMU(numu As DAL.OBJ.NMUser)
        _nmu = numu
    End Sub
    Public ReadOnly Property UserID As String
        Get
            ' Returns Nothing until SetNMU has been called.
            Return _nmu?.NMUserName
        End Get
    End Property
    Public ReadOnly Property EventTypeString As String
        Get
            ' Underscores in enum names become spaces for display, so A_B reads "A B".
            Return EventType.ToString.Replace("_", " ")
        End Get
    End Property
    Public ReadOnly Property AssesmentTypeString As String
        Get
            Return AssesmentType.ToString.Replace("_", " ")
        End Get
    End Property
    Public ReadOnly Property ActionTypeString As String
        Get
            Return ActionType.ToString.Replace("_", " ")
        End Get
    End Property
    Public Property BehaviourList As List(Of Behaviours)

        Get
            Return _BehaviourList
        End Get
        Set(value As List(Of Behaviours))
            _BehaviourList = value
        End Set
    End Property
    Public Class Behaviours
        ''' <summary>
        ''' Both values are stored as given with no checks, so either may be Nothing or empty.
        ''' </summary>
        Public Sub New(behavoiurType As String, behaviour As String)
            Me.BehavoiurType = behavoiurType
            Me.Behaviour = behaviour
        End Sub
        Public Property BehavoiurType As String
        Public Property Behaviour As String
    End Class
End Class

End Namespace
