' Cuts a growing byte buffer into complete messages. Callers add received bytes with AddBa and
' then call RemoveMessages, which repeatedly finds a terminator, takes everything up to and
' including it off the front of the buffer, and returns the pieces. Bytes after the last
' terminator stay buffered for the next call, and pieces shorter than the minimum length are
' removed but not returned.
Imports CR.Bytes

Namespace Splitters


    Public MustInherit Class Splitterbase
        ''' <summary>
        ''' Buffer shared by AddBa and RemoveMessages; the minimum length counts the terminator
        ''' bytes too.
        ''' </summary>
        Protected _ba As New ByteAppender
        Protected _minlength As Integer = 2

        Public MustOverride Function RemoveMessages() As List(Of ByteAppender)

        Public Sub AddBa(ByVal ba As ByteAppender)
            _ba.Append(ba)
        End Sub
    End Class


    Public Class EndCharSplitter
        Inherits Splitterbase
        Private _EndCharacterByte As Byte

        Sub New(ByVal EndCharacterByte As Byte, Optional minlength As Integer = 2)
            _EndCharacterByte = EndCharacterByte
            _minlength = minlength
        End Sub
        ''' <summary>
        ''' Example with terminator byte E and buffered bytes A B E E C: the first pass returns A B
        ''' E, the second removes the lone E, which is shorter than 2 and is dropped, and C stays
        ''' buffered.
        ''' </summary>
        Public Overrides Function RemoveMessages() As List(Of ByteAppender)
            Dim ols As New List(Of ByteAppender)
            Dim bt As Byte = _EndCharacterByte
            While True
                Dim il = _ba.IndexOf(bt)
                If il > -1 Then
                    Dim nba = _ba.RemoveStart1(il + 1)
                    If nba.Length >= _minlength Then
                        ols.Add(nba)
                    End If
                Else
                    Exit While
                End If
            End While
            Return ols
        End Function

    End Class

    Public Class StartEndStringSplitter
        Inherits Splitterbase
        Private _EndChars As String
        Private _startChars As String


        Sub New(ByVal EndChars As String, ByVal StartChars As String, Optional minlength As Integer = 2)
            _EndChars = EndChars
            _startChars = StartChars
            _minlength = minlength
        End Sub

        ''' <summary>
        ''' A piece is returned only if the start string occurs anywhere in the buffer, not
        ''' necessarily before the terminator; otherwise the text up to the terminator is discarded.
        ''' The whole buffer is converted to text again on every pass.
        ''' </summary>
        Public Overrides Function RemoveMessages() As List(Of ByteAppender)
            Dim ols As New List(Of ByteAppender)
            Dim piEndIndex, PiStartIndex As Integer
            Dim psbstr As String = ""

            Do
                psbstr = _ba.GetString
                piEndIndex = psbstr.IndexOf(_EndChars)
                If piEndIndex > -1 Then
                    PiStartIndex = psbstr.IndexOf(_startChars)
                    If PiStartIndex > -1 Then
                        Dim nba = _ba.RemoveStart1(piEndIndex + _EndChars.Length)
                        If nba.Length >= _minlength Then
                            ols.Add(nba)
                        End If
                    Else
                        _ba.RemoveStart1(piEndIndex + _EndChars.Length)
                    End If

                Else
                    Exit Do
                End If
            Loop

            Return ols

        End Function
    End Class

    Public Class EndStringSplitter
        Inherits Splitterbase
        Private _EndChars As String

        ''' <summary>
        ''' Takes effect from the next RemoveMessages call, and bytes already buffered are searched
        ''' with the new terminator.
        ''' </summary>
        Public Sub SetEndChars(ByVal EndChars As String)
            _EndChars = EndChars
        End Sub


        Sub New(ByVal EndChars As String, Optional minlength As Integer = 2)
            _EndChars = EndChars
            _minlength = minlength
        End Sub

        Public Overrides Function RemoveMessages() As List(Of ByteAppender)
            Dim ols As New List(Of ByteAppender)
            Dim psbstr As String

            Do
                psbstr = _ba.GetString
                Dim piEndIndex = psbstr.IndexOf(_EndChars)
                If piEndIndex > -1 Then
                    Dim nba = _ba.RemoveStart1(piEndIndex + _EndChars.Length)
                    If nba.Length >= _minlength Then
                        ols.Add(nba)
                    End If
                Else
                    Exit Do
                End If
            Loop

            Return ols


        End Function
    End Class
End Namespace
