''' <summary>
''' Declares the form class with no members or behaviour of its own.
''' </summary>
Public Class frmListBuilder

End Class
