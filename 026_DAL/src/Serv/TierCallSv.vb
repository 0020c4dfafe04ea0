' Service for tier call rows, reached through the shared Inst. Lookups filter by member id with
' Top(1), and Clearall empties the table. AddToGetAll makes the base class's get-all calls include
' the member group.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject
Imports NMApp

Namespace Serv

Public Class TierCallSv : Inherits NMService(Of TierCall)
    Private Shared [_inst] As TierCallSv
    Dim prop As TierCall.XProp = DAL.OBJ.TierCall.Prop

    Public Shared ReadOnly Property [Inst]() As TierCallSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New TierCallSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The member group is joined as an inner join. Tier calls without a group are dropped from
    ''' get-all results.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo) ' derived services can override this to autmatically have additional tables like parents childs. etc
        With sqldata
            .InnerJoin(prop.MemberGroup_Parent)
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when no TierCall row has this member id.
    ''' </summary>
    Function IsFirstMemberCall(memberid As String) As Boolean
        Dim tc As New TierCall
        With tc.SqlData
            .Top(1)
            .Where(prop.Memberid, memberid)
            Dim lst As List(Of TierCall) = Me.GetListFromQuery(tc.SqlData)
            If lst.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End With
    End Function
    ''' <summary>
    ''' Only one row is fetched, and no order is set. When several incomplete calls exist for the
    ''' member, which one comes back is not fixed.
    ''' </summary>
    Function FindIncompleteFirstMemberCall(memberid As String) As TierCall
        Dim tc As New TierCall
        With tc.SqlData
            .Top(1)
            .Where(prop.Memberid, memberid)
            .Where(prop.IsComplete, False)

            Dim tcs As List(Of TierCall) = Me.GetListFromQuery(tc.SqlData)
            If tcs.Count > 0 Then
                Return tcs.Item(0)
            Else
                Return Nothing
            End If
        End With
    End Function
    ''' <summary>
    ''' No Where is added, so the delete removes every TierCall row.
    ''' </summary>
    Sub Clearall()
        Dim tc As New TierCall
        With tc.SqlData
            .QueryType = JoinInfo.queryTypes.Delete
        End With
        PerformActionQuery(tc.SqlData, JoinInfo.queryTypes.Delete)
    End Sub


End Class


End Namespace
