''' <summary>
''' Contract for objects that add their own content to a JoinInfo.
''' </summary>
Public Interface ITableDataBuilder
    Sub AddToTable(ByVal tb As SQLLib.SqlObject.JoinInfo)


End Interface
