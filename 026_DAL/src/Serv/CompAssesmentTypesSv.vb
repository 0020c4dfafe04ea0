' Provides a single, lazily created service for CompAssesmentType records on top of the generic
' NMService query methods; SampleFunction runs an unfiltered join from GetNewJoin and returns
' every row as a list.
Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient

Namespace Serv
Public Class CompAssesmentTypesSv
    Inherits NMService(Of DAL.OBJ.CompAssesmentType)

    Private Shared _inst As CompAssesmentTypesSv

    Public Shared ReadOnly Property Inst() As CompAssesmentTypesSv
        Get
            If _inst Is Nothing Then
                _inst = New CompAssesmentTypesSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As CompAssesmentType.XProp
    ''' <summary>
    ''' The constructor is private, so Inst is the only way to obtain the service.
    ''' </summary>
    Private Sub New()
        prop = CompAssesmentType.Prop
    End Sub

    Public Function SampleFunction() As List(Of CompAssesmentType)
        Dim lst As List(Of CompAssesmentType)
        Dim sqldata = GetNewJoin()
        lst = GetListFromQuery(sqldata.GetMe)
        Return lst
    End Function

End Class
End Namespace
