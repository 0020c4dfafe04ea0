' Query service for CMCancelWaiting rows behind a lazily created shared Inst. SampleFunction
' returns every row from an unfiltered join.
Namespace Serv
Public Class CMCancelWaitingSv
  Inherits NMService(Of DAL.OBJ.CMCancelWaiting)

#Region "Singleton Code"
  Private Shared _inst As CMCancelWaitingSv

  Public Shared ReadOnly Property Inst As CMCancelWaitingSv
    Get
      If _inst Is Nothing Then
        _inst = New CMCancelWaitingSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region
  Private prop As OBJ.CMCancelWaiting.XProp = OBJ.CMCancelWaiting.Prop

  Public Function SampleFunction() As List(Of DAL.OBJ.CMCancelWaiting)
    Dim sqlData = GetNewJoin()

    Return GetListFromQuery(sqlData.GetMe)

  End Function

End Class
End Namespace
