' Lazily created single service for NotifyMachineGroup records, built on NMService. Its query
' methods each start from GetNewJoin. They optionally filter on NFC tag, parent event or null
' columns, join the CMCancel parent and the NMGMachine list, and run the query through
' GetListFromQuery or GetOne. AllowDelete refuses deletion while CMCancelDataDirect reports child
' data for the group.
Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports DORMERIX.Utilities

Namespace Serv
Public Class NotifyMachineGroupSv
    Inherits NMService(Of DAL.OBJ.NotifyMachineGroup)

    Private Shared _inst As NotifyMachineGroupSv

    Public Shared ReadOnly Property Inst() As NotifyMachineGroupSv
        Get
            If _inst Is Nothing Then
                _inst = New NotifyMachineGroupSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As NotifyMachineGroup.XProp
    Private Sub New()
        prop = NotifyMachineGroup.Prop
    End Sub

    Public Function GetNullSetacknowledgeStatewihcancelparent() As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()
        sqldata.InnerJoin(prop.CMCancel_Parent)
        ' The raw condition is qualified with the tab0. alias, so the null test applies to the
        ' group's own column once CMCancel is joined.
        sqldata.Where("tab0." & prop.SetAcknowlegedState & " is null")
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Public Function GetNullTagids() As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()
        ' This is a raw SQL fragment rather than a value comparison, because in SQL a null test
        ' cannot be written as column = value.
        sqldata.Where(prop.NFCTagId & " is null")
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Public Function GetNoParent() As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Public Function ByTagId(Of T As {New, NotifyMachineGroup})(tagid As String) As T
        Dim sqldata = GetNewJoin()
        sqldata.Where(prop.NFCTagId, tagid)
        Return GetOne(sqldata.GetMe)
    End Function
    Public Function ByLocationNoParent(Of T As {New, NotifyMachineGroup})() As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()
        sqldata.OrderAscending(prop.CancelLocation)
        Dim lst As List(Of NotifyMachineGroup) = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    Public Function SampleFunction() As List(Of NotifyMachineGroup)
        Dim lst As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    Public Function ZGetnullParents() As List(Of OBJ.NotifyMachineGroup)
        Return GetNewJoin().Where(prop.CMCancel_Parent, Nothing).GetListFromQuery(Of NotifyMachineGroup)(Me)
    End Function

    Public Function FromEvent(ne As NotifyEvent) As List(Of NotifyMachineGroup)
        Dim lst As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()
        sqldata.Where(prop.NotifyEvent_Parent, ne)
        sqldata.InnerJoin(prop.CMCancel_Parent)
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    Public Function ByName() As List(Of NotifyMachineGroup)
        Dim lst As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()
        sqldata.OrderAscending(prop.GroupName)
        ' Outer joins keep groups that have no CMCancel parent or no machines, unlike the inner
        ' joins in GetChildren(Of t).
        sqldata.OuterJoin(prop.CMCancel_Parent)
        sqldata.OuterJoin(prop.NMGMachine_List)

        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    Public Function GetChildren() As List(Of NotifyMachineGroup)
        Dim lst As List(Of NotifyMachineGroup)
        Dim sqldata = GetNewJoin()

        sqldata.OuterJoin(prop.CMCancel_Parent)
        sqldata.OuterJoin(prop.NMGMachine_List)

        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    Public Function GetChildren(Of t As {New, NotifyMachineGroup})() As List(Of t)
        Dim lst As List(Of t)
        lst = GetNewJoin(Of t)() _
                            .InnerJoin(prop.CMCancel_Parent).TopParent _
                            .InnerJoin(prop.NMGMachine_List).GetListFromQuery(Of NotifyMachineGroup)(Me)

        Return lst
    End Function

    ''' <summary>
    ''' Hook override that adds an inner join to the CMCancel parent to the GetAll query it is
    ''' given, so groups without such a parent are left out of that result.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        sqldata.InnerJoin(prop.CMCancel_Parent)
    End Sub

    Public Overrides Function AllowDelete(obj As OBJ.NotifyMachineGroup) As AllowDBDelete
        ' Deletion is blocked with a message while child data exists; otherwise the base class
        ' decides.
        If CMCancelDataDirect.DB.MachinegroupHaschildren(obj) Then
            Return New AllowDBDelete("You must delete the data associated with this Machine Group first")
        Else
            Return MyBase.AllowDelete(obj)
        End If
    End Function

End Class
End Namespace
