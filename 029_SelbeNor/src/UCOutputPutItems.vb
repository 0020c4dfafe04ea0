''' <summary>
''' Declares a class reachable only within its own assembly; this declaration adds no fields,
''' methods or other members.
''' </summary>
Friend Class UCOutputPutItems

End Class
