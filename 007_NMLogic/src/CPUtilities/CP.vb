' Frames and inspects serial protocol bytes. GetCRC and GetBCC compute the two check bytes over a
' range of a buffer. GetCPstring renders a byte buffer as text, spelling control bytes out as tags
' such as <STX>, and the two ByteAppender subclasses use it to show their contents. CPCHar and
' CPByte hold the control byte values as Int32 constants, so they compare directly with bytes and
' Asc results. CPCHar also gives ETX and STX as Char for string matching, and CPByte adds DC3.
Namespace CPUtilities
Public Class Helpers

    'check inside a string

    Private Sub Code()

        'meters 8
        'https://www.cpposmate.com/Webhelp/ENU/2_1.6/Content/PMX-SYS/arch_receipt.htm
        '<SOH> [<from_record_id>]<to> [<sub_record_id>]<ENQ>{fs}<ETX><crc><STX>[<record_temp_id>]{fs}<trans_id>{fs}{fs}{fs}{fs}<cust_id>{fs}<order_id>{fs}{fs}{fs}{fs}<prod_id>{fs}<Qty> [<other_Qtys>{fs}]<ETX><BCC>

    End Sub
    ''' <summary>
    ''' Adds the bytes from start for len bytes, or to the end of the array when len is -1, keeping
    ''' only the low 8 bits after each addition, so the result is the byte sum modulo 256. Example:
    ''' bytes 200 and 100 sum to 300, which is masked to 44. A len of 0 skips the loop and returns
    ''' 0.
    ''' </summary>
    Public Shared Function GetCRC(data() As Byte, Optional start As Int32 = 0, Optional len As Integer = -1) As Byte
        Dim sum As Integer = 0
        If len = -1 Then
            len = data.Length - start
        End If


        For j As Integer = start To start + len - 1
            sum = sum + data(j)
            'while sum > 255 loop
            sum = sum And 255
        Next
        ' Xor 256 only sets bit 8, which And 255 then clears, so the returned byte equals the
        ' masked sum: 44 Xor 256 is 300, and 300 And 255 is 44.
        sum = (sum Xor 256) And 255
        Return CType(sum, Byte)
    End Function

    ''' <summary>
    ''' XORs the bytes from start onward and stops before the first ETX or EOT, so the terminator is
    ''' not part of the check. Example: 49, 50, ETX gives 49 Xor 50 = 3. Returns 0 when len is 0 or
    ''' the first byte is a terminator. len is not checked against the buffer size.
    ''' </summary>
    Public Shared Function GetBCC(data() As Byte, start As Int32, len As Integer) As Byte
        Dim first As Boolean = True
        Dim Sum As Byte = 0
        For i As Integer = start To start + len - 1

            If data(i) = CPCHar.ETX OrElse data(i) = CPCHar.EOT Then
                Exit For
            End If

            If first Then
                first = False
                Sum = data(i)
            Else
                Sum = Sum Xor data(i)
            End If
        Next

        Return Sum
    End Function
End Class
''' <summary>
''' Adds text views and a substring search on top of ByteAppender, working directly on its _buff
''' field.
''' </summary>
Public Class ByteBuilder : Inherits CR.Bytes.ByteAppender


    Public Sub New(Buffer() As Byte, start As Int32, len As Integer)
        MyBase.New(Buffer, start, len)
    End Sub

    ''' <summary>
    ''' Action will be take reference from current object
    ''' </summary>
    ''' <param name="buff"></param>
    ''' <remarks></remarks>
    Public Sub New(buff() As Byte)
        MyBase.New(buff)
    End Sub
    Public Sub New(len As Integer)
        MyBase.New(len)
    End Sub


    ''' <summary>
    ''' Renders the whole buffer, because -1 tells GetCPstring to use the full array length.
    ''' </summary>
    Public Function BuildString() As String
        Return ByteBuilder.GetCPstring(Me._buff, -1)
    End Function
    ''' <summary>
    ''' Reports whether the bytes of this builder occur as one contiguous run inside bufftest, and
    ''' writes a status text to errstring either way. countup is the length of the current partial
    ''' match and tempcount is the longest one seen, which the failure message reports.
    ''' </summary>
    Public Function Findintest(bufftest() As Byte, ByRef errstring As String) As Boolean
        If Me._buff Is Nothing Then
            errstring = "Source buffer is nothing"
        End If
        If bufftest Is Nothing Then
            errstring = "Target Buffer is nothing"
            Return False
        End If

        '//Count of found characters//
        Dim countup As Integer = 0
        Dim tempcount As Integer = 0

        ' Example: with _buff "AB" and bufftest "AAB", j=0 matches A and j=1 fails, so j goes back
        ' to 0. The Next step resumes at j=1, which matches A, then j=2 matches B, giving
        ' tempcount 2 and True.
        For j As Integer = 0 To bufftest.Length - 1
            ' countup can reach _buff.Length only after a full match, so the scan stops at the
            ' first complete occurrence.
            If countup > Me._buff.Length - 1 Then
                Exit For
            End If
            '//If found same characters//
            If Me._buff(countup) = bufftest(j) Then
                '//Increase number of found characters//
                countup = countup + 1
                tempcount = Math.Max(countup, tempcount)
            Else
                '//If not found reset and looking from 0 element//
                If countup < Me._buff.Length Then
                    ' Rewinds j to where this partial match began; the loop's Next then moves one
                    ' past it, so a match starting inside the failed one is still found.
                    j = j - countup
                    countup = 0
                End If
            End If
        Next
        If tempcount = Me._buff.Length Then
            errstring = tempcount & " characters found"
            Return True
        End If
        errstring = " Only " & tempcount & " characters found of " & Me._buff.Length
        Return False
    End Function

    ''' <summary>
    ''' Builds a readable form of the first len bytes, or all of them when len is -1. Listed control
    ''' bytes become tags and every other byte passes through Chr. Unlisted bytes such as ETX and
    ''' EOT stay raw, so 2, 65, 3 gives "&lt;STX&gt;A" followed by Chr(3). A len beyond the array
    ''' raises IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetCPstring(ByVal _buff() As Byte, Optional ByVal len As Integer = -1) As String
        Dim retstr As String = ""
        If len = -1 Then
            len = _buff.Length
        End If
        For j As Integer = 0 To len - 1

            Select Case _buff(j)
                Case CPCHar.NUL
                    retstr = retstr & "<NUL>"
                Case CPCHar.STX
                    retstr = retstr & "<STX>"
                Case CPCHar.SOH
                    retstr = retstr & "<SOH>"
                Case CPCHar.HT
                    retstr = retstr & "<HT>"
                Case CPCHar.DLE
                    retstr = retstr & "<DLE>"
                Case CPCHar.RS
                    retstr = retstr & "<RS>"
                Case CPCHar.NAK
                    retstr = retstr & "<NAK>"
                Case CPCHar.ETB
                    retstr = retstr & "<ETB>"
                Case CPCHar.ENQ
                    retstr = retstr & "<ENQ>"
                ' DC3 comes from CPByte because CPCHar has no DC3 constant.
                Case CPByte.DC3
                    retstr = retstr & "<DC3>"
                Case CPCHar.DCI
                    retstr = retstr & "<DCI>"
                Case CPCHar.SI
                    retstr = retstr & "<SI>"
                Case CPCHar.ACK
                    retstr = retstr & "<ACK>"
                Case CPCHar.CR
                    retstr = retstr & "<CR>"
                Case CPCHar.NL
                    retstr = retstr & "<NL>"
                Case CPCHar.ESC
                    retstr = retstr & "<ESC>"
                Case Else
                    retstr = retstr & Chr(_buff(j))

            End Select
        Next
        Return retstr
    End Function

    ''' <summary>
    ''' Returns a builder over bytes start to start+len-1 of this buffer, created through the range
    ''' constructor.
    ''' </summary>
    Public Function GetPartBB(start As Int32, len As Integer) As ByteBuilder
        Return New ByteBuilder(Me._buff, start, len)
    End Function

    Public Function GetRawText() As String
        Dim retstr As String = ""
        For j As Integer = 0 To Me._buff.Length - 1
            If _buff(j) <> 0 Then
                retstr = retstr & Chr(_buff(j))
            Else
                retstr = Chr(_buff(j))
            End If
        Next
        Return retstr
    End Function
End Class
''' <summary>
''' Builds bytes from a string through the base constructor and shows them with GetCPstring's tags.
''' </summary>
Public Class CpBytestrBuilder : Inherits CR.Bytes.ByteAppender
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal str As String)
        MyBase.New(str)
    End Sub

    Public Function GetCpString() As String
        Return ByteBuilder.GetCPstring(MyBase.Buff)
    End Function
End Class

''' <summary>
''' Control byte values declared as Int32 so they compare with Byte and Asc results without casts.
''' ETXChar and STXChar give the same values as Char for string tests such as EndsWith and
''' StartsWith.
''' </summary>
Public Class CPCHar
    Public Const ETX As Int32 = 3
    Public Const STX As Int32 = 2
    Public Const NUL As Int32 = 0
    Public Const SOH As Int32 = 1
    Public Const EOT As Int32 = 4
    Public Const ENQ As Int32 = 5
    Public Const ACK As Int32 = 6
    Public Const BEL As Int32 = 7
    Public Const BS As Int32 = 8
    Public Const HT As Int32 = 9
    Public Const NL As Int32 = 10
    Public Const VT As Int32 = 11
    Public Const NP As Int32 = 12
    Public Const CR As Int32 = 13
    Public Const SO As Int32 = 14
    Public Const SI As Int32 = 15
    Public Const DLE As Int32 = 16
    Public Const DCI As Int32 = 17
    Public Const NAK As Int32 = 21
    Public Const ETB As Int32 = 23
    Public Const RS As Int32 = 30
    Public Const ESC As Int32 = 27
    Public Shared ReadOnly Property ETXChar As Char
        Get
            Return Chr(CPCHar.ETX)
        End Get
    End Property
    Public Shared ReadOnly Property STXChar As Char
        Get
            Return Chr(CPCHar.STX)
        End Get
    End Property
End Class

''' <summary>
''' Holds the same values as CPCHar plus DC3, which GetCPstring uses. It has no Char properties.
''' </summary>
Public Class CPByte
    Public Const ETX As Int32 = 3
    Public Const STX As Int32 = 2
    Public Const NUL As Int32 = 0
    Public Const SOH As Int32 = 1
    Public Const EOT As Int32 = 4
    Public Const ENQ As Int32 = 5
    Public Const ACK As Int32 = 6
    Public Const BEL As Int32 = 7
    Public Const BS As Int32 = 8
    Public Const HT As Int32 = 9
    Public Const NL As Int32 = 10
    Public Const VT As Int32 = 11
    Public Const NP As Int32 = 12
    Public Const CR As Int32 = 13
    Public Const SO As Int32 = 14
    Public Const SI As Int32 = 15
    Public Const DLE As Int32 = 16
    Public Const DCI As Int32 = 17
    Public Const DC3 As Int32 = 19
    Public Const NAK As Int32 = 21
    'SYN ASYNCHRONOUS IDLE
    Public Const ETB As Int32 = 23
    Public Const RS As Int32 = 30
    Public Const ESC As Int32 = 27
End Class
End Namespace
