Imports SQLLib
Imports DAL.OBJ

Namespace Serv

Public Class NMUserUGroupServices
    Inherits NMService(Of NMUserUGroup)

#Region "Singleton implementation"

    Private Shared _inst As NMUserUGroupServices
    ''' <summary>
    ''' Created on first access, then shared.
    ''' </summary>
    Shared ReadOnly Property Inst() As NMUserUGroupServices
        Get
            If _inst Is Nothing Then
                _inst = New NMUserUGroupServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As NMUserUGroup.lProp = NMUserUGroup.Prop
    ''' <summary>
    ''' GetAll inner-joins the group and the user, so links missing either are left out.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
        With sqldata
            .InnerJoin(prop.UserGroup_Parent)
            .InnerJoin(prop.NMUser_Parent)
        End With
    End Sub
    ''' <summary>
    ''' Loads a user's group links with group and user inner-joined; the key filter is attached to
    ''' the user join and uses the given user's primary key.
    ''' </summary>
    Public Function GetNMUserUGroups(nmu As NMUser) As List(Of NMUserUGroup)
        Dim self As New NMUserUGroup
        Dim sql = self.SqlData
        sql.InnerJoin(prop.UserGroup_Parent)
        sql.InnerJoin(prop.NMUser_Parent).Where(prop.PrimaryKey, nmu.PrimaryKey)
        Return GetListFromQuery(self.SqlData)
    End Function

    ''' <summary>
    ''' True when at least one link row is found with the given group's key applied on the group
    ''' join; False when none is found.
    ''' </summary>
    Public Function CheckNMUserUGroups(ug As UserGroup) As Boolean
        Dim self As New NMUserUGroup
        Dim sql = self.SqlData
        sql.InnerJoin(prop.UserGroup_Parent).Where(prop.PrimaryKey, ug.PrimaryKey)
        Dim lst = GetListFromQuery(self.SqlData)
        If lst.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
End Class
End Namespace
