' Contract for an object that supplies a DateTime when asked.
Namespace General
Public Interface IDateGetter
    Function GetDate() As DateTime

End Interface
End Namespace
