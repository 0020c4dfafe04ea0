''' <summary>
''' Wraps one MapItem in a tree node and keeps the two linked both ways: the node's Tag holds the
''' item and the item's TAG holds the node. SetMI builds the node's whole subtree from the item's
''' MapItem_List, and a PropertyChanged handler keeps the node text in step with GeneralPartName.
''' The Add and Insert methods first wire a new item into its parent item or into the dummy root,
''' then place the node in the tree. SetMI runs last, after the node is in its collection, so that
''' Parent is already set. A connection is stored only on top-level items and is looked up through
''' the ancestors.
''' </summary>
Public Class MapNode
    Inherits TreeNode
    Private _mi As DAL.OBJ.MapItem
    Public Sub New()
    End Sub
    Public Sub SetMI(value As DAL.OBJ.MapItem)
        _mi = value
        MyBase.Text = value.GeneralPartName
        MyBase.Tag = value
        value.TAG = Me
        ' Only a node that is already in a parent's collection gets its MapItem_Parent set here,
        ' so callers add the node before they call SetMI.
        If Parent IsNot Nothing Then
            value.MapItem_Parent = Parent.Tag
        End If

        If MI.MapItem_List IsNot Nothing Then
            ' Each child node is added to Nodes before its own SetMI runs, so the recursion can
            ' link every child item to this node's item through Parent.Tag.
            For Each childItem In MI.MapItem_List
                Dim mn = New MapNode
                Nodes.Add(mn)
                mn.SetMI(childItem)

            Next
        End If
        AddHandler value.PropertyChanged, AddressOf _mi_PropertyChanged
    End Sub
    ReadOnly Property NmConnection_Parent As DAL.OBJ.NMConnection
        Get
            ' Walks up the ancestors to the nearest item with a connection. A top-level node with
            ' no connection returns Nothing.
            If _mi.NMConnection_Parent Is Nothing Then
                If Parent IsNot Nothing Then
                    Return CType(Parent, MapNode).NmConnection_Parent
                End If
            Else
                Return MI.NMConnection_Parent
            End If
        End Get
    End Property
    ReadOnly Property MI As DAL.OBJ.MapItem
        Get
            Return _mi
        End Get
    End Property
    Private Sub _mi_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            ' Only a GeneralPartName change updates the node. Other property changes are ignored.
            Case "GeneralPartName"
                MyBase.Text = _mi.GeneralPartName

        End Select
    End Sub
    Friend Function AddNewLowerNode(generalpartName As String) As MapNode
        Dim newItem As New DAL.OBJ.MapItem
        newItem.GeneralPartName = generalpartName
        Return AddNewLowerNode(newItem)
    End Function
    Friend Function AddNewLowerNode(mi As DAL.OBJ.MapItem) As MapNode
        Dim mn = New MapNode

        mi.MapItem_Parent = Me.MI
        ' Child items carry no connection of their own; NmConnection_Parent finds it on an
        ' ancestor.
        mi.NMConnection_Parent = Nothing
        mi.MapItem_Parent.AddInsertItem(mi, -1)

        ' Nodes.Count taken before the Add equals the new node's position; with 3 children the new
        ' one gets ItemIndex 3 and sits at index 3.
        mi.ItemIndex = Nodes.Count
        Nodes.Add(mn)

        mn.SetMI(mi)
        Return mn
    End Function

    Friend Function AddMeAsTopLevelNodewithNewMapItem(_tv As TreeView, MIDummyParent As DAL.OBJ.MapItem, nmcon As DAL.OBJ.NMConnection) As DAL.OBJ.MapItem
        Dim newItem = New DAL.OBJ.MapItem
        Return AddMeasTopLevelNode(newItem, _tv, MIDummyParent, nmcon)
    End Function


    Friend Function AddMeasTopLevelNode(mi As DAL.OBJ.MapItem, _tv As TreeView, MIDummyParent As DAL.OBJ.MapItem, nmcon As DAL.OBJ.NMConnection) As DAL.OBJ.MapItem
        ' A Nothing connection leaves the item's existing connection unchanged.
        If nmcon IsNot Nothing Then mi.NMConnection_Parent = nmcon
        ' Read before the Add, so the item's ItemIndex is the position of the new root node.
        mi.ItemIndex = _tv.Nodes.Count

        MIDummyParent.AddItemSimple(mi)

        _tv.Nodes.Add(Me)
        SetMI(mi)
        Return mi
    End Function

    Friend Function InsertNewTopLevelNode(mi As DAL.OBJ.MapItem, _tv As TreeView, MIDummyParent As DAL.OBJ.MapItem, nmcon As DAL.OBJ.NMConnection,
                                          index As Integer) As DAL.OBJ.MapItem

        If nmcon IsNot Nothing Then mi.NMConnection_Parent = nmcon

        ' The same index is used for the item's place in the dummy root and for the node's place
        ' in the tree root.
        mi.ItemIndex = index
        MIDummyParent.AddInsertItem(mi, index)
        _tv.Nodes.Insert(index, Me)
        SetMI(mi)

        Return mi
    End Function
    Friend Function InsertNewTopLevelNode(_tv As TreeView, MIDummyParent As DAL.OBJ.MapItem, nmcon As DAL.OBJ.NMConnection,
                                          index As Integer) As DAL.OBJ.MapItem
        Dim newItem = New DAL.OBJ.MapItem
        Return InsertNewTopLevelNode(newItem, _tv, MIDummyParent, nmcon, index)
    End Function
    Friend Function InsertNewNode(index As Integer, generalpartName As String, nmcon As DAL.OBJ.NMConnection) As MapNode

        Dim newItem As New DAL.OBJ.MapItem
        Return InsertNewNode(newItem, index, generalpartName, nmcon)
    End Function
    Friend Function InsertNewNode(mi As DAL.OBJ.MapItem, index As Integer, generalpartName As String, nmcon As DAL.OBJ.NMConnection) As MapNode

        Dim mn = New MapNode
        mi.GeneralPartName = generalpartName
        mi.MapItem_Parent = Me.MI
        mi.NMConnection_Parent = nmcon
        mi.MapItem_Parent.AddInsertItem(mi, index)

        mi.ItemIndex = index
        Nodes.Insert(index, mn)
        mn.SetMI(mi)
        Return mn
    End Function
    Public Sub ReindexNodes()
        Dim currentindex As Integer
        ' Numbers the children 0 to n-1 in their displayed order; children A, B, C get 0, 1, 2.
        For Each mn As MapNode In Nodes
            mn.MI.ItemIndex = currentindex
            currentindex += 1
        Next
    End Sub
End Class
