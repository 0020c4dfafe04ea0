''' <summary>
''' Adds string extensions for console output and for cutting out substrings: the text between the
''' first opening character and the next closing one, empty when either is missing, or the part
''' after the last separator, which is the whole string when the separator is absent.
''' </summary>
Module StringExtensions
	<Runtime.CompilerServices.Extension>
	Public Sub Print(aString As String)
		Console.WriteLine(aString)
	End Sub

	<Runtime.CompilerServices.Extension>
	Public Function FindBetween(aString As String, chrfrom As Char, chrto As Char) As String
		Dim index As Integer = aString.IndexOf(chrfrom)
		If index > -1 Then
			index += 1
			aString = aString.Substring(index, aString.Length - index)
			index = aString.IndexOf(chrto)
			If index > -1 Then
				Return aString.Substring(0, index)
			End If
		End If
		Return ""
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetLastSplit(aString As String, Optional chr As Char = "."c) As String

		Dim arr() As String = aString.Split(chr)
		Return arr(arr.Length - 1)

	End Function
End Module
