' Lazily creates one shared service that reads CMRemove rows together with their parent records
' and deletes rows by current message. Each method starts from a fresh query object, adds joins or
' filters to it, and passes it to the inherited list or action-query helpers.
Imports DAL.OBJ
Imports SQLLib

Namespace Serv
''' <summary>
''' Singleton class to access data for the CMRemove class (OBJ.CMRemove)
''' </summary>
Public Class CMRemoveServices
    Inherits NMService(Of OBJ.CMRemove)

    Private Shared _inst As CMRemoveServices
    Private prop As OBJ.CMRemove.lProp

    Public Shared ReadOnly Property Inst As CMRemoveServices
        Get
            ' Built on first access; every later call returns the same instance.
            If _inst Is Nothing Then _inst = New CMRemoveServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CMRemove.Prop
    End Sub

    ''' <summary>
    ''' The cancel join is chained, so each row's cancel record also brings in its notify machine
    ''' group; outer joins keep rows that have no parent.
    ''' </summary>
    Public Function GetAllOf(Of t As {CMRemove, New})() As List(Of t)
        Dim qu = GetNewJoin(Of t)()
        qu.OuterJoin(prop.CurrentMessage_Parent)
        qu.OuterJoin(prop.CMCancel_Parent).OuterJoin(CMCancel.Prop.NotifyMachineGroup_Parent)
        qu.OuterJoin(prop.Definition_Parent)
        Return GetListFromQuery(qu.GetMe)
    End Function

    ''' <summary>
    ''' Hook override that adds outer joins to the current message and cancel parents onto the query
    ''' it is given.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.CurrentMessage_Parent)
            .OuterJoin(prop.CMCancel_Parent)
        End With
    End Sub
    ''' <summary>
    ''' Builds a delete that only removes rows whose current-message parent matches cm.
    ''' </summary>
    Public Sub DeleteFromCurrentMessage(ByVal cm As CurrentMessage)
        Dim sx As New CMRemove
        Dim sdt = sx.SqlData
        sdt.QueryType = SqlObject.JoinInfo.queryTypes.Delete
        sdt.Where(prop.CurrentMessage_Parent, cm)
        PerformActionQuery(sx.SqlData, SqlObject.JoinInfo.queryTypes.Delete)
    End Sub
    Public Function testFail()

        Dim cc As New CMRemove
        cc.SqlData.AddUpdate("testcol", Nothing)
        PerformActionQuery(cc.SqlData, SqlObject.JoinInfo.queryTypes.Update)
    End Function
End Class
End Namespace
