' Provides data access for records of alerts sent to members, with a read that keeps only records
' joined to an alert.
Imports DAL.OBJ

Namespace Serv
Public Class MemberAlertsSentSv
  Inherits NMService(Of MemberAlertsSent)

#Region " Singleton "
  Private Shared _inst As MemberAlertsSentSv
  Public Shared ReadOnly Property Inst() As MemberAlertsSentSv
    Get
      If _inst Is Nothing Then _inst = New MemberAlertsSentSv
      Return _inst
    End Get
  End Property
#End Region

  Private Sub New() : End Sub


  Private prop As MemberAlertsSent.XProp = MemberAlertsSent.Prop


  '' '---------- This is a sample function of how to get specific information from the DB
  Public Function SampleFunction() As List(Of MemberAlertsSent)
    ' Adds no join or filter to the new query before reading the list.
    Dim sqo = Me.GetNewJoin

    Return Me.GetListFromQuery(sqo.GetMe)
  End Function

  Public Function alertparents() As List(Of MemberAlertsSent)
    Dim jinfo = GetNewJoin()

    ' The inner join drops records that have no matching alert.
    jinfo.InnerJoin(prop.Alert_Parent)
    Return GetListFromQuery(jinfo.GetMe)
  End Function

End Class
End Namespace
