''' <summary>
''' An empty form class with no members or behaviour.
''' </summary>
Public Class Form2

End Class
