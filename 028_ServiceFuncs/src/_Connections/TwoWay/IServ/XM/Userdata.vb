Namespace _Connections.TwoWay.IServ.XM
    ''' <summary> A sender in a request's senderdata: its address and name. </summary>
    Public Class Userdata
        Public Property address As String = ""
        Public Property name As String = ""
    End Class
End Namespace
