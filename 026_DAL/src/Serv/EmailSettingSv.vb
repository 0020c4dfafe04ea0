' Reads email setting records through one shared service instance. Each query is built on the
' SqlData of a fresh EmailSetting and read back with GetListFromQuery. Report settings are the
' ones with no connection parent. Alert settings and the keyed lookup inner-join the connection,
' so records without one are left out.
Namespace Serv
Public Class EmailSettingSv
    Inherits NMService(Of OBJ.EmailSetting)
    Private Shared _inst As EmailSettingSv
    Public Shared ReadOnly Property Inst() As EmailSettingSv
        Get
            ' Created on first access and reused after that; the private constructor stops other
            ' code from creating more instances.
            If _inst Is Nothing Then _inst = New EmailSettingSv
            Return _inst
        End Get
    End Property
    Dim prop As OBJ.EmailSetting.XProp = OBJ.EmailSetting.Prop
    Private Sub New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    ''' <summary>
    ''' Returns the first match only, or Nothing when no report setting exists.
    ''' </summary>
    Public Function GetEmailReportsettings() As OBJ.EmailSetting
        Dim obj As New OBJ.EmailSetting
        With obj.SqlData
            .Where(prop.NMConnection_Parent, Nothing)
            .Where(prop.SettingType, NMApp.Misc.EmailSettingType.Reports)
            Dim lst = GetListFromQuery(obj.SqlData)
            If lst.Count > 0 Then Return lst(0)
        End With
        Return Nothing
    End Function

    Protected Function GetEmailsettings() As List(Of OBJ.EmailSetting)
        Dim obj As New OBJ.EmailSetting

        With obj.SqlData
            .InnerJoin(prop.NMConnection_Parent)
            .Where(prop.SettingType, NMApp.Misc.EmailSettingType.Alert)
            Return GetListFromQuery(obj.SqlData)
        End With

    End Function
    Public Function GetOneAndConParent(nmpk As Integer) As OBJ.EmailSetting
        Dim obj As New OBJ.EmailSetting
        With obj.SqlData
            ' Because this is an inner join, a setting with no connection parent yields Nothing
            ' even when the key exists.
            With .InnerJoin(prop.NMConnection_Parent)
                .Where(prop.PrimaryKey, nmpk)

            End With
            Dim lst = GetListFromQuery(obj.SqlData)
            If lst.Count > 0 Then Return lst(0)
        End With
        Return Nothing
    End Function
End Class
End Namespace
