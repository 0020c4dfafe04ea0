' Declares an empty class that has only a parameterless constructor.
Namespace Userview
Public Class UserViewDrawer

    Public Sub New()

    End Sub
End Class
End Namespace
