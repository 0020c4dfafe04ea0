Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient

Namespace Serv
''' <summary>
''' Singleton service for CardMovementDirect queries; each method builds a join with GetNewJoin,
''' adds ordering and filters, then runs it through GetListFromQuery or GetOne.
''' </summary>
Public Class CardMovementDirectSv
    Inherits NMService(Of DAL.OBJ.CardMovementDirect)

    Private Shared _inst As CardMovementDirectSv

    Public Shared ReadOnly Property Inst() As CardMovementDirectSv
        Get
            ' The instance is created on first access and reused afterwards; since the constructor
            ' is private, Inst is the only way to obtain one.
            If _inst Is Nothing Then
                _inst = New CardMovementDirectSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As CardMovementDirect.XProp
    Private Sub New()
        ' Cached property descriptors that name the columns used for ordering and filtering in
        ' every query below.
        prop = CardMovementDirect.Prop
    End Sub

    Public Function SampleFunction() As List(Of CardMovementDirect)
        Dim lst As List(Of CardMovementDirect)
        ' No filter or ordering is added, so every row from the join is returned in whatever order
        ' the query yields.
        Dim sqldata = GetNewJoin()
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    Public Function GetAllOkorIncomplete() As List(Of CardMovementDirect)
        Dim lst As List(Of CardMovementDirect)
        Dim sqldata = GetNewJoin()
        sqldata.OrderAscending(prop.PrimaryKey)
        ' Relies on CardInOutStatus order: every status numerically at or above okIN is included,
        ' so reordering the enum changes this result.
        sqldata.WhereGreaterorEqual(prop.MovementStatus, NMApp.Misc.CardInOutStatus.okIN)
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function
    Public Function GetAllCardIns() As List(Of CardMovementDirect)
        Dim lst As List(Of CardMovementDirect)
        Dim sqldata = GetNewJoin()
        sqldata.OrderAscending(prop.PrimaryKey)
        ' Exact match on okIN, unlike GetAllOkorIncomplete, which also takes every higher status;
        ' rows come back by ascending primary key.
        sqldata.Where(prop.MovementStatus, NMApp.Misc.CardInOutStatus.okIN)
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    ''' <summary>
    ''' Newest-first ordering with GetOne yields the okIN movement with the highest key for this
    ''' member.
    ''' </summary>
    Public Function ByMemberId(Of t As {New, CardMovementDirect})(memberid As String) As t
        ' The type parameter lets callers receive a CardMovementDirect subclass built from the
        ' same join.
        Dim sqldata = GetNewJoin(Of t)()
        sqldata.OrderDescending(prop.PrimaryKey)
        sqldata.Where(prop.MemberId, memberid)
        sqldata.Where(prop.MovementStatus, NMApp.Misc.CardInOutStatus.okIN)
        Return GetOne(sqldata.GetMe())
    End Function

End Class
End Namespace
