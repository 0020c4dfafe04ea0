''' <summary>
''' Contract for saving a list to a named file, reading it back, checking and listing stored files,
''' and reporting a warning text.
''' </summary>
Public Interface ISerialiser
    Sub Serialise(lst As IList, shortfilename As String)
    Function Deserialise(shortfilename As String) As IList
    Function FileExists(sfile As String) As Boolean
    Function getallFileNames() As List(Of String)
    Function GetWarning() As String
    Sub SaveAll(lst As IList)
End Interface
