Namespace _Connections.Sources
    ''' <summary>
    ''' A tag reader as a message source: its reads come in over the connection's transport (TCP
    ''' client, TCP server or serial, ConnectionChooser) and are split into messages like any other
    ''' input.
    ''' </summary>
    Public Class TagReaderCon
        Inherits MultiTypeConnection

        Public Sub New(nmcon As DAL.OBJ.NMConnection)
            MyBase.New(nmcon)
        End Sub
    End Class
End Namespace
