''' <summary>
''' Empty class with no members, holding no state or behavior.
''' </summary>
Public Class ProductPrint

End Class
