Imports DAL.OBJ

Namespace Serv
Public Class DBSourceConnectionServices
  Inherits NMService(Of DBSourceConnection)



  ''' <summary>
  ''' Created on first access to Inst and then shared by every caller of Inst, since the constructor
  ''' is private.
  ''' </summary>
  Private Shared _inst As DBSourceConnectionServices
  Public Shared ReadOnly Property Inst() As DBSourceConnectionServices
    Get
      If _inst Is Nothing Then _inst = New DBSourceConnectionServices
      Return _inst
    End Get
  End Property

  Private prop As DBSourceConnection.lProp

  Private Sub New()
    prop = DBSourceConnection.Prop
  End Sub

  ''' <summary>
  ''' An inner join means GetAll leaves out any DBSourceConnection whose NMConnection parent row is
  ''' missing.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
    sqldata.InnerJoin(prop.NMConnection_Parent)
  End Sub


  ''' <summary>
  ''' The parent NMConnection is saved first. If that save fails, this method returns False and
  ''' never saves the DBSourceConnection.
  ''' </summary>
  Public Overrides Function SaveObject(ByVal obj As DBSourceConnection) As Boolean
    If Not NMConnectionSv.Inst.SaveObject(obj.NMConnection_Parent) Then Return False
    Return MyBase.SaveObject(obj)
  End Function

  ''' <summary>
  ''' Matches this record's own primary key against the NMConnection's key, so a row is found only
  ''' when the two keys are equal.
  ''' </summary>
  Public Function GetDBSourceConnection(ByVal nmcon As NMConnection) As DBSourceConnection
    Dim obj As New DBSourceConnection
    obj.SqlData.InnerJoin(prop.NMConnection_Parent).Where(prop.PrimaryKey, nmcon.PrimaryKey)
    Return GetOne(obj.SqlData)
  End Function

End Class
End Namespace
