' Interfaces for objects that save and delete themselves, and for parents that save a child list
' and queue child deletions.
Imports GPI

Namespace OBJ.ChildSaver
Public Interface ISavObject
    Inherits IPK

    Sub SaveObject()
    Sub delete()

End Interface

Public Interface ISaveChildrenObject(Of t As ISavObject)

    Sub SaveObject()

    Property ChildLIst As List(Of t)

    Sub AddtoChildDeletes(item As t)

    Sub OnAdd(item As t)

    ReadOnly Property AllowChildDelete As Boolean

End Interface


End Namespace
