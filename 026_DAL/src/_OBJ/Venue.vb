' Represents one row of the Venues table as a SqlObject, with table and key names given by
' overrides and a display name bound to the VenueName column. The shared XProp instance supplies
' property names as strings, and DB hands callers the shared VenueSv service instance. Zones
' register themselves through AddtozoneDict, so that ContaisZonePK can later answer membership by
' zone key without walking Zone_List. IsinOpenTime compares a message's receipt time of day with
' the venue's opening window, including windows that run past midnight.
Imports GPI
Imports SQLLib
Imports System.Data.Common
Imports System.ComponentModel.DataAnnotations

Namespace OBJ

  Partial Public Class Venue
    Inherits SqlObject
    Implements IDisplayFieldObject
    ''' <summary>
    ''' Created on first access and then shared by every Venue, so the property-name strings are
    ''' built only once.
    ''' </summary>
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
        Return "Venues"
      End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
      Get
        Return "Venue_ID"
      End Get
    End Property
    Private _ShowClientLogin As Boolean

    Public Property ShowClientLogin As Boolean
      Get
        Return _ShowClientLogin
      End Get
      Set(value As Boolean)
        _ShowClientLogin = value
      End Set
    End Property
    Protected _VenueName As String

    ''' <summary>
    ''' DisplayName and VenueName read and write the same field, and both raise the change
    ''' notification under the column name "VenueName", whichever one the caller sets.
    ''' </summary>
    <Required(ErrorMessage:="Please enter a name"),
    MaxLength(100, ErrorMessage:="The length of the name is beyond the maximum of 100")>
    Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
      Get
        Return _VenueName
      End Get
      Set(value As String)
        _VenueName = value
        OnValueChanged("VenueName")
      End Set
    End Property
    ''' <summary>Column VenueName of the table; the same value as DisplayName.</summary>
    Public Property VenueName As String
      Get
        Return _VenueName
      End Get
      Set(value As String)
        ' Going through DisplayName keeps the change notification in one place.
        DisplayName = value
      End Set
    End Property

    Public Property TimeClosed As Date = GPI.Dates.Standard.EMPTYDATE
    Public Property TimeOpen As Date = GPI.Dates.Standard.EMPTYDATE

    ''' <summary>
    ''' Each field holds its own member's name as text, so callers can refer to columns and
    ''' properties without typing literal strings.
    ''' </summary>
    Public Class XProp
      Inherits PropListBase
      Public VenueName As String
      Public TimeOpen As String
      Public TimeClosed As String
      Public ShowClientLogin As String
      Public Zone_List As String
      Public Sub New()
        VenueName = "VenueName"
        TimeOpen = "TimeOpen"
        TimeClosed = "TimeClosed"
        ShowClientLogin = "ShowClientLogin"
        Zone_List = "Zone_List"
      End Sub
    End Class
    Public Shared ReadOnly Property DB As Serv.VenueSv
      Get
        Return Serv.VenueSv.Inst
      End Get
    End Property
    Public Overridable Property Zone_List As List(Of Zone)
    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
      Get
        Return NMApp.Settings.Venue
      End Get
    End Property
    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
      Get
        Return Prop.VenueName
      End Get
    End Property
    Sub SetParent(obj As IPK) Implements IDisplayFieldObject.SetParent

    End Sub
    ''' <summary>
    ''' Stays Nothing until the first zone registers, and is keyed by the zone's primary key
    ''' converted to Integer.
    ''' </summary>
    Private _zoneDict As Dictionary(Of Integer, Zone)
    Friend Sub AddtozoneDict(zn As Zone)
      If _zoneDict Is Nothing Then
        _zoneDict = New Dictionary(Of Integer, Zone)
      End If
      ' Assigning by index means a zone with a key already present replaces the earlier entry
      ' rather than throwing.
      _zoneDict(CInt(zn.PrimaryKey)) = zn
    End Sub
    Friend Function ContaisZonePK(pk As Integer) As Boolean
      ' Returns False both when no zone has ever registered and when the key is absent.
      Return _zoneDict IsNot Nothing AndAlso _zoneDict.ContainsKey(pk)
    End Function

    ''' <summary>
    ''' Only the time of day is compared, and both ends are exclusive; a message exactly at opening
    ''' or closing time counts as outside.
    ''' </summary>
    Public Function IsinOpenTime(cm As CurrentMessage)
      Select Case TimeOpen.TimeOfDay < TimeClosed.TimeOfDay
        ' Same-day window: with open 09:00 and close 17:00, 12:00 is inside and 18:00 is outside.
        Case True
          If cm.Time_Received.TimeOfDay > TimeOpen.TimeOfDay Then
            If cm.Time_Received.TimeOfDay < TimeClosed.TimeOfDay Then
              Return True
            End If
          End If
        ' Overnight window, or open equal to close: with open 22:00 and close 06:00, both 23:30
        ' and 03:00 are inside and 12:00 is outside.
        Case False
          If cm.Time_Received.TimeOfDay > TimeOpen.TimeOfDay Then
            Return True
          ElseIf cm.Time_Received.TimeOfDay < TimeClosed.TimeOfDay Then
            Return True
          End If
      End Select

      Return False
    End Function

  End Class
End Namespace
