Namespace Serv
Public Class IGTMessageSv
    Inherits NMService(Of OBJ.IGTMessage)
    ''' <summary>
    ''' Shared instance handed out by Inst, created on first use.
    ''' </summary>
    Private Shared _inst As IGTMessageSv
    Private prop As OBJ.IGTMessage.XProp = OBJ.IGTMessage.Prop

    Public Sub New()
        MyBase.New()
    End Sub

    Public Shared ReadOnly Property Inst As IGTMessageSv
        Get
            If _inst Is Nothing Then _inst = New IGTMessageSv
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' Queries passed through this hook return messages sorted by primary key, from lowest upward.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.PrimaryKey)
        End With
    End Sub
End Class
End Namespace
