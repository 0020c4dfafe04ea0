' Collects text or bytes into one growing byte array and also keeps each added piece as a string.
' Callers can read the raw buffer, single pieces by index, or all text joined. Each append grows
' the array with ReDim Preserve and copies the new bytes after the old ones. Clear drops both, so
' the next append starts a fresh buffer.
Namespace _Connections.Targets

    Public Class BuffBuilder
        Private _buff() As Byte
        Private lstStr As New List(Of String)
        Sub New()

        End Sub

        ''' <summary>
        ''' With baddzero the array grows by one and ends with a zero byte: "AB" gives 3 bytes, 65
        ''' 66 0. The zero is not added to the string list.
        ''' </summary>
        Sub New(str As String, Optional baddzero As Boolean = False)
            lstStr.Add(str)
            _buff = System.Text.Encoding.ASCII.GetBytes(str)
            If baddzero Then
                ReDim Preserve _buff(_buff.Length)
                _buff(_buff.Length - 1) = 0
            End If
        End Sub
        Sub Append(str As String, Optional baddzero As Boolean = False)
            lstStr.Add(str)
            Dim tempbuff() As Byte = System.Text.Encoding.ASCII.GetBytes(str)
            Dim otherstart As Integer = If(_buff Is Nothing, 0, _buff.Length)
            If baddzero Then
                ' str.Length equals the ASCII byte count, since ASCII gives one byte per
                ' character. With 3 bytes held and "XY" appended, the upper bound becomes 5: bytes
                ' 3-4 hold XY and byte 5 holds the zero. Without the zero the bound is 4, giving 5
                ' bytes.
                ReDim Preserve _buff(str.Length + otherstart) 'for the zero 
                Array.Copy(tempbuff, 0, _buff, otherstart, tempbuff.Length)
                _buff(_buff.Length - 1) = 0
            Else
                ReDim Preserve _buff(str.Length + otherstart - 1)
                Array.Copy(tempbuff, 0, _buff, otherstart, tempbuff.Length)
            End If
        End Sub
        ReadOnly Property BUFF As Byte()
            Get
                Return _buff
            End Get
        End Property

        ReadOnly Property GetStrings As List(Of String)
            Get
                Return lstStr
            End Get
        End Property
        ''' <summary>
        ''' A positive len takes only the first len bytes of tempbuff, which must hold at least that
        ''' many. A len of 0 or less takes the whole array. The string list gets the same bytes
        ''' decoded as ASCII.
        ''' </summary>
        Sub AppendBuff(tempbuff() As Byte, Optional len As Integer = 0)
            ' The first array passed in is copied too, so the buffer never shares the caller's array.
            If _buff Is Nothing Then
                Dim firstlen As Integer = If(len > 0, len, tempbuff.Length)
                ReDim _buff(firstlen - 1)
                Array.Copy(tempbuff, 0, _buff, 0, firstlen)

            ElseIf len > 0 Then
                Dim otherstart As Integer = _buff.Length
                ReDim Preserve _buff(otherstart + len - 1)
                Array.Copy(tempbuff, 0, _buff, otherstart, len)
            Else
                Dim otherstart As Integer = _buff.Length
                ReDim Preserve _buff(otherstart + tempbuff.Length - 1)
                Array.Copy(tempbuff, 0, _buff, otherstart, tempbuff.Length)
            End If
            If len > 0 Then
                lstStr.Add(System.Text.Encoding.ASCII.GetString(tempbuff, 0, len))
            Else
                lstStr.Add(System.Text.Encoding.ASCII.GetString(tempbuff))
            End If
        End Sub
        ReadOnly Property ReadCount As Integer
            Get
                Return lstStr.Count
            End Get
        End Property
        ''' <summary>
        ''' Index follows the order of additions; an index outside 0 to ReadCount-1 throws.
        ''' </summary>
        Function GetString(index As Integer) As String
            Return lstStr(index)
        End Function
        ''' <summary>
        ''' Joins the pieces in the order they were added. Zero bytes added by baddzero are not part
        ''' of the result.
        ''' </summary>
        Function GetOneString() As String
            Dim tempstr As String = ""
            For Each str As String In lstStr
                tempstr &= str
            Next
            Return tempstr
        End Function
        Sub Clear()
            Me._buff = Nothing
            Me.lstStr.Clear()
        End Sub
    End Class
End Namespace
