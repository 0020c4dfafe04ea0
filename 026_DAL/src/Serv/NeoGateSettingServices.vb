Imports SQLLib
Imports DAL.OBJ

Namespace Serv

Public Class NeoGateSettingServices
    Inherits NMService(Of NeoGateSetting)

#Region "Singleton implementation"

    Private Shared _inst As NeoGateSettingServices
    ''' <summary>
    ''' Built on first read and reused.
    ''' </summary>
    Shared ReadOnly Property Inst() As NeoGateSettingServices
        Get
            If _inst Is Nothing Then
                _inst = New NeoGateSettingServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As NeoGateSetting.lProp = NeoGateSetting.Prop
    ''' <summary>
    ''' GetAll inner-joins each setting's connection.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
        sqldata.InnerJoin(prop.NMConnection_Parent)
    End Sub


    ''' <summary>
    ''' Returns the one setting whose parent connection equals nmcon, through the base GetOne.
    ''' </summary>
    Public Function GetNeoGate(nmcon As NMConnection) As NeoGateSetting
        Dim self As New NeoGateSetting
        Dim sql = self.SqlData
        sql.InnerJoin(prop.NMConnection_Parent)
        sql.Where(prop.NMConnection_Parent, nmcon)
        Return GetOne(self.SqlData)
    End Function

    ''' <summary>
    ''' Sets CurrentSendingID to sendid through an update query. No Where condition is added, so
    ''' this method does not narrow the update to a single setting.
    ''' </summary>
    Public Sub UpdateCurrentSendingID(sendid As Integer)
        Dim self As New NeoGateSetting
        Dim SQL = self.SqlData
        SQL.AddUpdate(prop.CurrentSendingID, sendid)
        Me.PerformActionQuery(self.SqlData, JoinInfo.queryTypes.Update)
    End Sub

    ''' <summary>
    ''' Fetches one setting with its connection inner-joined and no filter; if several exist, the
    ''' base GetOne decides which row comes back.
    ''' </summary>
    Public Function GetOneNmconParent() As NeoGateSetting
        Dim self As New NeoGateSetting
        Dim SQL = self.SqlData
        SQL.InnerJoin(prop.NMConnection_Parent)
        Return GetOne(self.SqlData)

    End Function
End Class
End Namespace
