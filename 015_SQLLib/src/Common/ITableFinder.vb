' Declares a contract for checking whether a table exists and for getting its row count.
Namespace Common
    Public Interface ITableFinder
        Function DoesTableExist() As Boolean
        Function GetTableRowcount() As Integer
    End Interface
End Namespace
