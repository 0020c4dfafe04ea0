' Buffers text, cuts it after each character whose code is EndCharAscValue, and returns the pieces
' that begin with SplitStartChar and end with SplitEndChar. Text left after the last cut is kept
' only if it begins with SplitStartString.
Imports ADebug
Namespace LogicServiceFuncs.Splitters
	Public Class StartEndCharSplitter
		Inherits SplitterBase


		Private CurrentMessage As String = String.Empty

		Public Sub New()
		End Sub
		Public Overrides Sub AddString(ByVal str As String)
			If CurrentMessage <> "" Then
				DebugBase.Current?.DebugWrite("appending " & CurrentMessage & " with " & str)
			End If
			CurrentMessage &= str
		End Sub
		''' <summary>
		''' Cuts after each char whose code equals EndCharAscValue, keeping that char at the end
		''' of the piece; any text after the last such char is not returned.
		''' </summary>
		Protected Overridable Function SplitByETX(msg As String) As List(Of String)
			Dim tmplist As New List(Of String)
			Dim c As Char
			Dim str As String = String.Empty
			For cnt = 0 To msg.Length - 1
				c = msg.Chars(cnt)
				str &= c
				If Asc(c) = _si.EndCharAscValue Then
					tmplist.Add(str)
					str = ""
				End If
			Next
			Return tmplist
		End Function
		Public Overrides Function RemoveMessages() As List(Of String)
			Dim tmplist As List(Of String) = SplitByETX(CurrentMessage)


			Dim l As New List(Of String)
			If tmplist.Count > 0 Then
				' Keeps what follows the cut pieces. An empty SplitStartString matches any text,
				' so nothing is cleared in that case.
				CurrentMessage = CurrentMessage.Substring(String.Concat(tmplist).Length)
				If Not CurrentMessage.StartsWith(_si.SplitStartString) Then CurrentMessage = String.Empty
			Else
				If Not CurrentMessage.StartsWith(_si.SplitStartString) Then
					DebugBase.Current?.DebugWrite("split count = 0 start char not found " & CurrentMessage)
					CurrentMessage = String.Empty
				Else
					DebugBase.Current?.DebugWrite("split count = 0 start char found " & CurrentMessage)
				End If
			End If
			Dim themincnt As Integer
			' With "<" as start and ">" as end in every field, the buffer "<a>x>y" gives pieces
			' "<a>" and "x>". Then "<a>" is returned, "x>" is dropped without a log, and the
			' remainder "y" is cleared.
			For Each s As String In tmplist

				If s.StartsWith(_si.SplitStartChar) Then
					If s.EndsWith(_si.SplitEndChar) Then
						l.Add(s)
					Else
						' A piece fails the end test only when SplitEndChar differs from the cut
						' character. The last such piece goes back in front of the buffer, and
						' earlier ones are logged and dropped.
						If themincnt = tmplist.Count - 1 Then
							CurrentMessage = s & CurrentMessage
						Else
							DebugBase.Current?.DebugWrite("string discarded " & s)
						End If

					End If
				End If
				themincnt += 1
			Next
			Return l
		End Function

	End Class

End Namespace
