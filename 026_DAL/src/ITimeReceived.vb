' Data-row object with a settable Time_Received date and its column names.
Imports SQLLib.Common

Public Interface ITimeReceived
Inherits IDataRowObject
    Property Time_Received As Date
    ReadOnly Property ColumnNames As IEnumerable(Of String)


End Interface
