Namespace DataSourceObjects
''' <summary>
''' Axis header names plus how many data values the object holds.
''' </summary>
Public Interface ICSVString
  ReadOnly Property XHeader() As String
  ReadOnly Property YHeader() As String
  ReadOnly Property DataValueCount() As Integer
  ''' <summary>
  ''' The text of data value index in the row named sprop.
  ''' </summary>
  Default ReadOnly Property CSValue(sprop As String, index As Integer) As String
End Interface

End Namespace
