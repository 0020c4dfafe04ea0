' Service for CMCancel records that guards deletion and loads records with related parents and
' lists. AllowDelete consults the CMCancelDataDirect child check before deferring to the base
' rule. The load methods build outer joins, so records lacking a machine group, machines or
' definitions are still returned.
Namespace Serv
Public Class CMCancelSv
  Inherits NMService(Of DAL.OBJ.CMCancel)

#Region "Singleton Code"
  Private Shared _inst As CMCancelSv

  Public Shared ReadOnly Property Inst As CMCancelSv
    Get
      If _inst Is Nothing Then
        _inst = New CMCancelSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region
  Private prop As OBJ.CMCancel.XProp = OBJ.CMCancel.Prop

  ''' <summary>
  ''' Refuses deletion while any CMCancelDataDirect row refers to this record. Otherwise the base
  ''' service decides.
  ''' </summary>
  Public Overrides Function AllowDelete(obj As OBJ.CMCancel) As DORMERIX.Utilities.AllowDBDelete
    If DAL.OBJ.CMCancelDataDirect.DB.CMCancelHaschildren(obj) Then
      Return New DORMERIX.Utilities.AllowDBDelete("You must delete the data associated with this close call type first")
    Else
      Return MyBase.AllowDelete(obj)
    End If
  End Function

  Public Function ZGetwithmachinegroup() As List(Of DAL.OBJ.CMCancel)
    Return GetNewJoin.OuterJoin(prop.NotifyMachineGroup_Parent).GetListFromQuery(Of OBJ.CMCancel)(Me)
  End Function

  Public Function ZGetChildren(Of t As {New, DAL.OBJ.CMCancel})() As List(Of t)
    Return GetNewJoin(Of t)().OuterJoin(prop.NotifyMachineGroup_Parent).OuterJoin(OBJ.NotifyMachineGroup.Prop.NMGMachine_List).GetListFromQuery(Of OBJ.CMCancel)(Me)
  End Function

  Public Function GetChildrenandDefs(Of t As {New, DAL.OBJ.CMCancel})() As List(Of t)
    ' Parent.Parent climbs back up from the machine-list join to the CMCancel level, so
    ' Definition_List is joined onto CMCancel rather than onto the machines.
    Return GetNewJoin(Of t)().OuterJoin(prop.NotifyMachineGroup_Parent).OuterJoin(OBJ.NotifyMachineGroup.Prop.NMGMachine_List).Parent.Parent.OuterJoin(prop.Definition_List).GetListFromQuery(Of OBJ.CMCancel)(Me)
  End Function

  ''' <summary>
  ''' Returns the first loaded record whose Definition_List holds at least one item, or Nothing if
  ''' none does. Which record counts as first follows the order of the query result.
  ''' </summary>
  Public Function ZGetwithdef(Of t As {New, DAL.OBJ.CMCancel})() As OBJ.CMCancel
    Dim cmc As OBJ.CMCancel = Nothing
    Dim lst As IList = GetNewJoin(Of t)().OuterJoin(prop.Definition_List).GetListFromQuery(Of OBJ.CMCancel)(Me)
    For Each o In lst
      With CType(o, t)
        If .Definition_List IsNot Nothing Then
          If .Definition_List.Count > 0 Then
            cmc = CType(o, t)
            Exit For
          End If
        End If
      End With
    Next

    Return cmc
  End Function


End Class
End Namespace
