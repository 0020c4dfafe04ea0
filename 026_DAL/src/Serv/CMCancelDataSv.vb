' Query service for CMCancelData rows, created once on first read of the shared Inst.
' SampleFunction runs an unfiltered join and returns every row it loads.
Namespace Serv
Public Class CMCancelDataSv
  Inherits NMService(Of DAL.OBJ.CMCancelData)

#Region "Singleton Code"
  Private Shared _inst As CMCancelDataSv

  Public Shared ReadOnly Property Inst As CMCancelDataSv
    Get
      If _inst Is Nothing Then
        _inst = New CMCancelDataSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region
  Private prop As OBJ.CMCancelData.XProp = OBJ.CMCancelData.Prop

  Public Function SampleFunction() As List(Of DAL.OBJ.CMCancelData)
    Dim sqlData = GetNewJoin()

    Return GetListFromQuery(sqlData.GetMe)

  End Function

End Class
End Namespace
