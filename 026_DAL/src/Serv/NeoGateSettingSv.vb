' Singleton data service for NeoGateSetting rows, each joined to its parent NMConnection. Lookups
' build a fresh query on a new NeoGateSetting's SqlData, join the connection and return a single
' row. The update method writes a new CurrentSendingID through an action query instead of loading
' and saving an object.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class NeoGateSettingSv
    Inherits NMService(Of NeoGateSetting)


#Region "singleton"

    Private Shared _inst As NeoGateSettingSv
    Public Shared ReadOnly Property Inst() As NeoGateSettingSv
        Get
            If _inst Is Nothing Then _inst = New NeoGateSettingSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Private prop As NeoGateSetting.XProp = NeoGateSetting.Prop

#End Region

#Region "temporary"

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        'this may be used to add joins and other things

        sqldata.InnerJoin(prop.NMConnection_Parent)

    End Sub
#End Region
    ''' <summary>
    ''' Filters on the connection parent equal to nmcon. Because the join is inner, a setting
    ''' without a connection is never returned.
    ''' </summary>
    Public Function GetNeoGate(nmcon As NMConnection) As NeoGateSetting
        Dim ng As New NeoGateSetting
        Dim jn As SqlObject.JoinInfo = ng.SqlData
        jn.InnerJoin(prop.NMConnection_Parent)
        jn.Where(prop.NMConnection_Parent, nmcon)
        Return GetOne(ng.SqlData)

    End Function
    ''' <summary>
    ''' No Where is added here, so the update carries only the new CurrentSendingID value and no row
    ''' filter of its own.
    ''' </summary>
    Public Sub UpdateCurrentSendingID(sendid As Integer)
        Dim ng As New NeoGateSetting
        Dim jn As SqlObject.JoinInfo = ng.SqlData
        jn.AddUpdate(prop.CurrentSendingID, sendid)
        ' Clearing jn drops only this local variable; the query passed on is read again from
        ' ng.SqlData.
        jn = Nothing
        PerformActionQuery(ng.SqlData, SqlObject.JoinInfo.queryTypes.Update)
    End Sub

    ''' <summary>
    ''' Returns whichever single row the base lookup yields among settings that have a connection;
    ''' no filter or ordering decides which one.
    ''' </summary>
    Public Function GetOneNmconParent() As NeoGateSetting
        Dim ng As New NeoGateSetting
        Dim jn As SqlObject.JoinInfo = ng.SqlData
        jn.InnerJoin(prop.NMConnection_Parent)
        Return GetOne(ng.SqlData)
    End Function
End Class
End Namespace
