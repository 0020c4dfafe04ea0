' Declares row-backed object contracts: one filled through SetDataRow, the other exposing a row, a
' primary key and table details.
Namespace ObjectBased
    Public Interface IdrObject
        Sub SetDataRow(dr As DataRow, bph As Bpobject.BPHolder)
        ReadOnly Property ColumnNames As IEnumerable(Of String)
    End Interface

    Public Interface IDataRowObject
        Inherits IGetValueTableName
        Property PrimaryKey() As Object
        Property DR As DataRow
    End Interface
End Namespace
