' Declares a builder that produces command text from a list of property names.
Namespace ObjectBased
    Public Interface ICommandtextBuilder
        Function GetCommandText(lstProps As IEnumerable(Of String)) As String
    End Interface
End Namespace
