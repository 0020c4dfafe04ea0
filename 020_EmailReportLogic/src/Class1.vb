''' <summary>
''' Empty public class that declares no members or behavior.
''' </summary>
Public Class Class1

End Class
