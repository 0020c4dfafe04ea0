''' <summary>
''' Has no members, so it only adds an instantiable type to CalviLio.
''' </summary>
Public Class Initialisation

End Class
