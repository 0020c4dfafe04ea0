' Query service for CMCancelDataDirect rows, reached through the lazily created shared Inst. Each
' method starts a fresh join from GetNewJoin, adds its conditions and runs it with
' GetListFromQuery. Column references come from CMCancelData's property set.
Namespace Serv
Public Class CMCancelDataDirectSv
  Inherits NMService(Of DAL.OBJ.CMCancelDataDirect)

#Region "Singleton Code"
  Private Shared _inst As CMCancelDataDirectSv

  Public Shared ReadOnly Property Inst As CMCancelDataDirectSv
    Get
      If _inst Is Nothing Then
        _inst = New CMCancelDataDirectSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region

  Private prop As OBJ.CMCancelData.XProp = OBJ.CMCancelData.Prop

  Public Function SampleFunction() As List(Of DAL.OBJ.CMCancelDataDirect)
    Dim sqlData = GetNewJoin()

    Return GetListFromQuery(sqlData.GetMe)

  End Function

  ''' <summary>
  ''' Both bounds are inclusive, so a row whose CancelDate equals dtstart or dtend is returned.
  ''' </summary>
  Public Function ZGetFromDates(dtstart As DateTime, dtend As DateTime) As List(Of DAL.OBJ.CMCancelDataDirect)
    Dim sqlData = GetNewJoin()
    sqlData.WhereGreaterorEqual(prop.CancelDate, dtstart)
    sqlData.WhereLessorEqual(prop.CancelDate, dtend)
    Return GetListFromQuery(sqlData.GetMe)
  End Function

  ''' <summary>
  ''' Loads every matching row and returns True when at least one exists. The CMCancel variant below
  ''' is the check CMCancelSv.AllowDelete calls through CMCancelDataDirect.DB.
  ''' </summary>
  Public Function MachinegroupHaschildren(mg As OBJ.NotifyMachineGroup) As Boolean
    With GetNewJoin()
      .Where(prop.NotifyMachineGroup_ID, mg.PrimaryKey)
      Return GetListFromQuery(.GetMe).Count > 0
    End With
  End Function

  Public Function CMCancelHaschildren(cmc As OBJ.CMCancel) As Boolean
    With GetNewJoin()
      .Where(prop.CMCancel_ID, cmc.PrimaryKey)
      Return GetListFromQuery(.GetMe).Count > 0
    End With
  End Function
End Class
End Namespace
