Namespace DataSourceObjects
''' <summary>
''' The position of an item's period in time, which report lists are sorted by.
''' </summary>
Public Interface ITimeDiffVal
  Property TimeDiffval As Integer
End Interface

End Namespace
