' Contract for objects that carry a readable and settable string external identifier.
Namespace _Connections.TwoWay.IServ.XM
    Public Interface IHasExtenalId
        Property externalid As String
    End Interface
End Namespace
