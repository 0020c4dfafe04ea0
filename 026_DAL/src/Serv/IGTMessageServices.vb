Imports DAL.OBJ

Namespace Serv
Public Class IGTMessageServices
  Inherits NMService(Of IGTMessage)

  Private Shared _inst As IGTMessageServices
  Private prop As IGTMessage.lProp

  ''' <summary>
  ''' The public constructor allows instances besides the shared Inst.
  ''' </summary>
  Public Sub New()
    prop = IGTMessage.Prop
  End Sub

  Public Shared ReadOnly Property Inst() As IGTMessageServices
    Get
      If _inst Is Nothing Then _inst = New IGTMessageServices
      Return _inst
    End Get
  End Property

  ''' <summary>
  ''' GetAll results are ordered by primary key, ascending.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    sqldata.OrderAscending(prop.PrimaryKey)
  End Sub

End Class
End Namespace
