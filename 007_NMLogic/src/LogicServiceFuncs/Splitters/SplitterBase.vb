' Defines the splitter contract: text goes in through AddString and whole messages come out
' through RemoveMessages, with the DAL Splitter record in _si supplying the delimiters.
Namespace LogicServiceFuncs.Splitters
	Public Interface IServiceSplitter
		Property SplitterInfo As DAL.OBJ.Splitter
	End Interface
	Public MustInherit Class SplitterBase
		Implements IServiceSplitter
		Protected _si As DAL.OBJ.Splitter
		Protected Sub New()
		End Sub
		Public MustOverride Sub AddString(ByVal str As String)
		Public MustOverride Function RemoveMessages() As List(Of String)
		Public Property SplitterInfo As DAL.OBJ.Splitter Implements IServiceSplitter.SplitterInfo
			Get
				Return _si
			End Get
			Set(value As DAL.OBJ.Splitter)
				_si = value
			End Set
		End Property

		Shared Function GetSplitter(ByVal value As DAL.OBJ.Splitter) As SplitterBase
			' Maps each known SplitterType to its class with the record attached. Any other type
			' returns Nothing, and a Nothing record fails when SplitterType is read.
			Select Case value.SplitterType
				Case NMApp.Splitters.StartCharsplt
					Return New StartEndCharSplitter() With {.SplitterInfo = value}
				Case NMApp.Splitters.NorepeatSplit
					Return New NoRepeatSplitter() With {.SplitterInfo = value}
				Case NMApp.Splitters.GenericStartEnd
					Return New GenericStartEndSplitter() With {.SplitterInfo = value}
				Case NMApp.Splitters.EndChar
					Return New EndCharSplitter() With {.SplitterInfo = value}
			End Select
			Return Nothing
		End Function

	End Class
End Namespace
