' Declares value access by property name and, on top of it, the table name and primary key name an
' object maps to.
Imports System.ComponentModel

Namespace ObjectBased
    Public Interface IGetValue
        Function GetDBValue(Optional propname As String = Nothing) As Object
        Sub Setvalue(value As Object, Optional propname As String = Nothing)
        ''' <summary>
        ''' As the default property, obj("Name") or obj("Name", True) evaluates this member.
        ''' </summary>
        Default ReadOnly Property IncludeinSqlParamaters(propname As String, Optional isupdate As Boolean = False) As Boolean
    End Interface

    Public Interface IGetValueTableName
        Inherits IGetValue
        ReadOnly Property GetTableName As String
        ReadOnly Property PrimaryKeyName As String
    End Interface
End Namespace
