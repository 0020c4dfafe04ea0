Imports DAL.OBJ


Namespace Serv
Public Class DefinitionServices
  Inherits NMService(Of Definition)

#Region "Instance"
  Private Shared _inst As DefinitionServices
  Public Shared ReadOnly Property Inst() As DefinitionServices
    Get
      If _inst Is Nothing Then _inst = New DefinitionServices
      Return _inst
    End Get
  End Property
#End Region

  Private prop As Definition.lProp

  Private Sub New()
    prop = Definition.Prop
  End Sub



  ''' <summary>
  ''' Builds a join for subtype t with no filters or joins of its own and returns every matching t.
  ''' </summary>
  Public Function GetAllOf(Of t As {Definition, New})() As List(Of t)
    Dim qu As SQLLib.SqlObject.JoinInfo(Of t) = GetNewJoin(Of t)()
    Return GetListFromQuery(qu.GetMe)
  End Function

  ''' <summary>
  ''' The inner join plus the equality filter return only definitions of type t whose CMCancel
  ''' parent is cm.
  ''' </summary>
  Public Function ZGetFromCancelParentOf(Of t As {Definition, New})(ByVal cm As CMCancel) As List(Of t)
    Dim qu As SQLLib.SqlObject.JoinInfo(Of t) = GetNewJoin(Of t)()
    qu.InnerJoin(Definition.Prop.CMCancel_Parent)
    qu.Where(Definition.Prop.CMCancel_Parent, cm)
    Return GetListFromQuery(qu.GetMe)

  End Function
  ''' <summary>
  ''' Untyped form of ZGetFromCancelParentOf, returning Definition rather than a subtype.
  ''' </summary>
  Public Function ZGetFromCancelParent(ByVal cm As CMCancel) As List(Of Definition)
    Dim qu As SQLLib.SqlObject.JoinInfo = GetNewJoin()
    qu.InnerJoin(Definition.Prop.CMCancel_Parent)
    qu.Where(Definition.Prop.CMCancel_Parent, cm)
    Return GetListFromQuery(qu.GetMe)

  End Function

  ''' <summary>
  ''' No join is added. The CMCancel parent is compared against Nothing.
  ''' </summary>
  Public Function ZGetNullParents() As List(Of Definition)
    Dim def As New Definition
    def.SqlData.Where(Definition.Prop.CMCancel_Parent, Nothing)
    Return GetListFromQuery(def.SqlData)
  End Function

  ''' <summary>
  ''' Because of this inner join, GetAll drops definitions without a CMCancel parent, which
  ''' ZGetNullParents targets instead.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    sqldata.InnerJoin(Definition.Prop.CMCancel_Parent)
  End Sub
  Public Function GetNonMemberDefinitions() As List(Of Definition)
    Dim obj As New Definition
    obj.SqlData.Where(Definition.Prop.SavetoMember, False)
    Return GetListFromQuery(obj.SqlData)
  End Function

  ''' <summary>
  ''' Uses a raw text condition instead of a property descriptor. The column name inside the string
  ''' must match the table as written.
  ''' </summary>
  Public Function Getdeliberatefail() As List(Of Definition)
    Dim defs As New Definition()
    defs.SqlData.Where("deliberateFail = true")
    Return GetListFromQuery(defs.SqlData)
  End Function
End Class
End Namespace
