''' <summary>
''' Converts between raw serial-port bytes and readable text in which a fixed set of control bytes
''' appears as angle-bracket tags such as "&lt;STX&gt;". It also formats strings and byte arrays as
''' space-separated decimal or hex codes. GetCommPortstring and GetBufferFromString map tags in
''' opposite directions using the same tag names.
''' </summary>
Public Class Utilities
    ''' <summary>
    ''' Listed control bytes become tags, and all other bytes pass through Chr. Example: bytes 2,
    ''' 65, 6 give "&lt;STX&gt;A&lt;ACK&gt;". len defaults to the whole buffer, and a len beyond the
    ''' buffer throws IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetCommPortstring(_buff() As Byte, Optional len As Integer = -1) As String
        If len = -1 Then
            len = _buff.Length
        End If
        Dim sRet As String = ""
        For idx = 0 To len - 1
            Select Case _buff(idx)
                Case 0
                    sRet += "<NUL>"
                Case 2
                    sRet += "<STX>"
                Case 1
                    sRet += "<SOH>"
                Case 9
                    sRet += "<HT>"
                Case 16
                    sRet += "<DLE>"
                Case 30
                    sRet += "<RS>"
                Case 21
                    sRet += "<NAK>"
                Case 23
                    sRet += "<ETB>"
                Case 5
                    sRet += "<ENQ>"
                Case 19
                    sRet += "<DC3>"
                Case 17
                    sRet += "<DCI>"
                Case 15
                    sRet += "<SI>"
                Case 6
                    sRet += "<ACK>"
                Case Else
                    sRet += Chr(_buff(idx))
            End Select

        Next
        Return sRet
    End Function
    ''' <summary>
    ''' Text between "&lt;" and "&gt;" is looked up as a tag, and any other character is added as
    ''' its Asc code. Example: "&lt;STX&gt;A&lt;HT&gt;" gives 2, 65, 9. An unrecognised tag adds no
    ''' byte, and a "&lt;" that is never closed drops the rest of the string.
    ''' </summary>
    Public Shared Function GetBufferFromString(str As String) As Byte()
        Dim sr = ""
        Dim _List As New List(Of Byte)
        Dim c As Char

        For idx = 0 To str.Length - 1
            c = str.Chars(idx)
            ' A new "<" restarts tag collection, discarding any partial tag before it.
            If c = "<" Then
                sr = c
            Else
                If sr.Length > 0 Then
                    sr += c
                    If c = ">" Then
                        Select Case sr
                            Case "<NUL>"
                                _List.Add(0)
                            Case "<STX>"
                                _List.Add(&H2)
                            Case "<SOH>"
                                _List.Add(&H1)
                            Case "<HT>"
                                _List.Add(&H9)
                            Case "<DLE>"
                                _List.Add(&H10)
                            Case "<RS>"
                                _List.Add(&H1E)
                            Case "<NAK>"
                                _List.Add(&H15)
                            Case "<ETB>"
                                _List.Add(&H17)
                            Case "<ENQ>"
                                _List.Add(&H5)
                            Case "<DC3>"
                                _List.Add(&H13)
                            Case "<DCI>"
                                _List.Add(&H11)
                            Case "<SI>"
                                _List.Add(&HF)
                        End Select
                        sr = ""
                    End If
                Else
                    _List.Add(Asc(c))
                End If
            End If
        Next

        Return _List.ToArray
    End Function
    ''' <summary>
    ''' Decimal character codes separated by single spaces; "AB" gives "65 66", and an empty string
    ''' gives "".
    ''' </summary>
    Public Shared Function GetByteValues(_str As String) As String
        Dim sRet As String = ""
        For idx = 0 To _str.Length - 1
            If idx = 0 Then
                sRet = Asc(_str(idx))
            Else
                sRet += " " & Asc(_str(idx))
            End If
        Next
        Return sRet
    End Function
    ''' <summary>
    ''' Uppercase hex with no zero padding; "AJ" gives "41 4A", and a line feed gives "A".
    ''' </summary>
    Public Shared Function GetByteHexValues(_str As String) As String
        Dim sRet As String = ""
        For idx = 0 To _str.Length - 1
            If idx = 0 Then
                sRet = Hex(Asc(_str(idx)))
            Else
                sRet += " " & Hex(Asc(_str(idx)))
            End If
        Next
        Return sRet
    End Function
    ''' <summary>
    ''' Same format for raw bytes; 2 and 255 give "2 FF".
    ''' </summary>
    Public Shared Function GetByteHexValues(buff() As Byte) As String
        Dim sRet As String = ""
        For idx = 0 To buff.Length - 1
            If idx = 0 Then
                sRet = Hex(buff(idx))
            Else
                sRet += " " & Hex(buff(idx))
            End If
        Next
        Return sRet
    End Function
End Class
