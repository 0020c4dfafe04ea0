''' <summary>
''' Reads a whole file into a byte array sized from the stream length, calling Read until every byte
''' has arrived or Read returns 0. An empty file gives a zero-length array. On any exception the
''' method returns Nothing and puts the message in serr, which is left untouched on success.
''' </summary>
Public Class FilessandStreams

    Public Shared Function GetbufferFromFile(pathsource As String, ByRef serr As String) As Byte()

        Try
            Using ostream As New IO.FileStream(pathsource, IO.FileMode.Open, IO.FileAccess.Read)
                Dim buff(CInt(ostream.Length - 1)) As Byte
                Dim BytesLeft As Long = ostream.Length
                Dim TotalR As Integer = 0
                While BytesLeft > 0
                    Dim n As Integer = ostream.Read(buff, TotalR, CInt(BytesLeft))
                    If n = 0 Then Exit While
                    TotalR += n
                    BytesLeft -= n
                End While
                BytesLeft = buff.Length
                Return buff
            End Using

        Catch ex As Exception
            serr = ex.Message
        End Try

        Return Nothing

    End Function

End Class
