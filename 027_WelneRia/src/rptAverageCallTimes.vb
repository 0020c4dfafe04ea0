''' <summary>
''' Declares a public class that adds no fields, methods or other members.
''' </summary>
Public Class rptAverageCallTimes

End Class
