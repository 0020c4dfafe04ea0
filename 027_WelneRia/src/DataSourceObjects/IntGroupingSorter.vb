' Orders number groupings by their nullable IntValue; when either value is Nothing,
' Nullable.Compare decides, so a missing value sorts before any present one.
Namespace DataSourceObjects
Public Class IntGroupingSorter
    Implements IComparer(Of INumberGrouping)
    Public Function Compare(x As INumberGrouping, y As INumberGrouping) As Integer Implements IComparer(Of INumberGrouping).Compare
        If Not x.IntValue.HasValue OrElse Not y.IntValue.HasValue Then Return System.Nullable.Compare(x.IntValue, y.IntValue)
        If x.IntValue > y.IntValue Then Return 1
        If x.IntValue = y.IntValue Then Return 0
        Return -1
    End Function
End Class
End Namespace
