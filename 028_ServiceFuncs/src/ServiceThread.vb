''' <summary>
''' Abstract base that adds no members of its own to SafeNewThread.
''' </summary>
Public MustInherit Class ServiceThread
    Inherits CR.ThreadClasses.SafeNewThread

End Class
