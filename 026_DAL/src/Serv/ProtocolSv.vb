' Singleton data service for Protocol rows. Its only addition to the inherited behaviour is a join
' hook that sorts by protocol name.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class ProtocolSv
  Inherits NMService(Of Protocol)


#Region "singleton"

  Private Shared _inst As ProtocolSv
  Public Shared ReadOnly Property Inst() As ProtocolSv
    Get
      If _inst Is Nothing Then _inst = New ProtocolSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As Protocol.XProp = Protocol.Prop

#End Region

  ''' <summary>
  ''' Whatever query the base passes here comes back sorted by ProtocolName ascending, with no joins
  ''' added.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    'this may be used to add joins and other things
    With sqldata
      .OrderAscending(prop.ProtocolName)
    End With

  End Sub
End Class
End Namespace
