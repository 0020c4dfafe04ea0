' Turns serial port input into whole STX...ETX frames and hands each one to a message handler.
' MSGAdderBase receives text or raw bytes and appends them to its SimplCommPortSplitter. It then
' drains every complete frame with RemoveMessages and calls the assigned IOldMessageHandler once
' per frame, in arrival order. The splitter keeps an unfinished frame between calls, so data split
' across reads is joined. QuickCheck lets the caller tell from the last character or byte read
' whether a frame may have ended.
Imports NMApp.NMCommunication
Imports TComSettings.Common

Namespace CPUtilities
''' <summary>
''' Messagehandler must be set before any AddMessage call, because each frame is passed to HM
''' without a null check.
''' </summary>
Public Class MSGAdderBase : Implements NMCommport.IMessageAdder
    Private msgsplit As New SimplCommPortSplitter
    Private HM As IOldMessageHandler

    Public Property Messagehandler As IOldMessageHandler Implements NMCommport.IMessageAdder.Messagehandler
        Set(ByVal value As IOldMessageHandler)
            HM = value
        End Set
        Get
            Return HM
        End Get
    End Property


    Sub AddMessage(ByVal msg As String) Implements NMCommport.IMessageAdder.AddMessage
        msgsplit.AddString(msg)
        Dim msgs As List(Of String) = msgsplit.RemoveMessages()
        For Each str As String In msgs
            HM.HandleMessage(str)
        Next
        ' Logs the frames a second time only when one call yielded more than one frame.
        If msgs.Count > 1 Then
            For Each str As String In msgs
                ADebug.DebugBase.Current?.DebugWrite(msgs.Count & " messages broken down " & str)
            Next
        End If
    End Sub



    ''' <summary>
    ''' Returns NotQuick when the text ends with ETX, meaning a frame may be complete; anything else
    ''' is NotComplete.
    ''' </summary>
    Public Function QuickCheck(msg As String) As NMCommport.MessageStatus Implements NMCommport.IMessageAdder.QuickCheck
        If msg.EndsWith(CPCHar.ETXChar) Then
            Return NMCommport.MessageStatus.NotQuick
        End If
        Return NMCommport.MessageStatus.NotComplete
    End Function

    Public Function QuickCheck(buff() As Byte, bytesread As Integer) As NMCommport.MessageStatus Implements NMCommport.IMessageAdder.QuickCheck
        ' Checks the last byte read.
        If bytesread > 0 AndAlso buff(bytesread - 1) = CPCHar.ETX Then
            Return NMCommport.MessageStatus.NotQuick
        End If
        Return NMCommport.MessageStatus.NotComplete
    End Function

    Public Sub AddMessage(buff() As Byte, bytesread As Int32) Implements NMCommport.IMessageAdder.AddMessage
        ' Only the first bytesread bytes are decoded. ASCII decoding turns bytes above 127 into
        ' "?", while control bytes such as STX and ETX pass through unchanged.
        Dim str As String = System.Text.Encoding.ASCII.GetString(buff, 0, bytesread)
        msgsplit.AddString(str)
        For Each message As String In msgsplit.RemoveMessages

            HM.HandleMessage(message)
        Next
    End Sub


End Class
''' <summary>
''' Accumulates text in CurrentMessage across AddString calls and cuts it into ETX-terminated pieces
''' when RemoveMessages runs.
''' </summary>
Public Class SimplCommPortSplitter : Implements NMApp.NMCommunication.IMessageSplitter
    Private CurrentMessage As String = String.Empty

    ''' <summary>
    ''' Overriding startChrs or EndChrs changes only the checks in RemoveMessages; SplitByETX still
    ''' splits on the ETX byte.
    ''' </summary>
    Protected Overridable ReadOnly Property startChrs As String
        Get
            Return CPCHar.STXChar
        End Get
    End Property
    Protected Overridable ReadOnly Property EndChrs As String
        Get
            Return CPCHar.ETXChar
        End Get
    End Property

    Public Sub AddString(ByVal str As String) Implements NMApp.NMCommunication.IMessageSplitter.AddString
        If CurrentMessage <> "" Then
            ADebug.DebugBase.Current?.DebugWrite("appending " & CurrentMessage & " with " & str)
        End If
        CurrentMessage &= str
    End Sub

    ''' <summary>
    ''' Each piece ends with ETX, except text after the last ETX, which is returned as a final piece.
    ''' </summary>
    Protected Overridable Function SplitByETX(ByVal msg As String) As List(Of String)
        Dim ar As New List(Of String)
        Dim currentStr As String = String.Empty
        Dim c As Char
        For g As Int32 = 0 To msg.Length - 1
            c = msg.Chars(g)
            currentStr &= c
            If Asc(c) = CPByte.ETX Then
                ar.Add(currentStr)
                currentStr = ""
            End If
        Next
        If currentStr <> "" Then
            ar.Add(currentStr)
        End If
        Return ar
    End Function

    ''' <summary>
    ''' Returns the pieces that start with STX and end with ETX. Example:
    ''' "&lt;STX&gt;A&lt;ETX&gt;x&lt;STX&gt;B" splits into "&lt;STX&gt;A&lt;ETX&gt;" and
    ''' "x&lt;STX&gt;B". The first is returned and the second is dropped because it does not start
    ''' with STX. Had the tail been "&lt;STX&gt;B", it would be the last piece and would be kept in
    ''' CurrentMessage for the next AddString to complete.
    ''' </summary>
    Public Function RemoveMessages() As List(Of String) Implements NMApp.NMCommunication.IMessageSplitter.RemoveMessages
        Dim lst As List(Of String) = SplitByETX(CurrentMessage)
        Dim retList As New List(Of String)
        If lst.Count > 0 Then
            ' The buffer is emptied here; a partial frame after the last ETX is put back below.
            CurrentMessage = String.Empty
        Else
            'lst.Count = 0
            If CurrentMessage.StartsWith(startChrs) = False Then
                ADebug.DebugBase.Current?.DebugWrite("split count = 0 start char not found " & CurrentMessage)
                CurrentMessage = String.Empty
            Else
                ADebug.DebugBase.Current?.DebugWrite("split count = 0 start char found " & CurrentMessage)
            End If
        End If
        ' i starts at 0 and tracks each piece's index, so only the last piece can be held back.
        Dim i As Int32
        For Each str As String In lst
            ' Pieces that do not start with startChrs are dropped without a log entry.
            If str.StartsWith(startChrs) = True Then
                If str.EndsWith(EndChrs) Then
                    retList.Add(str)
                Else
                    'must be the last child only should not end with ETX
                    If i = lst.Count - 1 Then
                        CurrentMessage = str
                    Else
                        ADebug.DebugBase.Current?.DebugWrite("string discarded " & str)
                    End If
                End If
            End If
            i += 1
        Next
        Return retList
    End Function

End Class
End Namespace
