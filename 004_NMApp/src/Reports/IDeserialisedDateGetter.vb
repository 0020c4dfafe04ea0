' Contract that returns a date range of type t, where t is StartEndTimes or a type derived from
' it.
Imports GSPACints.Common

Namespace Reports
    Public Interface IDeserialisedDateGetter(Of t As StartEndTimes)

        Function GetSerialisedDateTimes() As t
    End Interface

End Namespace
