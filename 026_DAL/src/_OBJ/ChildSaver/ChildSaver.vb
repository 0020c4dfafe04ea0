' Base for an object that saves itself together with a list of child objects and tracks which
' children are waiting to be deleted.
Imports SQLLib

Namespace OBJ.ChildSaver
Public MustInherit Class ChildSaver(Of t As ISavObject)
    Inherits SqlObject
    Implements ISaveChildrenObject(Of t)
    ''' <summary>
    ''' saves the list 
    ''' </summary>
    ''' <remarks>  </remarks>
    Public MustOverride Property ChildLIst() As List(Of t) Implements ISaveChildrenObject(Of t).ChildLIst

    Public MustOverride Sub Saveme()

    Protected _ChildDeletList As List(Of t)

    ''' <summary>
    ''' Children with key 0 have never been stored, so there is nothing to delete and they are not
    ''' queued.
    ''' </summary>
    Public Sub AddtoChildDeletes(item As t) Implements ISaveChildrenObject(Of t).AddtoChildDeletes
        If _ChildDeletList Is Nothing Then
            _ChildDeletList = New List(Of t)
        End If
        If item.PrimaryKey <> 0 Then
            _ChildDeletList.Add(item)
        End If
    End Sub
    Public MustOverride ReadOnly Property AllowChildDelete As Boolean Implements ISaveChildrenObject(Of t).AllowChildDelete

    ''' <summary>
    ''' The parent is saved first through Saveme, then queued children are deleted, then every child
    ''' still in ChildLIst is saved. The delete list is not emptied here; ClearChildDeletes does
    ''' that.
    ''' </summary>
    Public Sub SaveObject() Implements ISaveChildrenObject(Of t).SaveObject

        Saveme()
        If Not _ChildDeletList Is Nothing Then
            For Each child As t In _ChildDeletList
                child.delete()

            Next

        End If
        If Not ChildLIst Is Nothing Then
            For Each child As t In ChildLIst
                child.SaveObject()

            Next

        End If
    End Sub

    ''' <summary>
    ''' Taking a child back in removes it from the pending deletes, so the next SaveObject saves it
    ''' instead of deleting it.
    ''' </summary>
    Public Sub OnAdd(item As t) Implements ISaveChildrenObject(Of t).OnAdd
        ''make sure its not deleted 
        If item.PrimaryKey <> 0 Then
            If _ChildDeletList IsNot Nothing AndAlso _ChildDeletList.Contains(item) Then
                _ChildDeletList.Remove(item)
            End If
        End If

    End Sub

    Public Sub ClearChildDeletes()
        If Not _ChildDeletList Is Nothing Then
            _ChildDeletList.Clear()
        End If

    End Sub

End Class

End Namespace
