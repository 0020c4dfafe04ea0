Imports NMDAL2

Module DateExtensions
    <System.Runtime.CompilerServices.Extension()>
    Function AddDays(InputValue As Date, number As Integer) As Date
        ' Whole days are added through DateAdd, so a negative number moves the date backward.
        Return DateAdd(DateInterval.Day, number, InputValue)
    End Function

End Module
