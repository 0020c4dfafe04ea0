Namespace Serv
''' <summary>
''' Query helpers for card movement rows: each lookup starts from GetNewJoin, adds its filters and
''' passes the query to the base GetOne or GetListFromQuery.
''' </summary>
Public Class CardMovementSv
    Inherits NMService(Of OBJ.CardMovement)
    ''' <summary>
    ''' Shared instance returned by Inst; since the constructor is private, Inst is the only way to
    ''' get one from outside the class.
    ''' </summary>
    Private Shared _inst As CardMovementSv
    ''' <summary>
    ''' Property descriptors that name the columns used in the filters below.
    ''' </summary>
    Private prop As OBJ.CardMovement.XProp = OBJ.CardMovement.Prop

    Public Shared ReadOnly Property Inst As CardMovementSv
        Get
            ' The instance is built on first access, and later calls return that same object.
            If _inst Is Nothing Then _inst = New CardMovementSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns every movement from a join that has no filters.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.CardMovement)
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        Return GetListFromQuery(sqldata.GetMe)

    End Function
    ''' <summary>
    ''' Finds the open card-in at a given reader: no card-out recorded yet (CardOutTime holds the
    ''' empty-date marker) and a status still of InCardNotProcessed. Top(1) with descending
    ''' CardInTime keeps only the newest match, so older open rows at the same reader are passed
    ''' over.
    ''' </summary>
    Public Function GetbyMachineId(machineid As String) As OBJ.CardMovement
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With sqldata
            .Top(1)
            .Where(prop.MachineId_In, machineid)
            .Where(prop.CardOutTime, GPI.Dates.Standard.EMPTYDATE)
            .Where(prop.MovementStatus, NMApp.Misc.CardInOutStatus.InCardNotProcessed)
            .OrderDescending(prop.CardInTime)
        End With
        Return GetOne(sqldata.GetMe)
    End Function
    ''' <summary>
    ''' Uses the same filters as GetbyMachineId but keys on the member, so it finds the member's
    ''' newest unprocessed open card-in at any reader.
    ''' </summary>
    Public Function GetbyMemberId(memberid As String) As OBJ.CardMovement
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With sqldata
            .Top(1)
            .Where(prop.MemberId, memberid)
            .Where(prop.CardOutTime, GPI.Dates.Standard.EMPTYDATE)
            .Where(prop.MovementStatus, NMApp.Misc.CardInOutStatus.InCardNotProcessed)
            .OrderDescending(prop.CardInTime)
        End With
        Return GetOne(sqldata.GetMe)
    End Function

    ''' <summary>
    ''' Newest open card-in for this member at this reader. Status is not filtered, so an already
    ''' processed movement that still lacks a card-out time can also be returned.
    ''' </summary>
    Public Function GetLastCardinMovement(memberid As String, machineid As String) As OBJ.CardMovement
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With sqldata
            .Top(1)
            .Where(prop.MemberId, memberid)
            .Where(prop.CardOutTime, GPI.Dates.Standard.EMPTYDATE)
            .Where(prop.MachineId_In, machineid)
            .OrderDescending(prop.CardInTime)
        End With
        Return GetOne(sqldata.GetMe)
    End Function

    ''' <summary>
    ''' Finds the most recent close-only movement (CardInTime = empty) for this member at this
    ''' reader, with CardOutTime at or after afterTime.
    ''' </summary>
    Public Function GetLastOutMovement(memberid As String, machineid As String, afterTime As Date) As OBJ.CardMovement
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With sqldata
            .Top(1)
            .Where(prop.MemberId, memberid)
            ' The empty-date marker in CardInTime is what separates close-only rows from normal
            ' in/out pairs.
            .Where(prop.CardInTime, GPI.Dates.Standard.EMPTYDATE)
            .Where(prop.MachineId_Out, machineid)
            ' The bound is inclusive: a card-out at exactly afterTime still matches.
            .WhereGreaterorEqual(prop.CardOutTime, afterTime)
            .OrderDescending(prop.CardOutTime)
        End With
        Return GetOne(sqldata.GetMe)
    End Function

    ''' <summary>
    ''' Most recent movement with a CardInTime for the member, regardless of machine.
    ''' </summary>
    Public Function GetLastmvtByMemberid(memberid As String) As OBJ.CardMovement
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With sqldata
            .Top(1)
            .Where(prop.MemberId, memberid)
            ' Excluding the empty-date marker skips the close-only rows that GetLastOutMovement
            ' looks for.
            .WhereNotEqual(prop.CardInTime, GPI.Dates.Standard.EMPTYDATE)
            .OrderDescending(prop.CardInTime)
        End With
        Return GetOne(sqldata.GetMe)
    End Function
End Class
End Namespace
