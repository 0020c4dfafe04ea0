''' <summary>
''' Has no members. Friend, so callers that import both CalviLio and NMLogic reach NMLogic.Initialisation.
''' </summary>
Friend Class Initialisation

End Class
