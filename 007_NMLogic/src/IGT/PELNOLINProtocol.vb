' Defines the fixed character layouts of two message headers. Each shared LocationLength gives a
' field's start index and width in the message string. MESSAGESTARTLEN equals the end of each
' header's last field: 13+2=15 for PELNOLIN and 12+2=14 for NIRAEX.
Namespace IGT
Public Class PELNOLINProtocol
    Public Const MESSAGESTARTLEN As Integer = 15
    Public Shared STX As New LocationLength(0, 1)
    Public Shared Location As New LocationLength(1, 8)
    Public Shared Function_Code As New LocationLength(9, 1)
    Public Shared Dispath As New LocationLength(10, 1)
    Public Shared Tier As New LocationLength(11, 2)
    Public Shared MessageLen As New LocationLength(13, 2)

End Class
Public Class NIRAEXProtocol
    Public Const MESSAGESTARTLEN As Integer = 14
    Public Shared STX As New LocationLength(0, 1)
    Public Shared Location As New LocationLength(1, 8)
    Public Shared Function_Code As New LocationLength(9, 1)
    Public Shared Dispath As New LocationLength(10, 1)
    Public Shared TierRanking As New LocationLength(11, 1)
    Public Shared MessageLength As New LocationLength(12, 2)


End Class
''' <summary>
''' GetString calls Substring, so a string shorter than Sindex+length throws. For example, Tier
''' (11,2) needs at least 13 characters. GetChar reads only the character at Sindex and ignores
''' length.
''' </summary>
Public Class LocationLength
    Public Sindex As Integer
    Public length As Integer
    Public Sub New(ByVal StringIndex As Integer, ByVal length As Integer)
        Sindex = StringIndex
        Me.length = length
    End Sub
    Public Function GetString(ByVal str As String) As String
        Return str.Substring(Sindex, length)
    End Function
    Public Function GetChar(ByVal str As String) As Char
        Return str.Chars(Sindex)
    End Function
End Class
End Namespace
