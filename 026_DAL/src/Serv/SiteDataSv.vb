' Service for SiteData rows, reached through the shared Inst. SaveObject simply defers to the base
' save.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject
Imports NMApp.Sensors

Namespace Serv

Public Class SiteDataSv : Inherits NMService(Of SiteData)
    Private Shared [_inst] As SiteDataSv
    Dim prop As SiteData.XProp = DAL.OBJ.SiteData.Prop

    Public Shared ReadOnly Property [Inst]() As SiteDataSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New SiteDataSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ''' <summary>
    ''' A new join from GetNewJoin with no filters or ordering is run as is. The result is every
    ''' SiteData row.
    ''' </summary>
    Function SampleFunction() As List(Of SiteData)

        Dim anas As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        Return GetListFromQuery(anas.GetMe)

    End Function

    Overrides Function SaveObject(obj As SiteData) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

End Class
End Namespace
