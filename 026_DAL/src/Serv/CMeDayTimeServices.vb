' Single shared service for CMeDayTime records.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMeDayTimeServices
    Inherits NMService(Of CMeDayTime)
    Private Shared _inst As CMeDayTimeServices
    Dim prop As CMeDayTime.lProp
    Public Shared ReadOnly Property Inst() As CMeDayTimeServices
        Get
            If _inst Is Nothing Then
                _inst = New CMeDayTimeServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CMeDayTime.Prop
    End Sub

    ''' <summary>
    ''' Sorts the given query by Day, then by StartTime within each Day.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.Day)
            .OrderAscending(prop.StartTime)
        End With

    End Sub
    Public Function SampleFunction() As List(Of CMeDayTime)
        Dim obj As New CMeDayTime
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function
    Public Function GetAllexceptPublic() As List(Of CMeDayTime)
        Dim obj As New CMeDayTime
        ' Excludes only rows whose Day equals 7; all other rows are returned.
        obj.SqlData.WhereNotEqual(prop.Day, 7)
        Return GetListFromQuery(obj.SqlData)
    End Function
End Class

End Namespace
