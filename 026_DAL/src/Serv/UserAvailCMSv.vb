Namespace Serv

    ''' <summary>
    ''' Service for UserAvailCM rows, which link a UserAvailable to a CurrentMessage.
    ''' </summary>
    Public Class UserAvailCMSv
        Inherits NMService(Of DAL.OBJ.UserAvailCM)

        ''' <summary>
        ''' Shared instance, created on the first call to Inst.
        ''' </summary>
        Private Shared _inst As UserAvailCMSv

        Private prop As DAL.OBJ.UserAvailCM.XProp

        Private Sub New()
            prop = OBJ.UserAvailCM.Prop
        End Sub

        Public Shared ReadOnly Property Inst As UserAvailCMSv
            Get
                If _inst Is Nothing Then
                    _inst = New UserAvailCMSv
                End If
                Return _inst
            End Get
        End Property


        ''' <summary>
        ''' Inner joins on both parents, so Getall skips links missing either their UserAvailable or
        ''' their CurrentMessage.
        ''' </summary>
        Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)

            With sqldata
                .InnerJoin(prop.UserAvailable_Parent)
                .InnerJoin(prop.CurrentMessage_Parent)
            End With
        End Sub

        ''' <summary>
        ''' Deletes every link between this UserAvailable and this CurrentMessage. The query type is
        ''' set to Delete on the query and is also passed to PerformActionQuery.
        ''' </summary>
        Public Sub DeletAllFrom(ByVal ua As OBJ.UserAvailable, ByVal cm As OBJ.CurrentMessage)
            Dim temp As New OBJ.UserAvailCM
            With temp.SqlData
                .QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.Delete
                .Where(prop.UserAvailable_Parent, ua)
                .Where(prop.CurrentMessage_Parent, cm)
            End With
            PerformActionQuery(temp.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)
        End Sub

        ''' <summary>
        ''' Deletes every message link of one UserAvailable, whatever the message.
        ''' </summary>
        Public Sub DeletAllFromUA(ByVal ua As OBJ.UserAvailable)
            Dim temp As New OBJ.UserAvailCM
            With temp.SqlData
                .QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.Delete
                .Where(prop.UserAvailable_Parent, ua)
            End With
            PerformActionQuery(temp.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)
        End Sub

        ''' <summary>
        ''' Deletes every link to one CurrentMessage, whichever UserAvailable holds it.
        ''' </summary>
        Public Sub DeleteAllFromCM(ByVal cm As OBJ.CurrentMessage)
            Dim temp As New OBJ.UserAvailCM
            With temp.SqlData
                .QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.Delete
                .Where(prop.CurrentMessage_Parent, cm)
            End With
            PerformActionQuery(temp.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)
        End Sub

        Public Overrides Function SaveObject(obj As OBJ.UserAvailCM) As Boolean
            Return MyBase.SaveObject(obj)
        End Function

    End Class

End Namespace
