Imports CR.Bytes

''' <summary>
''' A block of "Name: value" lines from the gateway, such as an SMS event; a field that is
''' missing reads as "".
''' </summary>
Public Class SMSEventData
    Protected _fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal ba As ByteAppender)
        For Each line As String In ba.GetString().Split(ControlChars.Lf)
            line = line.Replace(vbCr, "")
            Dim i As Integer = line.IndexOf(":"c)
            If i > 0 AndAlso Not _fields.ContainsKey(line.Substring(0, i)) Then
                _fields.Add(line.Substring(0, i), line.Substring(i + 1).Trim())
            End If
        Next
    End Sub

    Public Function GetField(ByVal name As String) As String
        Dim value As String = Nothing
        If _fields.TryGetValue(name, value) Then Return value
        Return ""
    End Function
End Class

''' <summary>
''' A received SMS: who sent it and its text, with the gateway's URL encoding undone.
''' </summary>
Public Class AwaitSMSData
    Inherits SMSEventData

    Public Sub New(ByVal ba As ByteAppender)
        MyBase.New(ba)
    End Sub

    Public ReadOnly Property Sender As String
        Get
            Return GetField("Sender")
        End Get
    End Property

    Public ReadOnly Property Content As String
        Get
            Return Uri.UnescapeDataString(GetField("Content").Replace("+", " "))
        End Get
    End Property
End Class

''' <summary>
''' The gateway's report on a sent SMS: the sending ID and its status, "1" when it went out.
''' </summary>
Public Class SMSReplyData
    Inherits SMSEventData

    Public Sub New(ByVal ba As ByteAppender)
        MyBase.New(ba)
    End Sub

    Public ReadOnly Property ID As String
        Get
            Return GetField("ID")
        End Get
    End Property

    Public ReadOnly Property Status As String
        Get
            Return GetField("Status")
        End Get
    End Property
End Class
