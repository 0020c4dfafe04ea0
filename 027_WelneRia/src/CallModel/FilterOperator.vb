' The comparison kinds a call filter can apply to a field.
Namespace CallModel
Public Enum FilterOperator
  EqualsTo
  NotEqualsTo
  InList
  ContainsText
  GreaterOrEqual
  LessOrEqual
  NotEmpty
End Enum
End Namespace
