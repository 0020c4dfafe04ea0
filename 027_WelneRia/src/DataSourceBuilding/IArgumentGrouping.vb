' A Friend contract that pairs series and argument text with an optional structure value.
Namespace DataSourceBuilding
Friend Interface IArgumentGrouping(Of t  As Structure)
  Property Series() As String
  Property Argument() As String
  Property value() As Nullable(Of t)
End Interface
End Namespace
