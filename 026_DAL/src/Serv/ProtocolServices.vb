Namespace Serv
Public Class ProtocolServices : Inherits NMService(Of OBJ.Protocol)
    Private Shared _inst As ProtocolServices
    Private prop As DAL.OBJ.Protocol.lProp
    Public Shared ReadOnly Property Inst As ProtocolServices
        Get
            ' The instance is created on the first read of Inst, and every later read returns that
            ' same object.
            If _inst Is Nothing Then _inst = New ProtocolServices
            Return _inst
        End Get
    End Property
    ''' <summary>
    ''' Being private, the constructor makes Inst the only way to obtain this service.
    ''' </summary>
    Private Sub New()
        ' Caches the Protocol property descriptors so that AddToGetAll can name the ProtocolName
        ' column.
        prop = OBJ.Protocol.Prop
    End Sub
    ''' <summary>
    ''' The base listing returns protocols sorted by name ascending.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        sqldata.OrderAscending(prop.ProtocolName)
    End Sub

End Class
End Namespace
