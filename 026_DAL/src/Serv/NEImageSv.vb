' Singleton data service for NEImage rows that adds nothing to the inherited queries, because its
' join hook is left empty.
Imports DAL.OBJ
Imports SQLLib
Namespace Serv
Public Class NEImageSv
  Inherits NMService(Of NEImage)

#Region "singleton"

  Private Shared _inst As NEImageSv
  Public Shared ReadOnly Property Inst() As NEImageSv
    Get
      If _inst Is Nothing Then _inst = New NEImageSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As NEImage.XProp = NEImage.Prop

#End Region

#Region "temporary"

  ''' <summary>
  ''' Whatever query the base passes here is returned with no joins, filters or ordering added.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    'this may be used to add joins and other things

  End Sub
#End Region

End Class
End Namespace
