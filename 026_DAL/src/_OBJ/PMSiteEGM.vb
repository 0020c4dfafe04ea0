' Represents one machine row in PMSiteEGMs, linked to the ZoneSequence that gives its location.
' The machine number is stored as text in MachineIDString, and MachineID reads and writes that
' same text as an integer. Sorting and range validation both go through MachineID. Zone reads from
' the linked ZoneSequence and returns an empty string when there is none.
Imports System.ComponentModel.DataAnnotations
Imports GPI.ValidationExt.Validators
Imports SQLLib

Namespace OBJ
Public Class PMSiteEGM
    Inherits SqlObject
    Implements IComparable(Of PMSiteEGM)

    Private Shared _Prop As lProp
    Sub New()
    End Sub
    Public Shared ReadOnly Property Prop As lProp
        Get
            If _Prop Is Nothing Then _Prop = New lProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "PMSiteEGMs"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "PMSite_EGM_ID"
        End Get
    End Property


    ''' <summary>
    ''' The Required check fails with this message when no ZoneSequence is set.
    ''' </summary>
    <Required(allowemptystrings:=False, ErrorMessage:="Please choose a Location")> _
    Private _ZoneSequence_Parent As ZoneSequence

    Private _MachineIDString As String


    Public Property ZoneSequence_Parent() As ZoneSequence
        Get
            Dim dummy = _ZoneSequence_Parent
            Return _ZoneSequence_Parent
        End Get
        Set(ByVal value As ZoneSequence)
            _ZoneSequence_Parent = value

        End Set
    End Property
    Public Property MachineIDString() As String
        Get

            Return _MachineIDString
        End Get
        Set(ByVal value As String)
            _MachineIDString = value
        End Set
    End Property

    Protected _egmElectronicId As String = ""
    Protected _interfaceId As String = ""
    Overridable Property egmElectronicId() As String
        Get
            Return _egmElectronicId
        End Get
        Set(ByVal Value As String)
            _egmElectronicId = Value
        End Set
    End Property
    Overridable Property interfaceId() As String
        Get
            Return _interfaceId
        End Get
        Set(ByVal Value As String)
            _interfaceId = Value
        End Set
    End Property
    ''' <summary>
    ''' For example, egmElectronicId "A1", interfaceId "7" and key 12 give "A1 7 pk 12".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return "" & _egmElectronicId & " " & _interfaceId & " pk " & Me.PrimaryKey
    End Function

    ''' <summary>
    ''' Orders machines by MachineID. For example, 5 against 9 gives -1, and equal numbers give 0.
    ''' Each comparison converts both MachineIDString values, so text that is not a number throws.
    ''' </summary>
    Public Function CompareTo(ByVal other As PMSiteEGM) As Integer Implements IComparable(Of PMSiteEGM).CompareTo

        If MachineID > other.MachineID Then
            Return 1
        ElseIf MachineID = other.MachineID Then

            Return 0
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Stores the integer as text, so setting 42 saves "42". The Range attribute limits validation
    ''' to 0 through 99999.
    ''' </summary>
    <Range(0, 99999)>
    Public Property MachineID() As Integer
        Get
            Return _MachineIDString
        End Get
        Set(ByVal value As Integer)
            _MachineIDString = value
        End Set
    End Property

    ''' <summary>
    ''' Gives an empty string when no ZoneSequence is linked, instead of failing on a null parent.
    ''' </summary>
    Public ReadOnly Property Zone() As String
        Get
            If _ZoneSequence_Parent Is Nothing Then
                Return ""
            Else
                Return _ZoneSequence_Parent.Zone
            End If
        End Get

    End Property
    ''' <summary>
    ''' MachineID has no entry here; its value is saved only through the MachineIDString column.
    ''' </summary>
    Public Class lProp
        Inherits PropListBase

        Public egmElectronicId As String = "egmElectronicId"
        Public interfaceId As String = "interfaceId"
        Public MachineIDString As String = "MachineIDString"
        Public ZoneSequence_Parent As String = "ZoneSequence_Parent"
    End Class


End Class

End Namespace
