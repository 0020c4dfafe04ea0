' Lets a row object switch between a named table and its default.
Namespace Serv.DataDirect
Public Interface ITableNameObject
    Sub settablename(ByVal tablename As String)
    Sub SetTodefault()
    ReadOnly Property Time_ReceivedName As String
End Interface
End Namespace
