' Lazily created single service that lists CompBehaviour records, optionally restricted to one
' parent CompBehaviourType. Each query method starts from GetNewJoin, adds a filter or an inner
' join to the parent type, sorts by SName, and hands the built query to GetListFromQuery.
Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient

Namespace Serv
Public Class CompBehavioursSv
    Inherits NMService(Of DAL.OBJ.CompBehaviour)

    Private Shared _inst As CompBehavioursSv

    Public Shared ReadOnly Property Inst() As CompBehavioursSv
        Get
            If _inst Is Nothing Then
                _inst = New CompBehavioursSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As CompBehaviour.XProp
    Private Sub New()
        prop = CompBehaviour.Prop
    End Sub

    Public Function WithParent() As List(Of CompBehaviour)
        Dim sqldata = GetNewJoin()
        ' The inner join drops behaviours that have no matching parent type.
        sqldata.InnerJoin(prop.CompBehaviourType_Parent)
        sqldata.OrderAscending(prop.SName)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Public Function SampleFunction() As List(Of CompBehaviour)
        Dim lst As List(Of CompBehaviour)
        Dim sqldata = GetNewJoin()
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

    Public Function fromParent(combht As CompBehaviourType) As List(Of CompBehaviour)
        Dim sqldata = GetNewJoin()
        sqldata.Where(prop.CompBehaviourType_Parent, combht)
        sqldata.InnerJoin(prop.CompBehaviourType_Parent)
        sqldata.OrderAscending(prop.SName)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Public Function FromParentpk(Of t As {New, CompBehaviour})(typepk As Integer) As List(Of t)
        Dim sqldata = GetNewJoin(Of t)()
        With sqldata.InnerJoin(prop.CompBehaviourType_Parent)
            ' This Where sits inside the parent join, so typepk is matched against the parent
            ' type's primary key rather than against the behaviour's own key.
            .Where(prop.PrimaryKey, typepk)
        End With
        sqldata.OrderAscending(prop.SName)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

End Class
End Namespace
