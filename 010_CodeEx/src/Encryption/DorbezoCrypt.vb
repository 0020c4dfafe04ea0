Namespace Encryption
Public Class DorbezoCrypt

    ''' <summary>
    ''' Size of the substitution table and of the buffer DecyptBytes returns.
    ''' </summary>
    Public Const BUFSIZE As Integer = 256

    ''' <summary>
    ''' Builds a fresh table on each call. EncryptBytes indexes it by the plain byte and DecyptBytes
    ''' searches it for the cipher byte, so the two undo each other only while it holds each of 0 to
    ''' 255 exactly once.
    ''' </summary>
    Public Shared Function get256Bytes() As Byte()
        Dim bte(BUFSIZE - 1) As Byte

        ' Placeholder substitution table: fill bte with the real permutation of 0 to 255.
        For i As Integer = 0 To BUFSIZE - 1
            bte(i) = CByte(i)
        Next

        Return bte

    End Function
    Public Shared Function EncryptBytes(buff() As Byte) As Byte()
        ' The output starts as the buffer from MarCrypt.getRand256Bytes. Only the first
        ' buff.Length positions are overwritten; the rest keep what that call returned.
        Dim enc() As Byte = MarCrypt.getRand256Bytes
        Dim i As Integer

        Dim b_src() As Byte = get256Bytes()

        For Each b As Byte In buff
            ' Each byte is replaced by the table entry at its value. If b_src(5) were 9, a 5 would
            ' become 9.
            enc(i) = b_src(b)
            i += 1
        Next
        Return enc
    End Function

    Public Shared Function DecyptBytes(buff() As Byte) As Byte()
        ' Always 256 bytes long, and positions past buff.Length stay zero.
        Dim dec(BUFSIZE - 1) As Byte
        Dim i As Integer

        Dim b_src() As Byte = get256Bytes()

        For Each b As Byte In buff
            ' Array.IndexOf returns the first position holding b, which reverses the lookup: 9 is
            ' found at position 5 and becomes 5 again.
            dec(i) = CByte(Array.IndexOf(b_src, b))
            i += 1
        Next
        Return dec
    End Function

End Class



''' <summary>
''' Writes 32 lines of the form "  bte(i) = b", giving a random ordering of 0 to 31 in the same
''' assignment shape as the table.
''' </summary>
Public Class TestBuilder

    Public Sub Build()
        Dim myBuff As New Generic.List(Of Byte)
        Using sw As New IO.StreamWriter("buffer.txt")
            Dim sline As String
            Dim b As Byte
            For i As Integer = 0 To 31
                Do
                    ' Next(0, 32) excludes 32. A value already used is drawn again, and this
                    ' always ends because an unused value remains until all 32 are taken.
                    b = CByte(RandomGenerator.rand.Next(0, 32))
                    If Not myBuff.Contains(b) Then Exit Do
                Loop
                sline = "  bte(" & i & ") = " & b
                myBuff.Add(b)
                sw.WriteLine(sline)
            Next
        End Using
    End Sub

    Public Class RandomGenerator
        ''' <summary>
        ''' One generator shared by all callers.
        ''' </summary>
        Public Shared rand As New Random

        Public Shared Sub NextBytes(buff() As Byte)
            rand.NextBytes(buff)
        End Sub

        ''' <summary>
        ''' Draws and discards one value, which only advances the shared generator and does not
        ''' reseed it.
        ''' </summary>
        Public Sub seed()
            rand.Next(0, 127)
        End Sub
    End Class


End Class


End Namespace
