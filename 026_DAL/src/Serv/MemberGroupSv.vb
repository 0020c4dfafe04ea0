' Service for MemberGroup records behind a lazily created shared Inst. Its queries sort by
' GroupName or filter on FirstCardCheck.
Namespace Serv
Public Class MemberGroupSv
  Inherits NMService(Of DAL.OBJ.MemberGroup)

#Region "Singleton Code"
  Private Shared _inst As MemberGroupSv

  Public Shared ReadOnly Property Inst As MemberGroupSv
    Get
      If _inst Is Nothing Then
        _inst = New MemberGroupSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region

  Private prop As OBJ.MemberGroup.XProp = OBJ.MemberGroup.Prop

  ''' <summary>
  ''' Makes the base GetAll return groups sorted by GroupName in ascending order.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    With sqldata
      .OrderAscending(prop.GroupName)
    End With
  End Sub
#Region "Parents & Children of MemberGroup for Service"

#End Region

#Region "Service Functions"
  ''' <summary>
  ''' Adds no filter or join, so it returns every group ordered by GroupName.
  ''' </summary>
  Public Function GetMemberGroupsZones() As List(Of DAL.OBJ.MemberGroup)
    Dim mg As OBJ.MemberGroup = New OBJ.MemberGroup

    With mg.SqlData
      .OrderAscending(prop.GroupName)
    End With

    Return GetListFromQuery(mg.SqlData)

  End Function


  ''' <summary>
  ''' Returns only groups whose FirstCardCheck is True, in the order the query yields them.
  ''' </summary>
  Public Function GetTiersFirstCard() As List(Of DAL.OBJ.MemberGroup)
    Dim mg As OBJ.MemberGroup = New OBJ.MemberGroup

    With mg.SqlData
      .Where(prop.FirstCardCheck, True)
    End With

    Return GetListFromQuery(mg.SqlData)
  End Function
#End Region
End Class

End Namespace
