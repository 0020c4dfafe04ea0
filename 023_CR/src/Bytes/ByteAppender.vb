Imports System.Text
Namespace Bytes
''' <summary>
''' A growable byte buffer. _buff always holds exactly Length bytes: Append builds a longer array,
''' Cut and RemoveStart1 a shorter one. Strings go in and out as ASCII; numbers are written with
''' BitConverter (little-endian), so GetInt and GetDouble read back what Append wrote.
''' </summary>
Public Class ByteAppender
    Protected _buff As Byte() = {}

    Public Sub New()
    End Sub
    ''' <summary>
    ''' A zeroed buffer of len bytes, e.g. for a socket or port to read into.
    ''' </summary>
    Public Sub New(len As Integer)
        CreateMyBuff(len)
    End Sub
    ''' <summary>
    ''' Takes the array itself, not a copy.
    ''' </summary>
    Public Sub New(buff As Byte())
        If buff IsNot Nothing Then _buff = buff
    End Sub
    ''' <summary>
    ''' Copies the first len bytes of buff.
    ''' </summary>
    Public Sub New(buff As Byte(), len As Integer)
        Me.New(buff, 0, len)
    End Sub
    Public Sub New(buff As Byte(), start As Integer, len As Integer)
        ReDim _buff(len - 1)
        Array.Copy(buff, start, _buff, 0, len)
    End Sub
    Public Sub New(str As String)
        Append(str)
    End Sub

    Public Property Buff As Byte()
        Get
            Return _buff
        End Get
        Set(value As Byte())
            If value Is Nothing Then value = {}
            _buff = value
        End Set
    End Property

    Public ReadOnly Property Length As Integer
        Get
            Return _buff.Length
        End Get
    End Property

    ''' <summary>
    ''' Replaces the buffer with len zero bytes.
    ''' </summary>
    Public Sub CreateMyBuff(len As Integer)
        ReDim _buff(len - 1)
    End Sub

    Public Sub Append(bytes As Byte())
        If bytes Is Nothing OrElse bytes.Length = 0 Then Return
        Dim nb(_buff.Length + bytes.Length - 1) As Byte
        Array.Copy(_buff, nb, _buff.Length)
        Array.Copy(bytes, 0, nb, _buff.Length, bytes.Length)
        _buff = nb
    End Sub
    Public Sub Append(ba As ByteAppender)
        If ba IsNot Nothing Then Append(ba.Buff)
    End Sub
    Public Sub Append(bt As Byte)
        Append(New Byte() {bt})
    End Sub
    Public Sub AppendBYTE(bt As Byte)
        Append(bt)
    End Sub
    Public Sub Append(str As String)
        If str IsNot Nothing Then Append(Encoding.ASCII.GetBytes(str))
    End Sub
    ''' <summary>
    ''' Four bytes; GetInt reads them back.
    ''' </summary>
    Public Sub Append(i As Integer)
        Append(BitConverter.GetBytes(i))
    End Sub
    ''' <summary>
    ''' Eight bytes; GetDouble reads them back.
    ''' </summary>
    Public Sub Append(d As Double)
        Append(BitConverter.GetBytes(d))
    End Sub

    ''' <summary>
    ''' Keeps the first len bytes; a len beyond Length pads with zeros.
    ''' </summary>
    Public Overridable Sub Cut(len As Integer)
        Resize(len)
    End Sub
    ''' <summary>
    ''' Sets the length to newlen, keeping the bytes that fit.
    ''' </summary>
    Public Sub Resize(newlen As Integer)
        ReDim Preserve _buff(newlen - 1)
    End Sub
    ''' <summary>
    ''' Takes the first len bytes off the front and returns them; the rest stays.
    ''' </summary>
    Public Function RemoveStart1(len As Integer) As ByteAppender
        len = Math.Min(len, _buff.Length)
        Dim first As New ByteAppender(_buff, 0, len)
        _buff = GetBuffendAt(len)
        Return first
    End Function
    ''' <summary>
    ''' Copies len bytes of arr into the buffer at pos, overwriting what is there.
    ''' </summary>
    Public Sub SetBuffat(arr As Byte(), pos As Integer, len As Integer)
        Array.Copy(arr, 0, _buff, pos, len)
    End Sub

    Public Function GetBuffAt(pos As Integer, len As Integer) As Byte()
        Dim nb(len - 1) As Byte
        Array.Copy(_buff, pos, nb, 0, len)
        Return nb
    End Function
    ''' <summary>
    ''' The bytes from pos to the end; empty when pos is at or past the end.
    ''' </summary>
    Public Function GetBuffendAt(pos As Integer) As Byte()
        If pos >= _buff.Length Then Return New Byte() {}
        Return GetBuffAt(pos, _buff.Length - pos)
    End Function
    Public Function IndexOf(bt As Byte) As Integer
        Return Array.IndexOf(_buff, bt)
    End Function

    Public Function GetInt(pos As Integer) As Integer
        Return BitConverter.ToInt32(_buff, pos)
    End Function
    Public Function GetDouble(pos As Integer) As Double
        Return BitConverter.ToDouble(_buff, pos)
    End Function

    Public Function GetString() As String
        Return Encoding.ASCII.GetString(_buff)
    End Function
    Public Function GetStringAt(start As Integer, len As Integer) As String
        Return Encoding.ASCII.GetString(_buff, start, len)
    End Function
    Public Function Endswith(str As String) As Boolean
        Return GetString.EndsWith(str, StringComparison.Ordinal)
    End Function

    ''' <summary>
    ''' Readable form for logs: printable ASCII as is, CR, LF, TAB and NUL as \r \n \t \0, any other
    ''' byte as \x and two hex digits.
    ''' </summary>
    Public Function GetCPlusPlusString() As String
        Return GetCPlusPlusStringAt(0, _buff.Length)
    End Function
    Public Function GetCPlusPlusStringAt(start As Integer, len As Integer) As String
        Dim sb As New StringBuilder
        For i As Integer = start To start + len - 1
            Dim b As Byte = _buff(i)
            Select Case b
                Case 13 : sb.Append("\r")
                Case 10 : sb.Append("\n")
                Case 9 : sb.Append("\t")
                Case 0 : sb.Append("\0")
                Case 32 To 126 : sb.Append(ChrW(b))
                Case Else : sb.Append("\x" & b.ToString("X2"))
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' One entry per line: split on LF, CR dropped, empty lines skipped.
    ''' </summary>
    Public Function SplitByLineFeed() As List(Of ByteAppender)
        Dim lst As New List(Of ByteAppender)
        Dim cur As New List(Of Byte)
        For Each b As Byte In _buff
            If b = 10 Then
                If cur.Count > 0 Then lst.Add(New ByteAppender(cur.ToArray))
                cur = New List(Of Byte)
            ElseIf b <> 13 Then
                cur.Add(b)
            End If
        Next
        If cur.Count > 0 Then lst.Add(New ByteAppender(cur.ToArray))
        Return lst
    End Function

    Public Function GetUrlEncoded() As String
        Return Net.WebUtility.UrlEncode(GetString)
    End Function
    Public Function GetUrlDecoded() As String
        Return Net.WebUtility.UrlDecode(GetString)
    End Function
End Class
End Namespace
