' Buffers incoming text and cuts it after each occurrence of the splitter's end string. Each
' message keeps that end string, and unended text is held for the next AddString.
Imports ADebug

Namespace LogicServiceFuncs.Splitters
	Public Class EndCharSplitter
		Inherits SplitterBase

		Private CurMessage As String = ""
		Dim _count As Long

		Public Sub New()

		End Sub
		Public Overrides Sub AddString(ByVal str As String)
			CurMessage &= str
			_count += 1
		End Sub
		Public Overrides Function RemoveMessages() As List(Of String)
			Dim lstret As New List(Of String)
			Dim iofe As Integer = -1
			Dim thestr As String
			Dim endstr = _si.SplitEndString
			Dim foundendstr As Boolean
			Do
				iofe = CurMessage.IndexOf(endstr)
				If iofe > -1 Then
					thestr = CurMessage.Substring(0, iofe + endstr.Length)
					foundendstr = True
					lstret.Add(thestr)
					CurMessage = CurMessage.Remove(0, iofe + endstr.Length)
				Else

					Exit Do
				End If
			Loop
			' A call that finds no end string is logged, even when the buffer is empty.
			If foundendstr = False Then
				DebugBase.Current?.DebugWrite("End Char Not Found " & _si.SplitEndString)
			End If
			Return lstret
		End Function

	End Class

End Namespace
