''' <summary>
''' An extension that adds whole days to a Date through DateAdd; a negative number subtracts days.
''' </summary>
Module Dext
  <System.Runtime.CompilerServices.Extension()> _
 Public Function AddDays(InputValue As Date, number As Integer) As Date
    AddDays = DateAdd(DateInterval.Day, number, InputValue)
  End Function

End Module
