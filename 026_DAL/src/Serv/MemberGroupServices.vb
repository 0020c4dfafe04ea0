' One shared service for member groups; AddToGetAll orders by GroupName, and two queries return
' either all groups by name or only those with FirstCardCheck set.
Imports SQLLib
Namespace Serv
Public Class MemberGroupServices
    Inherits NMService(Of OBJ.MemberGroup)
    'implement singleton
    Private Shared _inst As MemberGroupServices
    Private prop As OBJ.MemberGroup.lProp = OBJ.MemberGroup.Prop

    Public Shared ReadOnly Property Inst() As MemberGroupServices
        Get
            If _inst Is Nothing Then
                _inst = New MemberGroupServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        sqldata.OrderAscending(prop.GroupName)
    End Sub
    ''' <summary>
    ''' Every group ordered by GroupName, with no joins or filter.
    ''' </summary>
    Public Function GetMemberGroupsZones() As List(Of OBJ.MemberGroup)
        Dim tmpmg As New OBJ.MemberGroup
        Dim sqlmg = tmpmg.SqlData
        sqlmg.OrderAscending(prop.GroupName)

        Return GetListFromQuery(tmpmg.SqlData)
    End Function
    ''' <summary>
    ''' Only groups whose FirstCardCheck is True, in whatever order the database returns them.
    ''' </summary>
    Public Function GetTiersFirstCard() As List(Of OBJ.MemberGroup)
        Dim tmpmg As New OBJ.MemberGroup
        Dim sqlmg = tmpmg.SqlData
        sqlmg.Where(prop.FirstCardCheck, True)

        Return GetListFromQuery(tmpmg.SqlData)
    End Function
End Class
End Namespace
