Imports SQLLib
Imports DAL.OBJ

Namespace Serv

Public Class CustomMessageServices
    Inherits NMService(Of CustomMessage)

#Region "Singleton implementation"

    Private Shared _inst As CustomMessageServices
    ''' <summary>
    ''' Built on first read and reused afterwards; the private constructor leaves this property as
    ''' the only way to get the service.
    ''' </summary>
    Shared ReadOnly Property Inst() As CustomMessageServices
        Get
            If _inst Is Nothing Then
                _inst = New CustomMessageServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As CustomMessage.lProp = CustomMessage.Prop
    ''' <summary>
    ''' Empty, so GetAll adds nothing here.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)

    End Sub

    ''' <summary>
    ''' Returns messages whose completed flag is false, outer-joining the parent user and connection
    ''' so that a message missing either still appears.
    ''' </summary>
    Public Function GetUnfinishedMessages() As List(Of CustomMessage)
        Dim self As New CustomMessage
        Dim sql = self.SqlData
        sql.Where(prop.MessageCompleted, False)
        sql.OuterJoin(prop.NMUser_Parent)
        sql.OuterJoin(prop.NMConnection_Parent)

        Return GetListFromQuery(self.SqlData)
    End Function

End Class
End Namespace
