' A contract for objects that carry one nullable Long, which can be both read and written.
Namespace DataSourceObjects
Public Interface INumberGrouping

  Property IntValue() As Nullable(Of Long)

End Interface
End Namespace
