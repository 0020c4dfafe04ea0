' Manages UserAvailCM link rows, each tying a UserAvailable to a CurrentMessage. The base GetAll
' inner-joins both parents. Three delete methods remove links by the pair, by the user side or by
' the message side. Each delete builds a fresh JoinInfo, marks it DeleteData, adds its filters and
' runs it through PerformActionQuery.
Imports DORMERIX.Utilities
Namespace Serv
Public Class UserAvailCMServices
    Inherits NMService(Of OBJ.UserAvailCM)
    Private Shared _inst As UserAvailCMServices
    Public Shared ReadOnly Property Inst() As UserAvailCMServices
        Get
            If _inst Is Nothing Then
                _inst = New UserAvailCMServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.UserAvailCM.lProp
    Private Sub New()
        prop = OBJ.UserAvailCM.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

        With sqldata
            ' Inner joins on both parents drop any link whose user or message row is missing.
            .InnerJoin(prop.UserAvailable_Parent)
            .InnerJoin(prop.CurrentMessage_Parent)
        End With
    End Sub


    Public Sub DeletAllFrom(ua As OBJ.UserAvailable, cm As OBJ.CurrentMessage)
        Dim dataobj As New OBJ.UserAvailCM
        Dim sqldata = dataobj.SqlData
        sqldata.QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData
        ' The two Where calls combine, so only links matching both this UserAvailable and this
        ' CurrentMessage are deleted.
        sqldata.Where(prop.UserAvailable_Parent, ua)
        sqldata.Where(prop.CurrentMessage_Parent, cm)
        PerformActionQuery(dataobj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData)
    End Sub

    Public Sub DeletAllFromUA(UA As OBJ.UserAvailable)
        Dim uadobj As New OBJ.UserAvailCM
        Dim uaqd = uadobj.SqlData
        uaqd.QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData
        ' Filters on the user side only, removing every message link of this UserAvailable.
        uaqd.Where(prop.UserAvailable_Parent, UA)
        PerformActionQuery(uadobj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData)
    End Sub

    Public Sub DeleteAllFromCM(ByVal cm As OBJ.CurrentMessage)
        Dim cmdobj As New OBJ.UserAvailCM
        Dim cmqd = cmdobj.SqlData
        cmqd.QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData
        ' Filters on the message side only, removing every user link of this CurrentMessage.
        cmqd.Where(prop.CurrentMessage_Parent, cm)
        PerformActionQuery(cmdobj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData)
    End Sub

    Public Overrides Function SaveObject(obj As OBJ.UserAvailCM) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

End Class
End Namespace
