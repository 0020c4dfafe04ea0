' Contracts for displayable objects that name a parent property, and for objects that have a name
' and an integer primary key.
Imports GPI

Public Interface IDisplayFieldObjwithParent
    Inherits IDisplayFieldObject
    ReadOnly Property ParentProperty As String
End Interface
Public Interface INamePrimaryKey
    Property Name As String
    Property PrimaryKey As Integer

End Interface
