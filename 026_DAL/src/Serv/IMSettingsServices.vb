Imports DAL.OBJ

Namespace Serv
Public Class IMSettingsServices
  Inherits NMService(Of IMSettings)



#Region "Instance"
  Private Shared _inst As IMSettingsServices
  Public Shared ReadOnly Property Inst() As IMSettingsServices
    Get
      If _inst Is Nothing Then _inst = New IMSettingsServices
      Return _inst
    End Get
  End Property
  Private Sub New()
    prop = IMSettings.Prop
  End Sub
#End Region

  Private prop As IMSettings.lProp


  ''' <summary>
  ''' Empty override: GetAll adds no join.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

  End Sub

  ''' <summary>
  ''' The IMSettings primary key is matched against the connection's key, with the NMConnection
  ''' parent inner-joined.
  ''' </summary>
  Public Function GetOneFromConParent(ByVal nmcon As NMConnection) As IMSettings
    Dim obj As New IMSettings
    obj.SqlData.InnerJoin(prop.NMConnection_Parent).Where(prop.PrimaryKey, nmcon.PrimaryKey)
    Return GetOne(obj.SqlData)
  End Function

  ''' <summary>
  ''' No filter is added, so which joined row comes back depends on GetOne.
  ''' </summary>
  Public Function GetOneandConParent() As IMSettings
    Dim obj As New IMSettings
    obj.SqlData.InnerJoin(prop.NMConnection_Parent)

    Return GetOne(obj.SqlData)
  End Function
End Class
End Namespace
