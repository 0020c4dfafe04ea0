Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs.Splitters
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' The splitters a TCP or serial source uses to cut its byte stream into messages, chosen by the
    ''' connection's Splitter row.
    ''' </summary>
    Public Class SplitterTests

        <Fact>
        Public Sub StartEndCharSplitter_CutsStxEtxFrames_AndDropsTextOutsideThem()
            ' Frames start with character 2 (STX) and end with character 3 (ETX), each a single
            ' character.
            Dim sp = SplitterBase.GetSplitter(New Splitter With {.SplitterType = NMApp.Splitters.StartCharsplt,
                .SingleStartChar = True, .StartCharAscValue = 2, .SingleEndChar = True, .EndCharAscValue = 3})
            Dim stx = ChrW(2), etx = ChrW(3)
            ' A frame without its ETX is held in the buffer and nothing is returned yet.
            sp.AddString(stx & "A1")
            Assert.Empty(sp.RemoveMessages())
            ' The held "STX A1" is completed by "2 ETX" into one frame. "zz" lies outside any
            ' frame and does not appear in the output.
            sp.AddString("2" & etx & "zz" & stx & "B" & etx & stx & "C" & etx)
            Assert.Equal({stx & "A12" & etx, stx & "C" & etx}, sp.RemoveMessages())
            ' Text with no STX yields nothing and must not block the next complete frame.
            sp.AddString("noise")
            Assert.Empty(sp.RemoveMessages())
            sp.AddString(stx & "D" & etx)
            Assert.Equal({stx & "D" & etx}, sp.RemoveMessages())
            ' The trailing "STX F" has no ETX yet, so only E is returned and F waits for the next
            ' read.
            sp.AddString(stx & "E" & etx & stx & "F")
            Assert.Equal({stx & "E" & etx}, sp.RemoveMessages())
            ' "G ETX" completes the held frame to "STX FG ETX". The CR LF after it is dropped,
            ' since the next frame comes out without it.
            sp.AddString("G" & etx & vbCrLf)
            Assert.Equal({stx & "FG" & etx}, sp.RemoveMessages())
            sp.AddString(stx & "H" & etx)
            Assert.Equal({stx & "H" & etx}, sp.RemoveMessages())
        End Sub

        <Fact>
        Public Sub SimplCommPortSplitter_KeepsAFrameSplitOverTwoReads()
            ' This splitter is built directly rather than through SplitterBase.GetSplitter. It
            ' keeps the open "STX B" until "C ETX" arrives.
            Dim sp As New NMLogic.CPUtilities.SimplCommPortSplitter
            Dim stx = ChrW(2), etx = ChrW(3)
            sp.AddString(stx & "A" & etx & stx & "B")
            Assert.Equal({stx & "A" & etx}, sp.RemoveMessages())
            sp.AddString("C" & etx)
            Assert.Equal({stx & "BC" & etx}, sp.RemoveMessages())
        End Sub

        <Fact>
        Public Sub NoRepeatSplitter_DropsARepeatedLine_AndJoinsALineSplitOverTwoReads()
            Dim sp = SplitterBase.GetSplitter(New Splitter With {.SplitterType = NMApp.Splitters.NoRepeat,
                .SingleEndChar = True, .EndCharAscValue = 13})
            ' Two identical "CALL 12" lines in a row give one message. The unfinished "CALL" is
            ' held until the CR in the next read.
            sp.AddString("CALL 12" & vbCr & "CALL 12" & vbCr & "CALL")
            Assert.Equal({"CALL 12" & vbCr}, sp.RemoveMessages())
            sp.AddString(" 14" & vbCr)
            ' "CALL 14" differs from the last line, so it is returned after being joined across
            ' the two reads.
            Assert.Equal({"CALL 14" & vbCr}, sp.RemoveMessages())
        End Sub

        <Fact>
        Public Sub GenericStartEndSplitter_CutsAtTheEndString_FromTheStartString_AndKeepsTheRest()
            Dim sp = SplitterBase.GetSplitter(New Splitter With {.SplitterType = NMApp.Splitters.GenericStartEnd,
                .StartChars = "<<", .EndChars = ">>"})
            ' "xx" before the start string is dropped and "<<A>>" is cut. "zz>>", which has an end
            ' string but no start, and "yy" are dropped. "<<B" is held.
            sp.AddString("xx<<A>>zz>>yy<<B")
            Assert.Equal({"<<A>>"}, sp.RemoveMessages())
            sp.AddString(">>")
            Assert.Equal({"<<B>>"}, sp.RemoveMessages())
        End Sub

        <Fact>
        Public Sub EndCharSplitter_CutsAfterEachEndChar_AndKeepsTheRest()
            Dim sp = SplitterBase.GetSplitter(New Splitter With {.SplitterType = NMApp.Splitters.EndChar,
                .SingleEndChar = True, .EndCharAscValue = Asc("|")})
            ' "a|" and "b|" are cut; "c" waits until the next read brings its end character.
            sp.AddString("a|b|c")
            Assert.Equal({"a|", "b|"}, sp.RemoveMessages())
            sp.AddString("|")
            Assert.Equal({"c|"}, sp.RemoveMessages())
        End Sub

    End Class

End Namespace
