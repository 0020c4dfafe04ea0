' Singleton data service for PassThroughFilter rows and their optional parent NMConnection. The
' queries differ in join kind and in the IsSelbeNorFilter flag. The join hook uses an outer join,
' so filters without a connection are kept. The other list methods use inner joins and return only
' connected filters, while the single lookups return the first match or Nothing.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class PassThroughFilterSv
  Inherits NMService(Of PassThroughFilter)


#Region "singleton"

  Private Shared _inst As PassThroughFilterSv
  Public Shared ReadOnly Property Inst() As PassThroughFilterSv
    Get
      If _inst Is Nothing Then _inst = New PassThroughFilterSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As PassThroughFilter.XProp = PassThroughFilter.Prop

#End Region


  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    With sqldata
      .OuterJoin(prop.NMConnection_Parent)

    End With
  End Sub

  ''' <summary>
  ''' Uses an inner join with no other filter, so it returns every filter that has a connection,
  ''' whatever its IsSelbeNorFilter value.
  ''' </summary>
  Public Function GetPassthroughFilters() As List(Of PassThroughFilter)
    Dim ptf As New PassThroughFilter
    With ptf.SqlData
      With .InnerJoin(prop.NMConnection_Parent)
      End With
    End With
    Dim lst As List(Of PassThroughFilter) = GetListFromQuery(ptf.SqlData)
    Return lst
  End Function
  ''' <summary>
  ''' The key test runs on the connection join against nmc's key. With no match, the function ends
  ''' without Return and yields Nothing.
  ''' </summary>
  Public Function GetPassthroughFilter(nmc As NMConnection) As PassThroughFilter
    Dim ptf As New PassThroughFilter
    With ptf.SqlData
      With .InnerJoin(prop.NMConnection_Parent)
        .Where(prop.PrimaryKey, nmc.PrimaryKey)

      End With
    End With
    Dim lst As List(Of PassThroughFilter) = GetListFromQuery(ptf.SqlData)
    If lst.Count > 0 Then Return lst(0)

  End Function

  ''' <summary>
  ''' There is no join here, so the flagged filter is found even when it has no connection. If
  ''' several filters are flagged, the first returned row wins.
  ''' </summary>
  Public Function GetSelbenorPassthroughFilter() As PassThroughFilter
    Dim ptf As New PassThroughFilter
    With ptf.SqlData
      .Where(prop.IsSelbeNorFilter, True)
    End With

    Dim lst As List(Of PassThroughFilter) = GetListFromQuery(ptf.SqlData)
    If lst.Count > 0 Then Return lst(0)
  End Function

  ''' <summary>
  ''' Returns the unflagged filters, but the inner join also drops unflagged filters that have no
  ''' connection.
  ''' </summary>
  Public Function GetNonSelbenorPassthroughFilters() As List(Of PassThroughFilter)
    Dim ptf As New PassThroughFilter
    With ptf.SqlData
      .InnerJoin(prop.NMConnection_Parent)
      .Where(prop.IsSelbeNorFilter, False)
    End With

    Dim lst As List(Of PassThroughFilter) = GetListFromQuery(ptf.SqlData)
    Return lst
  End Function
End Class
End Namespace
