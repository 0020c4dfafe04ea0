Imports CR.Bytes
Imports CodeEx.Splitters
Imports Xunit

''' <summary>
''' ByteAppender as the protocols use it: frames built with Append and read at fixed offsets,
''' and a receive stream cut into messages by the splitters.
''' </summary>
Public Class ByteAppenderTests

    <Fact>
    Public Sub Append_FrameReadBackAtFixedOffsets()
        ' The client message layout: 0 type, 1 device key, 5 spare, 6 accept/reject, 7 message key.
        Dim ba As New ByteAppender
        ba.Append(CByte(4))
        ba.Append(1234)
        ba.Append(CByte(0))
        ba.Append(CByte(3))
        ba.Append(56.0)
        ba.Append("hi")
        Assert.Equal(17, ba.Length)
        Assert.Equal(1234, ba.GetInt(1))
        Assert.Equal(CByte(3), ba.Buff(6))
        Assert.Equal(56.0, ba.GetDouble(7))
        Assert.Equal("hi", ba.GetStringAt(15, 2))
    End Sub

    <Fact>
    Public Sub EndCharSplitter_TakesWholeMessagesAndKeepsThePartialOne()
        Dim sp As New EndCharSplitter(3)
        sp.AddBa(New ByteAppender("AB" & Chr(3) & "C"))
        Dim first = sp.RemoveMessages()
        Assert.Single(first)
        Assert.Equal("AB" & Chr(3), first(0).GetString)

        sp.AddBa(New ByteAppender("DE" & Chr(3)))
        Dim second = sp.RemoveMessages()
        Assert.Equal("CDE" & Chr(3), second.Single.GetString)
        Assert.Empty(sp.RemoveMessages())
    End Sub

    <Fact>
    Public Sub EndStringSplitter_KeepsMarkerAndDropsShortMessages()
        Dim sp As New EndStringSplitter(vbCrLf, 3)
        sp.AddBa(New ByteAppender("OK" & vbCrLf & vbCrLf & "NE"))
        Dim msgs = sp.RemoveMessages()
        ' "OK\r\n" is kept with its marker; the lone "\r\n" is shorter than 3 and dropped.
        Assert.Equal("OK\r\n", msgs.Single.GetCPlusPlusString)
    End Sub

    <Fact>
    Public Sub CutRemoveStartAndSplit_ChangeTheBufferAsDescribed()
        Dim ba As New ByteAppender("line1" & vbCrLf & vbCrLf & "line2" & vbLf)
        Assert.Equal({"line1", "line2"}, ba.SplitByLineFeed.Select(Function(b) b.GetString).ToArray)
        Assert.True(ba.Endswith(vbLf))

        Dim head = ba.RemoveStart1(5)
        Assert.Equal("line1", head.GetString)
        Assert.Equal(vbCrLf & vbCrLf & "line2" & vbLf, ba.GetString)
        ba.Cut(2)
        Assert.Equal(vbCrLf, ba.GetString)
        Assert.Equal(New Byte() {1, 2}, New ByteAppender(New Byte() {9, 1, 2, 9}, 1, 2).Buff)
    End Sub
End Class
