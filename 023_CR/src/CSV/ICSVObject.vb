' Contract for objects that expose a CSV string and a Columns string.
Namespace CSV
Public Interface ICSVObject
    ReadOnly Property CSV As String
    ReadOnly Property Columns As String
End Interface
End Namespace
