''' <summary>
''' Declares a public class whose body here adds no fields or methods.
''' </summary>
Public Class frmCustomiseBase


End Class
