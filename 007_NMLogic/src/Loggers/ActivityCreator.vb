' Keeps one shared instance that writes a connection's traffic to the activity log and converts
' carriage returns and line feeds to and from visible "<CR>" and "<LF>" tags for display. Incoming
' data is traced to the application logger whenever bytes arrive. It is saved as an IN record only
' for output-protocol connections that ShouldLogactivity accepts. Outgoing messages are saved as
' OUT records only for connections whose target is not the output protocol.
Imports DAL.OBJ
Imports Domain
Imports NMApp.AppLogging

Namespace Loggers
Public Class ActivityCreator
    Private Shared _inst As ActivityCreator
    Public Shared ReadOnly Property Inst As ActivityCreator
        Get
            ' The instance is created on first access and then reused by every caller.
            If (IsNothing(_inst)) Then _inst = New ActivityCreator
            Return _inst
        End Get
    End Property
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Reverses getDisplayMessage. "&lt;CR&gt;" and "&lt;LF&gt;" become a carriage return and a
    ''' line feed, and any other bracketed text is kept as it is. Example: "A&lt;CR&gt;B&lt;X&gt;C" gives "A",
    ''' CR, "B&lt;X&gt;C".
    ''' </summary>
    Public Function DecodeDisplayMessage(ByVal strin As String) As String
        Dim szCharbuff As String = ""
        ' bReadingtag is true between a "<" and the next ">", while szCharbuff collects the
        ' possible tag text.
        Dim bReadingtag As Boolean
        Dim resStr As String = ""
        For i = 0 To strin.Length - 1
            Select Case strin.Chars(i)
                Case "<"
                    ' A second "<" before any ">" means the earlier text was not a tag, so it is
                    ' copied out as it is: "a<b<CR>" gives "a<b" followed by a carriage return.
                    If (bReadingtag) Then
                        resStr += szCharbuff
                        szCharbuff = ""
                    End If
                    szCharbuff += strin.Chars(i)
                    bReadingtag = True
                Case ">"
                    szCharbuff += strin.Chars(i)
                    bReadingtag = False
                    ' The match is case-sensitive, so "<cr>" stays as literal text.
                    If (szCharbuff = "<CR>") Then
                        resStr += vbCr
                    ElseIf (szCharbuff = "<LF>") Then
                        resStr += vbLf
                    Else
                        resStr += szCharbuff
                    End If
                    szCharbuff = ""
                Case Else
                    If (bReadingtag) Then
                        szCharbuff += strin.Chars(i)
                    Else
                        resStr += strin.Chars(i)
                    End If
            End Select
        Next
        ' An unclosed tag at the end, such as the "<CR" in "A<CR", is kept as plain text.
        If szCharbuff <> "" Then resStr += szCharbuff
        Return resStr
    End Function
    ''' <summary>
    ''' "A", CR, LF, "B" becomes "A&lt;CR&gt;&lt;LF&gt;B". Text that already holds a literal
    ''' "&lt;CR&gt;" is not escaped, so decoding it gives back a real carriage return.
    ''' </summary>
    Public Function getDisplayMessage(ByVal strin As String)
        Dim szDisStr As String = ""
        For i = 0 To strin.Length - 1
            If strin.Chars(i) = ControlChars.Cr Then
                szDisStr = szDisStr & "<CR>"
            ElseIf strin.Chars(i) = ControlChars.Lf Then
                szDisStr = szDisStr & "<LF>"
            Else
                szDisStr = szDisStr & strin.Chars(i)
            End If
        Next
        Return szDisStr
    End Function

    Public Sub CreateReceivedActivity(Message As String, date_Time As Date, nmcon As NMConnection, ByVal receivelen As Integer)

        ' The trace is written for any positive length, even when the message is not stored below.
        If (receivelen > 0) Then AppLogger.Inst.Log(AppLogLevel.ConnTrace, nmcon.DeviceName, String.Format("[{0}] Data received ({1} byte(s)).", nmcon.DeviceName, receivelen), New String() {"ConnTrace"}, Nothing, False)
        If (nmcon.ShouldLogactivity(Message, receivelen)) Then
            ' Only output-protocol connections keep received records; CreateOutputActivity handles
            ' every other target.
            If nmcon.Target = NMApp.ConnectionTargets.OutPutProtocol Then

                Dim act As New ActivityLog

                act.Date_Time = date_Time
                act.MessageType = NMApp.ActivityLogType.[IN]
                act.Message = Message
                act.NMConnection_ID = nmcon.PrimaryKey
                act.omType = NMApp.OutMessageType.[Receive]
                ActivityLog.DB.SaveObject(act)

            End If
        End If

    End Sub

    Public Sub CreateOutputActivity(ByVal Message As String, ByVal date_Time As Date, nmcon As NMConnection, ByVal OutPutTarget As String, ByVal omType As NMApp.OutMessageType)
        ' This is the reverse of the test in CreateReceivedActivity, so a connection logs either
        ' received or sent messages, never both.
        If nmcon.Target <> NMApp.ConnectionTargets.OutPutProtocol Then
            Dim act As New ActivityLog
            act.Date_Time = date_Time
            act.MessageType = NMApp.ActivityLogType.OUT
            act.Message = Message
            act.NMConnection_ID = nmcon.PrimaryKey
            act.OutputTarget = OutPutTarget
            act.omType = omType
            ActivityLog.DB.SaveObject(act)
        End If
    End Sub

End Class
End Namespace
