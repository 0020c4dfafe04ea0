Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class MsgScriptSv
  Inherits NMService(Of MsgScript)


#Region "singleton"

  Private Shared _inst As MsgScriptSv
  Public Shared ReadOnly Property Inst() As MsgScriptSv
    Get
      If _inst Is Nothing Then _inst = New MsgScriptSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As MsgScript.XProp = MsgScript.Prop

#End Region

#Region "temporary"

  ''' <summary>
  ''' Left empty, so GetAll for scripts adds no joins or ordering.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    'this may be used to add joins and other things

  End Sub
#End Region


  ''' <summary>
  ''' The query comes from a new script's SqlData with no filter, so it returns every stored script.
  ''' </summary>
  Public Function SampleFunction() As List(Of MsgScript)
    'meant to be an exmample for calling 
    Dim XC As New MsgScript
    Dim joinme As SqlObject.JoinInfo = XC.SqlData

    Return GetListFromQuery(XC.SqlData)
  End Function
End Class
End Namespace
