' Buffers text and cuts it after each end string, like EndCharSplitter. When a start string is
' set, each piece is also trimmed to begin at its first start string.
Imports ADebug
Namespace LogicServiceFuncs.Splitters
	Public Class GenericStartEndSplitter
		Inherits SplitterBase

		Public Sub New()
		End Sub
		Private CurMessage As String = ""
		Public Overrides Sub AddString(ByVal str As String)
			CurMessage &= str
		End Sub


		Public Overrides Function RemoveMessages() As List(Of String)
			Dim retlist As New List(Of String)
			Dim indofend As Integer = -1
			Dim s As String
			Dim endchar As String = _si.SplitEndString
			Dim endedstring As Boolean
			Do
				indofend = CurMessage.IndexOf(endchar)
				If indofend > -1 Then
					s = CurMessage.Substring(0, indofend + endchar.Length)
					endedstring = True
					' With start "<" and end ">", the buffer "xx<a>yy" yields "<a>" and keeps
					' "yy". A piece with no start string is logged, left out of the result and
					' still removed from the buffer.
					If _si.SplitStartString <> "" Then
						Dim startInd As Integer = s.IndexOf(_si.SplitStartString)
						If startInd > -1 Then
							s = s.Substring(startInd)
							retlist.Add(s)
						Else
							DebugBase.Current?.DebugWrite("Start Char Not Found " & _si.SplitStartString & " " & s)
						End If
					Else
						retlist.Add(s)
					End If
					CurMessage = CurMessage.Remove(0, indofend + endchar.Length)
				Else
					Exit Do
				End If
			Loop
			If endedstring = False Then
				DebugBase.Current?.DebugWrite("End Char Not Found " & _si.SplitEndString)
			End If

			Return retlist
		End Function
	End Class

End Namespace
