''' <summary>
''' An extension that joins an exception's message, its first inner message and its target method
''' name with spaces, skipping any that are absent.
''' </summary>
Module ExExtension

  <System.Runtime.CompilerServices.Extension()>
  Public Function Getfullinfo(ex As Exception) As String
    Dim t As String = ex.Message
    If ex.InnerException IsNot Nothing Then t &= " " & ex.InnerException.Message
    If ex.TargetSite IsNot Nothing Then t &= " " & ex.TargetSite.Name

    Getfullinfo = t



  End Function

End Module
