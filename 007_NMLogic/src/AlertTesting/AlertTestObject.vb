Imports DAL
Imports SQLLib

Namespace AlertTesting
''' <summary>
''' Groups a notification event, an alert, a zone and its sequence, a machine and a member group
''' into one record that can be copied as a whole.
''' </summary>
Public Class AlertTestObject

    Public Property NotifyEvent As OBJ.NotifyEvent
    Public Property Alert As OBJ.Alert
    Public Property Zone As OBJ.Zone
    Public Property ZoneSequence As OBJ.ZoneSequence
    Public Property MachineId As Integer
    ''' <summary>
    ''' Set separately from MachineId; nothing here keeps the two in step, so callers must set both.
    ''' </summary>
    Public Property macineIdString As String
    Public Property MemberName As String
    Public Property MemberGroup As OBJ.MemberGroup

    Public ReadOnly Property GetTableName As String
        Get
            Return ""
        End Get

    End Property

    Public ReadOnly Property PrimaryKeyName As String
        Get
            Return ""
        End Get

    End Property

    ''' <summary>
    ''' Overwrites all eight properties of an existing target with this object's values, so the
    ''' target's previous values are lost.
    ''' </summary>
    Public Sub DBCopymeToTarget(TargetObj As SQLLib.Common.IDbCloneable)
        ' Does nothing when the target is not an AlertTestObject.
        Dim ato As AlertTestObject = TryCast(TargetObj, AlertTestObject)
        ' A Nothing target also fails the TryCast, so it is ignored without an error.
        If ato IsNot Nothing Then
            ato.NotifyEvent = NotifyEvent
            ato.Alert = Alert
            ato.Zone = Zone
            ato.ZoneSequence = ZoneSequence
            ato.MachineId = MachineId
            ato.macineIdString = macineIdString
            ato.MemberName = MemberName
            ato.MemberGroup = MemberGroup

        End If

    End Sub

    ''' <summary>
    ''' Copies the same eight properties as DBCopymeToTarget. When a property is added, both lists
    ''' must be updated together.
    ''' </summary>
    Public Function DBCloneMe() As Common.IDbCloneable
        ' Fills a fresh instance instead of a caller-supplied one, so the result is always a new
        ' AlertTestObject.
        Dim ato As New AlertTestObject
        ato.NotifyEvent = NotifyEvent
        ato.Alert = Alert
        ato.Zone = Zone
        ato.ZoneSequence = ZoneSequence
        ato.MachineId = MachineId
        ato.macineIdString = macineIdString
        ato.MemberName = MemberName
        ato.MemberGroup = MemberGroup
        Return DirectCast(ato, Common.IDbCloneable)
    End Function
End Class
End Namespace
