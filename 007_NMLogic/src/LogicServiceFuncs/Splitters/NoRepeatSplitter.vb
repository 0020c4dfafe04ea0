' Applies the same no-repeat splitting as NoRepeatMessagSplitterBase, with the end string taken
' from SplitEndString. Pieces are cut at carriage returns, and an unended piece is put in front of
' the next chunk's first piece. A complete message equal to the previous one within 25 seconds is
' left out. Each AddString replaces the pending pieces, so any pieces not taken by RemoveMessages
' before then are lost.
Imports ADebug
Namespace LogicServiceFuncs.Splitters
	Public Class NoRepeatSplitter
		Inherits SplitterBase
#Region " No repeat splitter "



		Public Sub New()
		End Sub
		Private _lst As New List(Of Stringdt)
		Public Overrides Sub AddString(ByVal message As String)
			_lst = Split(message)
		End Sub
		Private Class Stringdt
			Public Sub New(ByVal msg As String)
				Me.msg = msg
				Me.dt = Now()
			End Sub
			Function ShoulgetRidOfme()
				Return (Now() - dt).TotalSeconds > 6
			End Function
			Friend Function Aredifferent(sd As NoRepeatSplitter.Stringdt, endStr As String) As Boolean

				If sd Is Nothing Then
					Return True
				End If

				If sd.msg = msg Then
					' Equal text more than 25 seconds apart, in either order, counts as different.
					Dim mil = (dt - sd.dt).TotalSeconds
					If Math.Abs(mil) > 25 Then
						Return True
					Else
						Return False
					End If
				End If
				Return True
			End Function
			Default Public ReadOnly Property Startswith(ByVal startStr As String) As Boolean
				Get

					If startStr <> "" Then
						Return msg.StartsWith(startStr)
					Else
						Return True
					End If
				End Get

			End Property
			Public ReadOnly Property Endswith(ByVal endStr As String) As Boolean
				Get
					Return msg.EndsWith(endStr)
				End Get
			End Property

			Public msg As String
			Public dt As Date
			Friend Sub Append(sd As Stringdt)
				msg = msg & sd.msg
			End Sub
			Friend Sub TryPrepend(sd As NoRepeatSplitter.Stringdt, endstr As String)
				If sd IsNot Nothing Then

					If Not sd.Endswith(endstr) Then
						msg = sd.msg & msg
					End If

				End If
			End Sub
		End Class

		Private _lastincomplete As Stringdt
		Private _lastsd As Stringdt
		Private Function Split(ByVal msg As String) As List(Of Stringdt)
			Dim lst As New List(Of Stringdt)
			Dim indexer As Integer = -1
			Dim str As String
			Dim endstr = _si.SplitEndString
			Do
				' Searches for vbCr but cuts SplitEndString.Length characters from there; when
				' SplitEndString is vbCr, each piece ends in it.
				indexer = msg.IndexOf(vbCr)
				If indexer > -1 Then
					str = msg.Substring(0, indexer + endstr.Length)
					lst.Add(New Stringdt(str))
					msg = msg.Remove(0, indexer + endstr.Length)
				Else
					Exit Do
				End If
			Loop
			If msg <> "" Then
				lst.Add(New Stringdt(msg))
			End If
			Return lst
		End Function
		Public Overrides Function RemoveMessages() As List(Of String)


			Dim s = _si.SplitEndString


			Dim newlst As New List(Of String)
			For Each sd In _lst
				sd.TryPrepend(_lastincomplete, s)
				' A dropped repeat still becomes _lastsd below, so the window is measured from the
				' latest copy. Copies arriving at T, T plus 20 and T plus 40 seconds return only
				' the first.
				If sd.Aredifferent(_lastsd, s) Then
					If sd.Endswith(s) Then
						newlst.Add(sd.msg)
					End If
				End If
				If sd.Endswith(s) = False Then
					_lastincomplete = sd
				Else
					_lastincomplete = Nothing
					_lastsd = sd
				End If
			Next
			Return newlst


		End Function


#End Region
	End Class

End Namespace
