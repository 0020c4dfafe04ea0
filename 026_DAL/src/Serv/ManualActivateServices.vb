Imports DAL.OBJ

Namespace Serv
Public Class ManualActivateServices
  Inherits NMService(Of ManualActivate)


#Region "Instance"
  Private Shared _inst As ManualActivateServices
  Public Shared ReadOnly Property Inst() As ManualActivateServices
    Get
      If _inst Is Nothing Then _inst = New ManualActivateServices
      Return _inst
    End Get
  End Property
  Private Sub New()
    prop = ManualActivate.Prop
  End Sub
#End Region

  Private prop As ManualActivate.lProp

  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    ' The inner join leaves ManualActivate records without a Zone parent out of GetAll.
    sqldata.InnerJoin(prop.Zone_Parent)

  End Sub

  ''' <summary>
  ''' The result of the SqlData call on the next line is discarded. The query adds no filter or join
  ''' of its own.
  ''' </summary>
  Public Function SampleFunction() As List(Of ManualActivate)
    Dim obj As New ManualActivate()
    obj.SqlData()
    Return GetListFromQuery(obj.SqlData)
  End Function

End Class
End Namespace
