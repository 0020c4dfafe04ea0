' Splits text into messages that end with a carriage return and joins an unended tail onto the
' next chunk. A message equal to the last complete one is dropped when both arrive within 25
' seconds. AddString replaces the pending list rather than adding to it, so pieces not taken by
' RemoveMessages before the next AddString are lost. The last incomplete piece and the last
' complete message carry over between calls.
Imports NMApp.NMCommunication
Namespace LogicServiceFuncs.Splitters
	Public Class NoRepeatMessagSplitterBase
		Implements IMessageSplitter
#Region " No repeat splitter "


		Public Sub New()
			ENDStr = vbCr
		End Sub
		Private _lst As New List(Of Stringdt)

		Private _ENDStr As String
		Public Overridable Property ENDStr As String
			Get
				Return _ENDStr
			End Get
			Set(ByVal value As String)
				_ENDStr = value
			End Set
		End Property
		Public Sub AddString(ByVal message As String) Implements IMessageSplitter.AddString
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
			Friend Function Aredifferent(sd As NoRepeatMessagSplitterBase.Stringdt, endStr As String) As Boolean

				If sd Is Nothing Then
					Return True
				End If

				If sd.msg = msg Then
					' Times are when Split made each piece. So "A" plus CR sent at T and again at
					' T plus 10 seconds drops the second copy, while a copy at T plus 30 seconds
					' is returned.
					Dim mil = (dt - sd.dt).TotalSeconds
					If Math.Abs(mil) > 25 Then
						Return True
					Else
						Return False
					End If
				End If
				Return True
			End Function
			Default Public ReadOnly Property Endswith(ByVal endStr As String) As Boolean
				Get
					Return msg.EndsWith(endStr)
				End Get
			End Property

			Public msg As String
			Public dt As Date
			Friend Sub Append(sd As Stringdt)
				msg = msg & sd.msg
			End Sub
			Friend Sub TryPrepend(sd As NoRepeatMessagSplitterBase.Stringdt, endstr As String)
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

			Do
				' Finds vbCr but cuts ENDStr.Length characters from that point; with the default
				' ENDStr both are the single carriage return, and only the final piece can lack
				' it.
				indexer = msg.IndexOf(vbCr)
				If indexer > -1 Then
					str = msg.Substring(0, indexer + ENDStr.Length)
					lst.Add(New Stringdt(str))
					msg = msg.Remove(0, indexer + ENDStr.Length)
				Else
					Exit Do
				End If
			Loop
			If msg <> "" Then
				lst.Add(New Stringdt(msg))
			End If
			Return lst
		End Function

		Public Function RemoveMessages() As List(Of String) Implements IMessageSplitter.RemoveMessages

			Dim newlst As New List(Of String)
			For Each sd In _lst
				' A chunk "AB" is held as incomplete; the next chunk "C" plus CR becomes "ABC"
				' plus CR here, and is then compared and returned.
				sd.TryPrepend(_lastincomplete, ENDStr)
				If sd.Aredifferent(_lastsd, ENDStr) Then
					If sd.Endswith(ENDStr) Then
						newlst.Add(sd.msg)
					End If
				End If
				If sd.Endswith(ENDStr) = False Then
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
