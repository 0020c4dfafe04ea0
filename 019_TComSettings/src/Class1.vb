''' <summary>
''' An empty public class with no members.
''' </summary>
Public Class Class1


End Class
