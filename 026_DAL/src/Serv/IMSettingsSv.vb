Namespace Serv
Public Class IMSettingsSv
    Inherits NMService(Of OBJ.IMSettings)

    Private Shared _inst As IMSettingsSv
    Private prop As OBJ.IMSettings.XProp = OBJ.IMSettings.Prop

    Public Shared ReadOnly Property Inst As IMSettingsSv
        Get
            If _inst Is Nothing Then _inst = New IMSettingsSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    ''' <summary>
    ''' The inner join keeps only settings that are linked to a connection, and the key filter
    ''' inside the join narrows them to nmcon's. nmcon must not be Nothing, because its PrimaryKey
    ''' is read directly.
    ''' </summary>
    Public Function GetOneFromConParent(nmcon As OBJ.NMConnection) As OBJ.IMSettings
        Dim obj As New OBJ.IMSettings
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        With sqldata
            With .InnerJoin(prop.NMConnection_Parent)
                .Where(prop.PrimaryKey, nmcon.PrimaryKey)
            End With
        End With
        Return GetOne(obj.SqlData)
    End Function

    ''' <summary>
    ''' Returns one settings row that has a connection parent, with the connection brought along by
    ''' the join. No order is set, so when several rows qualify, the one returned is whatever GetOne
    ''' picks.
    ''' </summary>
    Public Function GetOneandConParent() As OBJ.IMSettings
        Dim obj As New OBJ.IMSettings
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        With sqldata
            .InnerJoin(prop.NMConnection_Parent)
        End With
        Return GetOne(obj.SqlData)
    End Function
End Class
End Namespace
