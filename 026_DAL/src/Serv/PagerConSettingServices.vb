' Loads pager connection settings together with their connection, through a single instance
' created on first use.
Namespace Serv
Public Class PagerConSettingServices : Inherits NMService(Of OBJ.PagerConSetting)

    Private Shared _inst As PagerConSettingServices
    Private prop As DAL.OBJ.PagerConSetting.lProp
    Public Shared ReadOnly Property Inst As PagerConSettingServices
        Get
            If _inst Is Nothing Then _inst = New PagerConSettingServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.PagerConSetting.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        ' Restricts the get-all query to settings whose connection targets CME, and also loads
        ' that connection's CPSetting parent.
        With sqldata.InnerJoin(prop.NMConnection_Parent)
            .Where(OBJ.NMConnection.Prop.Target, NMApp.ConnectionTargets.CME)
            .InnerJoin(OBJ.NMConnection.Prop.CPSetting_Parent)

        End With
    End Sub
    ''' <summary>
    ''' Reloads the setting with the same primary key together with its connection; returns the
    ''' first match, or Nothing when none is found.
    ''' </summary>
    Public Function GetPagerConSettingParent(pgs As OBJ.PagerConSetting) As OBJ.PagerConSetting
        Dim pgs2 As New OBJ.PagerConSetting
        With pgs2.SqlData()
            .Where(prop.PrimaryKey, pgs.PrimaryKey)
            .InnerJoin(prop.NMConnection_Parent)
        End With

        Dim lst = GetListFromQuery(pgs2.SqlData)
        If lst.Count > 0 Then Return lst(0)
        Return Nothing
    End Function

    Public Function GetPagerConSetting(nmc As OBJ.NMConnection) As OBJ.PagerConSetting
        Dim pcs As New OBJ.PagerConSetting
        ' The setting's primary key is matched against the connection's key, so this finds the
        ' setting that shares its key with nmc; it returns Nothing when none does.
        pcs.SqlData.InnerJoin(prop.NMConnection_Parent).Where(prop.PrimaryKey, nmc.PrimaryKey)
        Dim lst = GetListFromQuery(pcs.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        End If
        Return Nothing
    End Function

End Class
End Namespace
