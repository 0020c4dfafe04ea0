' Service for CMRemove records that loads them with their parent objects and deletes them by
' CurrentMessage. Queries are built on JoinInfo objects, taken either from GetNewJoin or from a
' new CMRemove's SqlData. They are then handed to GetListFromQuery or PerformActionQuery.
Namespace Serv
Public Class CMRemoveSv
  Inherits NMService(Of DAL.OBJ.CMRemove)

#Region "Singleton Code"
  Private Shared _inst As CMRemoveSv

  Public Shared ReadOnly Property Inst As CMRemoveSv
    Get
      If _inst Is Nothing Then
        _inst = New CMRemoveSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region
  Private prop As OBJ.CMRemove.XProp = OBJ.CMRemove.Prop


#Region "Functions for Parents and Children of CMRemove"
  Public Function GetAllOf(Of t As {New, DAL.OBJ.CMRemove})() As List(Of t)
    Dim sqldata As SQLLib.SqlObject.JoinInfo(Of t) = GetNewJoin(Of t)()
    sqldata.OuterJoin(prop.CurrentMessage_Parent)
    ' The machine group is joined beneath the CMCancel join, so it is reached through each
    ' record's CMCancel parent.
    With sqldata.OuterJoin(prop.CMCancel_Parent)
      .OuterJoin(OBJ.CMCancel.Prop.NotifyMachineGroup_Parent)
    End With
    sqldata.OuterJoin(prop.Definition_Parent)


    Return GetListFromQuery(sqldata.GetMe)
  End Function
#End Region

#Region "Service Functions"
  ''' <summary>
  ''' Adds the CurrentMessage and CMCancel parents to the base GetAll query. The Definition parent
  ''' and the machine group are joined only by GetAllOf.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    With sqldata
      .OuterJoin(prop.CurrentMessage_Parent)
      .OuterJoin(prop.CMCancel_Parent)
    End With
  End Sub

  ''' <summary>
  ''' Deletes every CMRemove whose CurrentMessage parent matches cm. The query type is set on the
  ''' join and is also passed to PerformActionQuery.
  ''' </summary>
  Public Sub DeleteFromCurrentMessage(cm As OBJ.CurrentMessage)
    Dim obj As OBJ.CMRemove = New OBJ.CMRemove
    With obj.SqlData
      .QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.Delete
      .Where(prop.CurrentMessage_Parent, cm)
      PerformActionQuery(obj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)
    End With
  End Sub

  ''' <summary>
  ''' Runs an Update query through PerformActionQuery that sets the testcol column to Nothing.
  ''' </summary>
  Public Function testFail()
    Dim cmr As OBJ.CMRemove = New OBJ.CMRemove
    With cmr.SqlData
      .AddUpdate("testcol", Nothing)
      PerformActionQuery(cmr.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)

    End With
  End Function
#End Region

End Class
End Namespace
