''' <summary>
''' Declares a public class that holds no state and defines no behavior.
''' </summary>
Public Class rptCallCountItems

End Class
