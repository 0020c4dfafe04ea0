' Provides data access for machines belonging to a notify machine group. One read finds a single
' machine by group and machine id, and another lists every machine in a group. The default
' all-rows read is left as the base service defines it.
Imports DAL.OBJ

Namespace Serv
Public Class NMGMachineSv
  Inherits NMService(Of NMGMachine)

#Region " Singleton "
  Private Shared _inst As NMGMachineSv
  Public Shared ReadOnly Property Inst() As NMGMachineSv
    Get
      If _inst Is Nothing Then _inst = New NMGMachineSv
      Return _inst
    End Get
  End Property
#End Region

  Private Sub New() : End Sub

  Private prop As NMGMachine.XProp = NMGMachine.Prop

  ''' <summary>
  ''' Filters on both the owning group and the machine id, and returns the single row that GetOne
  ''' gives back for that query.
  ''' </summary>
  Public Function ZFromgroupandId(ByVal ng As NotifyMachineGroup, ByVal mchid As Integer) As NMGMachine

    Dim ji = GetNewJoin()
    ji.Where(prop.NotifyMachineGroup_Parent, ng)
    ji.Where(prop.MachineId, mchid)

    Return GetOne(ji.GetMe)
  End Function

  Public Function Fromgroup(ByVal ng As NotifyMachineGroup) As List(Of NMGMachine)
    Dim ji = GetNewJoin()
    ji.Where(prop.NotifyMachineGroup_Parent, ng)
    Return GetListFromQuery(ji.GetMe)
  End Function

  ''' <summary>
  ''' Only calls the base version, adding no joins or ordering to the default all-rows read.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
    MyBase.AddToGetAll(sqldata)
  End Sub
End Class
End Namespace
