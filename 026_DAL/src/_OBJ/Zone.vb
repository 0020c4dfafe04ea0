' Represents one row of the Zones table, linked upward to a Venue and an NMConnection and downward
' to lists of zone sequences and machines. Machine membership is decided by the sequences:
' Contains asks each ZoneSequence whether its number range covers a machine number. A short name
' is derived from the zone name whenever none has been given. The zone also implements
' IZoneParentOBJ by acting as its own zone parent, which lets zones and zone sequences be handled
' through the same interface. AddtoVenueZoneDict must run after Venue_Parent is set so that the
' venue's key lookup knows about this zone.
Imports GPI
Imports SQLLib
Imports CR
Imports System.Data.Common
Imports System.ComponentModel.DataAnnotations

Namespace OBJ
  Partial Public Class Zone
    Inherits SqlObject
    Implements IDisplayFieldObjwithParent, IComparable, Interfaces.IZoneParentOBJ, NMApp.IImagObject, NMApp.Reports.IDisplaySelected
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
        Return "Zones"
      End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
      Get
        Return "Zone_ID"
      End Get
    End Property

    Public Property ZoneSequence_List As List(Of ZoneSequence)

    Public Property BreadthYMT As Single
    Public Property WidthXMT As Single

    Public Property ZoneType As Int16

    ''' <summary>
    ''' Starts as an empty string, not Nothing, so readers can use it without a null check.
    ''' </summary>
    Private _ImageName As String = ""
    ''' <summary>
    ''' The path of the image file. UI property
    ''' </summary>
    Public Property ImageName As String Implements NMApp.IImagObject.ImageName
      Get
        Return _ImageName
      End Get
      Set(Value As String)
        _ImageName = Value
      End Set
    End Property


    Private _ImagBytes As Byte()
    ''' <summary>
    ''' the byte Array of the Image
    ''' </summary>
    Public Property ImageBytes As Byte() Implements NMApp.IImagObject.ImageBytes
      Get
        Return _ImagBytes
      End Get
      Set(Value As Byte())
        _ImagBytes = Value
      End Set
    End Property

    ''' <summary>
    ''' Always keeps the first character, then stops at the first later character whose code is
    ''' below 90, which covers digits, spaces and capitals A to Y. For example, "MainHall" gives
    ''' "Main", "Bar 2" gives "Bar" and "lobby" gives the whole name. An empty name gives "".
    ''' </summary>
    Private Function GetDefaultShortName() As String
      Dim Cartridge As Char
      Dim Result_ As String = ""
      Dim ascicode As Byte
      For Loopx As Integer = 0 To _ZoneName.Length - 1
        Cartridge = _ZoneName.Chars(Loopx)
        ascicode = Asc(CStr(Cartridge))
        If ascicode < 90 And Loopx <> 0 Then Exit For
        Result_ = Result_ & Cartridge
      Next
      Return (Result_)

    End Function
    Private _ShortName As String

    Public Property ShortName As String
      Get
        ' A missing value (Nothing or "") is filled in on read, so ShortName is derived from the
        ' current name at the moment it is first needed.
        If _ShortName = "" Then _ShortName = GetDefaultShortName()
        Return _ShortName
      End Get
      Set(value As String)
        ' Assigning an empty value reverts to the derived short name instead of storing blank.
        If value = "" Then
          _ShortName = GetDefaultShortName()
        Else
          _ShortName = value
        End If
      End Set
    End Property

    Public Overridable Property ZoneNumber As Integer = 0
    Public Overridable Property ZoneIdentifier As String = ""
    Protected _ZoneName As String = ""
    <Required(ErrorMessage:="Please enter a name"),
    MaxLength(50, ErrorMessage:="The length of the name is beyond the maximum of 50")>
    Public Overridable Property DisplayName As String Implements IDisplayFieldObjwithParent.DisplayName
      Get
        Return _ZoneName
      End Get
      Set(value As String)
        ' The name is stored before the short name is derived, because derivation reads _ZoneName.
        _ZoneName = value

        ' The short name is filled in only when empty, so renaming a zone keeps any short name set
        ' or derived earlier.
        If _ShortName = "" Then _ShortName = GetDefaultShortName()
        OnValueChanged("ZoneName")
      End Set
    End Property
    ''' <summary>Column ZoneName of the table; the same value as DisplayName.</summary>
    Public Property ZoneName As String
      Get
        Return _ZoneName
      End Get
      Set(value As String)
        ' Routed through DisplayName so that short-name derivation and the "ZoneName" change
        ' notification happen in one place.
        DisplayName = value
      End Set
    End Property
    ''' <summary>
    ''' Shows the parent venue's name, or "" when no venue is linked.
    ''' </summary>
    Public ReadOnly Property Venue As String Implements Interfaces.IZoneParentOBJ.Venue
      Get
        If _Venue_Parent IsNot Nothing Then
          Return _Venue_Parent.DisplayName
        Else
          Return ""
        End If
      End Get
    End Property
    Protected _Venue_Parent As Venue

    Public Overridable Property Venue_Parent As Venue
      Get
        Return _Venue_Parent
      End Get
      Set(value As Venue)
        _Venue_Parent = value
      End Set
    End Property
    Private _NMConnection_Parent As NMConnection

    Public Overridable Property NMConnection_Parent As NMConnection
      Get
        Return _NMConnection_Parent
      End Get
      Set(value As NMConnection)
        _NMConnection_Parent = value
      End Set
    End Property

    Public Property Machine_List As List(Of NMMachine)

    Public Class XProp
      Inherits PropListBase

      Public ZoneName As String
      Public Venue_Parent As String

      Public ZoneIdentifier As String
      Public ZoneNumber As String
      Public NMConnection_Parent As String
      Public ShortName As String
      Public ImageName As String
      Public ImageBytes As String
      Public WidthXMT As String
      Public BreadthYMT As String
      Public ZoneSequence_List As String

      Public Sub New()
        ZoneName = "ZoneName"
        Venue_Parent = "Venue_Parent"
        ZoneIdentifier = "ZoneIdentifier"
        ZoneNumber = "ZoneNumber"
        NMConnection_Parent = "NMConnection_Parent"
        ShortName = "ShortName"
        ImageName = "ImageName"
        ImageBytes = "ImageBytes"
        WidthXMT = "WidthXMT"
        BreadthYMT = "BreadthYMT"
        ZoneSequence_List = "ZoneSequence_List"

      End Sub
    End Class
    Public Shared ReadOnly Property DB As Serv.ZoneSv
      Get
        Return Serv.ZoneSv.Inst
      End Get
    End Property

    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
      Get
        Return NMApp.Settings.Zone
      End Get
    End Property
    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObjwithParent.DisplayField
      Get
        Return Prop.ZoneName
      End Get
    End Property
    ''' <summary>
    ''' Fills the venue link through the display-field interface. CType throws if the object passed
    ''' in is not a Venue.
    ''' </summary>
    Sub SetParent(obj As IPK) Implements IDisplayFieldObjwithParent.SetParent
      _Venue_Parent = CType(obj, Venue)
    End Sub
    ''' <summary>
    ''' True if any of the zone's sequences covers the machine number; False when there are no
    ''' sequences or none match.
    ''' </summary>
    Public Function Contains(MachineNo As Integer) As Boolean
      If ZoneSequence_List IsNot Nothing Then
        For Each zs In ZoneSequence_List
          If zs.Contains(MachineNo) Then Return True
        Next
      End If
      Return False
    End Function
    ''' <summary>
    ''' Does nothing while no venue is linked, so callers should set Venue_Parent first.
    ''' </summary>
    Friend Sub AddtoVenueZoneDict()
      If _Venue_Parent IsNot Nothing Then
        _Venue_Parent.AddtozoneDict(Me)
      End If
    End Sub

    ''' <summary>
    ''' Orders zones by DisplayName using Visual Basic string comparison. DirectCast throws if the
    ''' other object is not a Zone.
    ''' </summary>
    Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
      Dim Item2 As Zone = DirectCast(obj, Zone)
      ' Alphabetic sort. 
      If Me.DisplayName > Item2.DisplayName Then
        Return 1
      ElseIf Me.DisplayName = Item2.DisplayName Then
        Return 0
      Else
        Return -1
      End If
    End Function

    Public ReadOnly Property ParentProperty As String Implements IDisplayFieldObjwithParent.ParentProperty
      Get
        Return Prop.Venue_Parent
      End Get
    End Property
    ''' <summary>
    ''' Get all the zone Sequence Objects that have been allocated an Idetifer (aLl Letter)
    ''' </summary>
    Public Function GetZonesequencedict() As Dictionary(Of String, ZoneSequence)
      ' Sequences with no identifier, whether "" or Nothing, are left out. When two sequences
      ' share an identifier, the one earlier in the list is kept and later ones are ignored.
      Dim ret As New Dictionary(Of String, ZoneSequence)
      If ZoneSequence_List IsNot Nothing Then
        For Each zs In ZoneSequence_List
          If zs.ZSIdentifier <> "" Then
            If Not ret.ContainsKey(zs.ZSIdentifier) Then
              ret.Add(zs.ZSIdentifier, zs)
            End If
          End If
        Next
      End If

      Return ret
    End Function
    Private ReadOnly Property IVenueParent As Venue Implements Interfaces.IZoneParentOBJ.Venue_Parent
      Get
        Return _Venue_Parent
      End Get
    End Property

    ''' <summary>
    ''' A zone is its own zone parent for IZoneParentOBJ, so the getter returns Me and assigned
    ''' values are discarded.
    ''' </summary>
    Public Property Zone_Parent As Zone Implements Interfaces.IZoneParentOBJ.Zone_Parent
      Get
        Return Me
      End Get
      Set(value As Zone)

      End Set
    End Property

    Public ReadOnly Property ZoneId As Integer Implements Interfaces.IZoneParentOBJ.ZoneId
      Get
        Return PrimaryKey
      End Get
    End Property

    ''' <summary>
    ''' Returns 0 when no venue is linked; NMConnectionPk below follows the same rule for the
    ''' connection.
    ''' </summary>
    Public ReadOnly Property Venue_Id As Integer
      Get
        If _Venue_Parent IsNot Nothing Then
          Return _Venue_Parent.PrimaryKey
        Else
          Return 0
        End If
      End Get
    End Property

    Private _DisplaySelected As Boolean


    ''' <summary>
    ''' Setting this raises a change notification, unlike the image properties above.
    ''' </summary>
    Public Property DisplaySelected As Boolean Implements NMApp.Reports.IDisplaySelected.DisplaySelected
      Get
        Return _DisplaySelected
      End Get
      Set(Value As Boolean)
        _DisplaySelected = Value
        OnValueChanged("DisplaySelected")
      End Set
    End Property
    Public ReadOnly Property NMConnectionPk As Integer
      Get
        If _NMConnection_Parent IsNot Nothing Then
          Return _NMConnection_Parent.PrimaryKey
        Else
          Return 0
        End If
      End Get
    End Property
  End Class
End Namespace
