' Singleton data service for PagerConSetting rows together with their parent NMConnection. The
' join hook limits results to connections whose Target is Pager and also joins the connection's
' CPSetting parent. Both lookups return the first matching row, or Nothing when the query comes
' back empty.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class PagerConSettingSv
  Inherits NMService(Of PagerConSetting)


#Region "singleton"

  Private Shared _inst As PagerConSettingSv
  Public Shared ReadOnly Property Inst() As PagerConSettingSv
    Get
      If _inst Is Nothing Then _inst = New PagerConSettingSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As PagerConSetting.XProp = PagerConSetting.Prop

#End Region


  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)

    With sqldata
      With .InnerJoin(prop.NMConnection_Parent)
        ' Both joins are inner, so a setting is left out if it has no pager connection or if its
        ' connection has no CPSetting parent.
        .Where(NMConnection.Prop.Target, ConnectionTargets.Pager)

        With .InnerJoin(NMConnection.Prop.CPSetting_Parent)

        End With
      End With

    End With
  End Sub

  Public Function GetPagerConSettingParent(pgs As PagerConSetting) As PagerConSetting
    Dim pc As New PagerConSetting
    With pc.SqlData
      .Where(prop.PrimaryKey, pgs.PrimaryKey)
      With .InnerJoin(prop.NMConnection_Parent)

      End With
    End With
    ' A Function that ends without Return yields Nothing, which is what callers get when no row
    ' matches pgs's key.
    Dim li As IList = (GetListFromQuery(pc.SqlData))
    If li.Count > 0 Then Return li(0)

  End Function
  Public Function GetPagerConSetting(nmc As NMConnection) As PagerConSetting
    Dim pgs As New PagerConSetting
    With pgs.SqlData
      With .InnerJoin(prop.NMConnection_Parent)
        ' The key test is issued on the connection join and compares the key named by
        ' prop.PrimaryKey with nmc's key.
        .Where(prop.PrimaryKey, nmc.PrimaryKey)

      End With
    End With
    Dim li As IList = (GetListFromQuery(pgs.SqlData))
    If li.Count > 0 Then Return li(0)

  End Function

End Class
End Namespace
