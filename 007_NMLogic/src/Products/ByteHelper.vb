' Growable byte buffer. Each Append builds a new array holding the old bytes plus the new ones and
' replaces Bytes, so earlier references to Bytes keep the shorter content.
Namespace Products
Public Class ByteHelper

    Public Bytes() As Byte

    Public Sub New()
        ' ReDim to -1 gives an empty array rather than Nothing, so Combine can read its Length.
        ReDim Bytes(-1)
    End Sub

    Public Sub New(ByVal bytes() As Byte)
        Me.Bytes = bytes
    End Sub

    Public Sub Append(ByVal bt As Byte)
        Dim _bytes(0) As Byte
        _bytes(0) = bt
        Me.Bytes = Combine(Of Byte)(Me.Bytes, _bytes)
    End Sub

    ''' <summary>
    ''' One byte given as a number or an enum value, e.g. a mode byte or a status code.
    ''' </summary>
    Public Sub Append(ByVal bt As Integer)
        ' CByte rounds, and it throws OverflowException outside 0–255, for example on 256.
        Append(CByte(bt))
    End Sub

    Public Sub Append(ByVal szString As String)
        Dim _bytes() As Byte

        ' ASCII encoding replaces any character outside ASCII with "?".
        _bytes = System.Text.Encoding.ASCII.GetBytes(szString)
        Me.Bytes = Combine(Of Byte)(Me.Bytes, _bytes)
    End Sub

    Public Sub Append(ByVal buff() As Byte)
        Dim _bytes() As Byte = buff
        Me.Bytes = Combine(Of Byte)(Me.Bytes, _bytes)
    End Sub

    Protected Function Combine(Of t)(ByVal first As Array, ByVal second As Array) As t()
        ' With 3 bytes first and 2 second, the new array has 5 elements and the second pair starts
        ' at index 3.
        Dim newArray As t() = Array.CreateInstance(GetType(t), first.Length + second.Length)
        Array.Copy(first, newArray, first.Length)
        Array.Copy(second, 0, newArray, first.Length, second.Length)
        Return newArray
    End Function
End Class
End Namespace
