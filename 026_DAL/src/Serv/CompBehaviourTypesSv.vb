' Lazily created single service for CompBehaviourType records built on NMService. GetAllByNameOF
' builds the join for a caller-chosen subtype t, sorts it by TypeName and returns the list typed
' as Object, so callers must cast it.
Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient

Namespace Serv
Public Class CompBehaviourTypesSv
    Inherits NMService(Of DAL.OBJ.CompBehaviourType)

    Private Shared _inst As CompBehaviourTypesSv

    Public Shared ReadOnly Property Inst() As CompBehaviourTypesSv
        Get
            ' The instance is created on the first access to Inst and reused afterwards; the
            ' private constructor leaves this as the only entry point.
            If _inst Is Nothing Then
                _inst = New CompBehaviourTypesSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As CompBehaviourType.XProp
    Private Sub New()
        prop = CompBehaviourType.Prop
    End Sub

    Public Function GetAllByNameOF(Of t As {New, CompBehaviourType})() As Object
        Dim sqldata = GetNewJoin(Of t)()
        sqldata.OrderAscending(prop.TypeName)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Public Function SampleFunction() As List(Of CompBehaviourType)
        Dim lst As List(Of CompBehaviourType)
        Dim sqldata = GetNewJoin()
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

End Class
End Namespace
