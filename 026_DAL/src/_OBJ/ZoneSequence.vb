' Represents one row of the ZoneSequences table: a named, optionally lettered, inclusive range of
' machine numbers belonging to a zone. Venue and venue information are reached only through
' Zone_Parent, so every derived property falls back to "", 0 or Nothing while no zone is linked.
' Zone.Contains and Zone.GetZonesequencedict read these objects to map machine numbers and
' identifiers to sequences. Like Zone, it implements IZoneParentOBJ, so callers can read zone and
' venue details from either type in the same way.
Imports GPI
Imports SQLLib
Imports System.Data.Common
Imports System.ComponentModel.DataAnnotations


Namespace OBJ

  Partial Public Class ZoneSequence
    Inherits SqlObject
    Implements IDisplayFieldObject, DAL.Interfaces.IZoneParentOBJ


    Public Shared ReadOnly Property Prop As XProp
      Get
        If _Prop Is Nothing Then
          _Prop = New XProp
        End If
        Return _Prop
      End Get
    End Property
    Private Shared _Prop As XProp
    Public Overrides ReadOnly Property GetTableName() As String
      Get
        Return "ZoneSequences"
      End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
      Get
        Return "ZoneSequence_ID"
      End Get
    End Property
    ''' <summary>
    ''' Left as "" when no identifier has been allocated; Zone.GetZonesequencedict skips such
    ''' sequences.
    ''' </summary>
    Protected _ZSIdentifier As String = ""
    Public Property ZSIdentifier As String
      Get
        Return _ZSIdentifier
      End Get
      Set(value As String)
        _ZSIdentifier = value
      End Set
    End Property
    Protected _StartNumber As Integer = 0

    Public Overridable Property StartNumber As Integer
      Get
        Return _StartNumber
      End Get
      Set(value As Integer)
        _StartNumber = value
      End Set
    End Property

    Protected _EndNumber As Integer = 0

    Public Overridable Property EndNumber As Integer
      Get
        Return _EndNumber
      End Get
      Set(value As Integer)
        _EndNumber = value
      End Set
    End Property
    Private _SequenceName As String
    ''' <summary>
    ''' Unlike Venue and Zone, this setter only stores the value and raises no change notification.
    ''' </summary>
    Public Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
      Get
        Return _SequenceName
      End Get
      Set(value As String)
        _SequenceName = value
      End Set
    End Property
    ''' <summary>Column SequenceName of the table; the same value as DisplayName.</summary>
    Public Property SequenceName As String
      Get
        Return _SequenceName
      End Get
      Set(value As String)
        DisplayName = value
      End Set
    End Property
    Protected _Zone_Parent As Zone

    Public Overridable Property Zone_Parent As Zone Implements DAL.Interfaces.IZoneParentOBJ.Zone_Parent
      Get
        Return _Zone_Parent
      End Get
      Set(value As Zone)
        _Zone_Parent = value
      End Set
    End Property
    Public Shared ReadOnly Property DB As Serv.ZoneSequenceSv
      Get
        Return Serv.ZoneSequenceSv.Inst
      End Get
    End Property

    ''' <summary>
    ''' Reads the venue name through the parent zone, which itself falls back to "" when it has no
    ''' venue.
    ''' </summary>
    Public ReadOnly Property Venue As String Implements DAL.Interfaces.IZoneParentOBJ.Venue
      Get
        If _Zone_Parent IsNot Nothing Then
          Return _Zone_Parent.Venue
        Else
          Return ""
        End If
      End Get
    End Property
    Public ReadOnly Property Zone As String
      Get
        If _Zone_Parent IsNot Nothing Then
          Return _Zone_Parent.DisplayName
        Else
          Return ""
        End If
      End Get
    End Property
    ''' <summary>
    ''' Returns 0 when no zone is linked.
    ''' </summary>
    Public ReadOnly Property ZoneId As Integer Implements DAL.Interfaces.IZoneParentOBJ.ZoneId
      Get
        If _Zone_Parent IsNot Nothing Then
          Return _Zone_Parent.PrimaryKey
        Else
          Return 0
        End If
      End Get
    End Property
    ''' <summary>
    ''' Both ends are inclusive: with StartNumber 100 and EndNumber 199, machines 100 and 199 match
    ''' and 200 does not. If StartNumber is greater than EndNumber, no number matches.
    ''' </summary>
    Public Function Contains(MachineNo As Integer) As Boolean
      If StartNumber <= MachineNo AndAlso EndNumber >= MachineNo Then
        Return True
      End If
      Return False
    End Function
    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
      Get

      End Get
    End Property
    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
      Get
        Return Prop.SequenceName
      End Get
    End Property
    ''' <summary>
    ''' Intentionally empty here; the parent zone is set through Zone_Parent instead.
    ''' </summary>
    Sub SetParent(obj As IPK) Implements IDisplayFieldObject.SetParent

    End Sub

    ''' <summary>
    ''' Two steps up: sequence to zone to venue. Returns Nothing if either link is missing.
    ''' </summary>
    Public ReadOnly Property Venue_Parent As Venue Implements Interfaces.IZoneParentOBJ.Venue_Parent
      Get
        If _Zone_Parent IsNot Nothing Then
          Return _Zone_Parent.Venue_Parent
        Else
          Return Nothing
        End If
      End Get
    End Property


    ''' <summary>
    ''' Field values match the member names, so they can serve as column and property keys.
    ''' </summary>
    Public Class XProp
      Inherits PropListBase
      Public StartNumber As String
      Public EndNumber As String
      Public Zone_Parent As String
      Public SequenceName As String
      Public ZSIdentifier As String
      Public Sub New()
        StartNumber = "StartNumber"
        EndNumber = "EndNumber"
        Zone_Parent = "Zone_Parent"
        SequenceName = "SequenceName"
        ZSIdentifier = "ZSIdentifier"
      End Sub
    End Class

  End Class
End Namespace
