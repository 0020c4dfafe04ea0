' Represents one row of the CardMovements table, a record of a member's card going into and out of
' a machine, and writes it through the shared CardMovementSv instance. A card-in either fills an
' existing record with SetCardInSave, which saves only the in-side columns, or inserts a whole new
' record with CreateNewcardInSave. A card-out either closes a record with SetCardOutSave, which
' saves three columns, or inserts an out-only record with CreateNewCardOutOnlMvtSave. The nested
' XProp supplies the column-name strings that the partial saves pass to the service.
Imports SQLLib
Imports DORMERIX
Imports GPI.Dates
Imports DAL.Serv
Imports NMApp.Misc

Namespace OBJ
Public Class CardMovement
    Inherits SqlObject
    ''' <summary>
    ''' Created on the first read of Prop and then shared by every caller. Its fields are the column
    ''' names that the partial-save calls below pass to the service.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Public Property MemberGroup_ID As Integer
    Public Property Zone_ID_In As Integer
    Public Property MovementStatus As CardInOutStatus = CardInOutStatus.Other
    ''' <summary>
    ''' Both machine ids start as empty strings. When no card-in machine was recorded,
    ''' SetCardOutSave therefore compares the out machine with "" rather than with Nothing.
    ''' </summary>
    Public Property MachineId_Out As String = ""
    Public Property MachineId_In As String = ""
    Protected _CardInTime As Date = EMPTYDATE
    Protected _MemberId As String
    Protected _MemberName As String
    Protected _CardOutTime As Date = EMPTYDATE
    Public Sub New()
        MyBase.New()
    End Sub
    Public Overridable Property CardInTime As Date
        Get
            Return _CardInTime
        End Get
        Set(ByVal value As Date)
            _CardInTime = value
        End Set
    End Property
    Public Overridable Property MemberId As String
        Get
            Return _MemberId
        End Get
        Set(ByVal value As String)
            _MemberId = value
        End Set
    End Property
    Public Overridable Property MemberName As String
        Get
            Return _MemberName
        End Get
        Set(ByVal value As String)
            _MemberName = value
        End Set
    End Property
    Public Overridable Property CardOutTime As Date
        Get
            Return _CardOutTime
        End Get
        Set(ByVal value As Date)
            _CardOutTime = value
        End Set
    End Property
#Region " External Services "
    ''' <summary>
    ''' DB and Srv both return the same CardMovementSv instance.
    ''' </summary>
    Public Shared ReadOnly Property DB As DAL.Serv.CardMovementSv
        Get
            Return DAL.Serv.CardMovementSv.Inst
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
    Public Shared ReadOnly Property Srv As DAL.Serv.CardMovementSv
        Get
            Return DAL.Serv.CardMovementSv.Inst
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
    ''' Sets the status by comparing the out machine with the card-in machine. The same id gives
    ''' Path1, and a different one gives Moved_Machines, including when the in-machine is still "".
    ''' Only CardOutTime, MachineId_Out and MovementStatus are written, so the in-side columns
    ''' already in the row stay as they are.
    ''' </summary>
    Public Sub SetCardOutSave(ByVal dtnow As Date, ByVal machineidout As String)
        Me.CardOutTime = dtnow
        Me.MachineId_Out = machineidout
        If Me.MachineId_Out = Me.MachineId_In Then
            Me.MovementStatus = CardInOutStatus.Path1
        Else
            Me.MovementStatus = CardInOutStatus.Moved_Machines
        End If
        Srv.SaveObjectThreeProperties(Me, CardMovement.Prop.CardOutTime, CardMovement.Prop.MachineId_Out, CardMovement.Prop.MovementStatus)
    End Sub
    ''' <summary>
    ''' Copies member, machine, zone and group from the message and marks the record StillPresent.
    ''' The save names seven in-side columns and leaves the out-side columns untouched.
    ''' </summary>
    Public Sub SetCardInSave(ByVal cm As CurrentMessage, ByVal dtnow As Date)
        Me.CardInTime = dtnow
        Me.MemberId = cm.Memberid
        Me.MemberName = cm.MemberName
        Me.MachineId_In = cm.Machine_IDString
        Me.MovementStatus = CardInOutStatus.StillPresent
        Me.Zone_ID_In = cm.ZoneId
        Me.MemberGroup_ID = cm.MemberGroupId
        With CardMovement.Prop
            Srv.SaveObjectwithProps(Me, .CardInTime, .MemberId, .MemberName, .MachineId_In, .MovementStatus, .Zone_ID_In, .MemberGroup_ID)
        End With
    End Sub
    ''' <summary>
    ''' Inserts a record that has only the out side. CardInTime keeps EMPTYDATE and MachineId_In
    ''' keeps "", and the status Fresh_OffLine_Mvmt sets it apart from records that began with a
    ''' card-in. The whole object is saved.
    ''' </summary>
    Public Shared Sub CreateNewCardOutOnlMvtSave(ByVal dtnow As Date, ByVal cm As CurrentMessage)
        Dim cmv As New CardMovement
        cmv.CardOutTime = dtnow
        cmv.MemberId = cm.Memberid
        cmv.MemberName = cm.MemberName
        cmv.MachineId_Out = cm.Machine_IDString
        cmv.MovementStatus = CardInOutStatus.Fresh_OffLine_Mvmt
        cmv.Zone_ID_In = cm.ZoneId
        cmv.MemberGroup_ID = cm.MemberGroupId
        cmv.SaveMe()
    End Sub
    ''' <summary>
    ''' Inserts a full new record with status Other rather than StillPresent. CardOutTime stays
    ''' EMPTYDATE until a card-out updates the record.
    ''' </summary>
    Public Shared Sub CreateNewcardInSave(ByVal dtnow As Date, ByVal cm As CurrentMessage)
        Dim cmv As New CardMovement
        cmv.CardInTime = dtnow
        cmv.MemberId = cm.Memberid
        cmv.MemberName = cm.MemberName
        cmv.MachineId_In = cm.Machine_IDString
        cmv.MovementStatus = CardInOutStatus.Other
        cmv.Zone_ID_In = cm.ZoneId
        cmv.MemberGroup_ID = cm.MemberGroupId
        cmv.SaveMe()
    End Sub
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
