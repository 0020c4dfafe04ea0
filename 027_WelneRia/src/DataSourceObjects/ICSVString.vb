Namespace DataSourceObjects
''' <summary>
''' Axis header names plus how many data values the object holds.
''' </summary>
Public Interface ICSVString
  ReadOnly Property XHeader() As String
  ReadOnly Property YHeader() As String
  ReadOnly Property DataValueCount() As Integer
End Interface

End Namespace
