''' <summary>
''' Empty class with no members or behaviour.
''' </summary>
Public Class Class1

End Class
