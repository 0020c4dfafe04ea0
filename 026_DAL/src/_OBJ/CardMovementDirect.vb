' Maps the same CardMovements rows as CardMovement, but each property reads and writes the column
' storage of the SqlDirectObject base through GetPropertyValue and SetValue, keyed by column name.
' On top of the stored columns it derives display values: formatted times, a readable status, the
' last machine used and the time spent at a machine. AddToTime and TimeatMachine let a caller walk
' a member's movements in order, passing the previous one each time, to total time across
' back-to-back sessions. Zone values come from the Zone_Parent field, which the caller must set.
Imports NMApp.Misc
Imports NMApp
Imports GPI.Dates
Imports SQLLib
Imports NMApp.Formatting
Imports DAL.Serv


Namespace OBJ
Public Class CardMovementDirect
    Inherits SqlDirectObject
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Public Property MemberGroup_ID As Integer
        Get
            Return CInt(GetPropertyValue(Nothing, "MemberGroup_ID"))
        End Get
        Set(ByVal value As Integer)
            SetValue(value, "MemberGroup_ID")
        End Set
    End Property
    Public Property Zone_ID_In As Integer
        Get
            Return CInt(GetPropertyValue(Nothing, "Zone_ID_In"))
        End Get
        Set(ByVal value As Integer)
            SetValue(value, "Zone_ID_In")
        End Set
    End Property
    ''' <summary>
    ''' Read through CInt with CardInOutStatus.Other as the default when no value is stored, then
    ''' widened back to the enum.
    ''' </summary>
    Public Property MovementStatus As CardInOutStatus
        Get
            Return CInt(GetPropertyValue(CardInOutStatus.Other, "MovementStatus"))
        End Get
        Set(ByVal value As CardInOutStatus)
            SetValue(value, "MovementStatus")
        End Set
    End Property
    Public Property MachineId_Out As String
        Get
            Return CStr(GetPropertyValue(Nothing, "MachineId_Out"))
        End Get
        Set(ByVal value As String)
            SetValue(value, "MachineId_Out")
        End Set
    End Property
    Public Property MachineId_In As String
        Get
            Return CStr(GetPropertyValue(Nothing, "MachineId_In"))
        End Get
        Set(ByVal value As String)
            SetValue(value, "MachineId_In")
        End Set
    End Property
    Public Overridable Property CardInTime As Date
        Get
            Return GetPropertyValue(Nothing, "CardInTime")
        End Get
        Set(ByVal value As Date)
            SetValue(value, "CardInTime")
        End Set
    End Property
    Public Overridable Property MemberId As String
        Get
            Return GetPropertyValue(Nothing, "MemberId")
        End Get
        Set(ByVal value As String)
            SetValue(value, "MemberId")
        End Set
    End Property
    Public Overridable Property MemberName As String
        Get
            Return GetPropertyValue(Nothing, "MemberName")
        End Get
        Set(ByVal value As String)
            SetValue(value, "MemberName")
        End Set
    End Property
    Public Overridable Property CardOutTime As Date
        Get
            Return GetPropertyValue(Nothing, "CardOutTime")
        End Get
        Set(ByVal value As Date)
            SetValue(value, "CardOutTime")
        End Set
    End Property
#Region " External Services "

    Public Shared ReadOnly Property DB As DAL.Serv.CardMovementDirectSv
        Get
            Return DAL.Serv.CardMovementDirectSv.Inst
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CardMovements"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CardMovement_ID"
        End Get
    End Property
    Public Shared ReadOnly Property Srv As DAL.Serv.CardMovementDirectSv
        Get
            Return DAL.Serv.CardMovementDirectSv.Inst
        End Get
    End Property
    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    Public Sub SaveOneProperty(ByVal sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
#End Region
#Region " Object Methods "
    ''' <summary>
    ''' Plain field filled by the caller, not loaded from the row. ZoneName, Zone and Venue read it
    ''' with ?. and so give Nothing while it is unset.
    ''' </summary>
    Public Zone_Parent As Zone
    ''' <summary>
    ''' Keeps a running total across consecutive movements. With no previous movement, ts is reset
    ''' to this movement's time. If the previous movement has an out time and the gap to this
    ''' card-in is more than minutebreak minutes, this movement's time alone is returned and ts is
    ''' left as it was; otherwise this time is added to ts. Example: previous out at 10:00, this in
    ''' at 10:04 and minutebreak 5 give a gap of 4, which is not over 5, so ts grows. A previous
    ''' movement without an out time leaves ts unchanged.
    ''' </summary>
    Public Function AddToTime(ByVal prev As CardMovementDirect, ByRef ts As TimeSpan, ByVal minutebreak As Integer, ByVal dtnow As Date) As TimeSpan
        If prev Is Nothing Then
            ts = TimeatMachine(dtnow)
        Else
            If prev.CardOutTime <> EMPTYDATE Then
                If (CardInTime - prev.CardOutTime).TotalMinutes > minutebreak Then
                    Return TimeatMachine(dtnow)
                End If
                ts += TimeatMachine(dtnow)
            End If
        End If

        Return ts

    End Function
    ''' <summary>
    ''' A closed movement gives out minus in, and an open one measures up to dtnow. Example: in at
    ''' 10:00 with no out time and dtnow 10:30 gives 30 minutes.
    ''' </summary>
    Public Function TimeatMachine(ByVal dtnow As Date) As TimeSpan
        If CardOutTime <> EMPTYDATE Then
            Return CardOutTime - CardInTime
        Else
            Return dtnow - CardInTime
        End If
    End Function
    ''' <summary>
    ''' Prefers the out machine. Under VB string comparison a Nothing MachineId_Out also counts as
    ''' empty, so it falls back to MachineId_In too.
    ''' </summary>
    Public ReadOnly Property LastMachine As String
        Get
            If MachineId_Out <> "" Then
                Return MachineId_Out
            Else
                Return MachineId_In
            End If
        End Get
    End Property

    ''' <summary>
    ''' Replaces underscores in the enum name, so Moved_Machines shows as "Moved Machines".
    ''' </summary>
    Public ReadOnly Property MovementStatusString As String
        Get
            Return MovementStatus.ToString.Replace("_", " ")
        End Get
    End Property
    ''' <summary>
    ''' EMPTYDATE means not recorded and shows as an empty string. Other values are shown day first
    ''' with a 24-hour clock.
    ''' </summary>
    Public ReadOnly Property CardInTimeString As String
        Get
            If CardInTime = EMPTYDATE Then
                Return ""
            Else
                Return Format(CardInTime, "dd/MM/yyyy HH:mm:ss")
            End If
        End Get
    End Property
    Public ReadOnly Property CardOutTimeString As String
        Get
            If CardOutTime = EMPTYDATE Then
                Return ""
            Else
                Return Format(CardOutTime, "dd/MM/yyyy HH:mm:ss")
            End If
        End Get
    End Property
    Public ReadOnly Property ZoneName As String
        Get
            Return Zone_Parent?.DisplayName
        End Get
    End Property
    ''' <summary>
    ''' Measures against the system clock, not a passed-in time, and ignores CardOutTime. Minutes
    ''' are not capped at 59: 75 minutes and 5 seconds gives "75:05", and past 99 minutes the minute
    ''' field simply widens.
    ''' </summary>
    Public ReadOnly Property TimeAtMachineCur As String
        Get
            Dim ts As TimeSpan = Now - CardInTime
            Return Format(Math.Floor(ts.TotalMinutes), "00") & ":" & Format(ts.Seconds, "00")
        End Get
    End Property

    Public ReadOnly Property Zone As String
        Get
            Return Zone_Parent?.DisplayName
        End Get
    End Property
    Public ReadOnly Property Venue As String
        Get
            Return Zone_Parent?.Venue

        End Get
    End Property
#End Region
#Region " Property Class "
    Public Class XProp
        Inherits PropListBase
        Public CardInTime As String = "CardInTime"
        Public MemberId As String = "MemberId"
        Public MemberName As String = "MemberName"
        Public CardOutTime As String = "CardOutTime"
        Public MachineId_In As String = "MachineId_In"
        Public MachineId_Out As String = "MachineId_Out"
        Public MovementStatus As String = "MovementStatus"
        Public Zone_ID_In As String = "Zone_ID_In"
        Public MemberGroup_ID As String = "MemberGroup_ID"
    End Class
#End Region

End Class
End Namespace
