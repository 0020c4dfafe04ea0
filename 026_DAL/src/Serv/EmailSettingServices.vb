Imports DAL.OBJ

Namespace Serv
Public Class EmailSettingServices
  Inherits NMService(Of EmailSetting)

#Region "Instance"
  Private Shared _inst As EmailSettingServices
  Public Shared ReadOnly Property Inst() As EmailSettingServices
    Get
      If _inst Is Nothing Then _inst = New EmailSettingServices
      Return _inst
    End Get
  End Property
  ''' <summary>
  ''' Sets prop for the queries below. Members sit outside the constructor's region, but their order
  ''' in the class has no effect.
  ''' </summary>
  Private Sub New()
    prop = EmailSetting.Prop
  End Sub
#End Region

  Private prop As EmailSetting.lProp

  ''' <summary>
  ''' Empty override: GetAll adds no join or ordering for email settings.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

  End Sub

  ''' <summary>
  ''' The report master setting is the ReportMaster-type row with no NMConnection parent. The first
  ''' match is returned, or Nothing when none exists.
  ''' </summary>
  Public Function GetEmailReportsettings() As EmailSetting
    Dim qobj As New EmailSetting
    Dim qu As SQLLib.SqlObject.JoinInfo = qobj.SqlData
    qu.Where(prop.NMConnection_Parent, Nothing)
    qu.Where(prop.SettingType, NMApp.Misc.EmailSettingType.ReportMaster)

    Dim lst As List(Of EmailSetting) = GetListFromQuery(qobj.SqlData)
    If lst.Count > 0 Then Return lst(0)
    Return Nothing
  End Function

  ''' <summary>
  ''' Only Messaging-type settings that have an NMConnection parent are returned, because of the
  ''' inner join.
  ''' </summary>
  Protected Function GetEmailsettings() As List(Of EmailSetting)
    Dim obj As New EmailSetting
    Dim qu As SQLLib.SqlObject.JoinInfo = obj.SqlData
    qu.InnerJoin(prop.NMConnection_Parent)
    qu.Where(prop.SettingType, NMApp.Misc.EmailSettingType.Messaging)
    Return GetListFromQuery(obj.SqlData)
  End Function

  ''' <summary>
  ''' nmpk is compared with the EmailSetting's own primary key, with the parent connection joined.
  ''' The result is the first match or Nothing.
  ''' </summary>
  Public Function GetOneAndConParent(nmpk As Integer) As EmailSetting
    Dim obj As New EmailSetting
    obj.SqlData.InnerJoin(prop.NMConnection_Parent).Where(prop.PrimaryKey, nmpk)
    Dim lst As List(Of EmailSetting) = GetListFromQuery(obj.SqlData)
    If lst.Count > 0 Then Return lst(0)
    Return Nothing
  End Function
End Class
End Namespace
