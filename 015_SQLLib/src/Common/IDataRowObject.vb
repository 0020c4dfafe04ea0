' Declares a property for the data row behind an object, extending GPI.IPK.
Namespace Common
    Public Interface IDataRowObject
        Inherits GPI.IPK
        Property DR As System.Data.DataRow
    End Interface
End Namespace
