' Builds a TreeView of plain TreeNodes for a MapItem hierarchy whose top-level items hang under a
' hidden dummy root. Each node's Tag holds its item and each item's TAG holds its node. A shared
' PropertyChanged handler uses that link to keep node text equal to GeneralPartName. The class
' also serves as the INodeAdder through which a pasted item's AddNodes calls AddNodeFromMI to
' create its nodes. Mapitems runs a message through every top-level item and then collects their
' ordered output.
Imports DAL.OBJ
Imports System.ComponentModel
Imports NMApp.MessageParts
Namespace MappingFromDB
Public Class TreeviewBuilder
    Implements DAL.OBJ.MapItem.INodeAdder
    Private WithEvents _tv As TreeView

    Private MIDummyParent As DAL.OBJ.MapItem = New DAL.OBJ.MapItem
    ''' <summary>
    ''' The connection that PasteAdd gives to items pasted at top level.
    ''' </summary>
    Private _CurrentNMCon As DAL.OBJ.NMConnection

    Public Property CurrentNMCon As DAL.OBJ.NMConnection
        Get
            Return _CurrentNMCon
        End Get
        Set(value As DAL.OBJ.NMConnection)
            _CurrentNMCon = value
        End Set
    End Property

    Public Sub New(tv As TreeView)
        _tv = tv
        MIDummyParent.ISDUMMY = True

        MIDummyParent.MapItem_List = New List(Of DAL.OBJ.MapItem)
    End Sub
    Public Sub LoadFromEnum(Of t)(nmcon As NMConnection)
        ' The enum is used only when the database returns no items for the connection.
        If Not LoadDataBaseMapItems(nmcon) Then LoadfromDBEnum(Of t)(nmcon)
    End Sub
    Private Sub LoadfromDBEnum(Of t)(nmcon As NMConnection)
        Dim MapItem As New MapItem

        MapItem.MapItem_Parent = MIDummyParent
        MIDummyParent.AddItemSimple(MapItem)


        MapItem.NMConnection_Parent = nmcon
        ' The top item is named after the connection's DeviceName, so nmcon must not be Nothing.
        MapItem.GeneralPartName = nmcon.DeviceName
        ' A node added to the tree root has no Parent, so the link below does not apply to it.
        Dim TreeNode = _tv.Nodes.Add(MapItem.GeneralPartName)
        If TreeNode.Parent IsNot Nothing Then
            MapItem.MapItem_Parent = TreeNode.Parent.Tag
        End If
        MapItem.ItemIndex = 0

        MapItem.TAG = TreeNode
        TreeNode.Tag = MapItem
        Dim currentindex As Integer = 0
        ' GetValues throws unless t is an enum type.
        For Each value As t In [Enum].GetValues(GetType(t))
            Dim mi = New DAL.OBJ.MapItem

            ' The prefix is "DB" with no separator, so a value Speed gives the child "DBSpeed".
            mi.GeneralPartName = "DB" & value.ToString
            mi.DBColumnName = value.ToString
            Dim nd = TreeNode.Nodes.Add(mi.GeneralPartName)
            mi.TAG = nd
            nd.Tag = mi

            mi.MapItem_Parent = nd.Parent.Tag
            mi.MapItem_Parent.AddItemSimple(mi)

            currentindex += 1
            AddHandler mi.PropertyChanged, AddressOf _mi_PropertyChanged

        Next
    End Sub
    Public Function LoadDataBaseMapItems(Optional nmcon As DAL.OBJ.NMConnection = Nothing) As Boolean
        Dim milst As List(Of DAL.OBJ.MapItem)
        If nmcon IsNot Nothing Then
            milst = DAL.OBJ.MapItem.DB.GetHeirachyMapItemsforConnection(nmcon)
        Else
            milst = DAL.OBJ.MapItem.DB.GetHeirachyMapItemswithConParent
        End If

        For Each mi In milst
            MIDummyParent.AddItemSimple(mi)
        Next

        ' Nodes are built for every item now in the dummy root's list, including items added
        ' before this call.
        AddtoNodesFromDB(_tv.Nodes, MIDummyParent.MapItem_List)
        Return milst IsNot Nothing AndAlso milst.Count > 0
    End Function

    Public Sub InsertNode(nmcon As DAL.OBJ.NMConnection)
        Dim SelectedNode = _tv.SelectedNode
        Dim newnode As TreeNode
        Dim index As Integer = -1
        If SelectedNode Is Nothing Then
            index = -1
            newnode = _tv.Nodes.Add("New Item")
        ElseIf SelectedNode.Parent Is Nothing Then
            index = _tv.Nodes.IndexOf(SelectedNode)
            ' The new node goes in front of the selected node in the selected node's own sibling
            ' collection. With no selection it is appended and -1 is passed on as the index.
            newnode = _tv.Nodes.Insert(index, "New Item")
        Else
            index = SelectedNode.Parent.Nodes.IndexOf(SelectedNode)
            newnode = SelectedNode.Parent.Nodes.Insert(index, "New Item")
        End If
        Dim mi = UpdateNewNodeMI(nmcon, newnode, index)

    End Sub
    Private Sub AddtoNodesFromDB(nodes As TreeNodeCollection, lst As List(Of MapItem))
        If lst IsNot Nothing Then
            For Each michild In lst
                ' Builds each item's subtree depth-first. A Nothing list adds nothing.
                AddNodeFromDB(nodes, michild)

            Next
        End If
    End Sub
    Private Sub AddNodeFromDB(nodes As TreeNodeCollection, michild As MapItem)
        Dim newnode = nodes.Add(michild.GeneralPartName)
        newnode.Tag = michild
        michild.TAG = newnode
        AddHandler michild.PropertyChanged, AddressOf _mi_PropertyChanged
        AddtoNodesFromDB(newnode.Nodes, michild.MapItem_List)
        If newnode.Parent IsNot Nothing Then
            ' The parent is expanded after each child is added, so loaded subtrees are shown open.
            newnode.Parent.ExpandAll()
        End If
    End Sub
    Public Sub AddTopNode(miparent As DAL.OBJ.MapItem, nmcon As Object)
        miparent.NMConnection_Parent = nmcon
        ' The item gets the given connection and is added to the dummy root with index -1.
        MIDummyParent.AddInsertItem(miparent, -1)
        AddNodeFromDB(_tv.Nodes, miparent)

    End Sub
    Private Function UpdateNewNodeMI(nmcon As DAL.OBJ.NMConnection, newnode As TreeNode, index As Integer) As MapItem
        Dim newMI = New MapItem With {.GeneralPartName = "New Item"}

        newMI.TAG = newnode
        newnode.Tag = newMI
        ' A root node's item gets the dummy root as its parent and the given connection. A child
        ' node's item gets the item behind its parent node and no connection.
        If newnode.Parent Is Nothing Then
            newMI.MapItem_Parent = MIDummyParent
            newMI.NMConnection_Parent = nmcon
        Else
            newMI.MapItem_Parent = newnode.Parent.Tag
        End If

        newMI.MapItem_Parent.AddInsertItem(newMI, index)
        AddHandler newMI.PropertyChanged, AddressOf _mi_PropertyChanged
        Return newMI

    End Function
    Public Sub AddNode(nmcon As DAL.OBJ.NMConnection)
        Dim SelectedNode = _tv.SelectedNode
        Dim newnode As TreeNode
        If SelectedNode IsNot Nothing Then

            newnode = SelectedNode.Nodes.Add("New Item")
            SelectedNode.ExpandAll()
        Else
            newnode = _tv.Nodes.Add("New Item")

        End If
        UpdateNewNodeMI(nmcon, newnode, -1)

    End Sub
    Public Function AddNodeFromMI(mi As DAL.OBJ.MapItem, Optional index As Integer = -1) As Object Implements DAL.OBJ.MapItem.INodeAdder.AddNodeFromMI
        Dim parentnode As TreeNode = Nothing
        If mi.MapItem_Parent IsNot Nothing Then
            ' The parent node is found through the parent item's TAG. If that TAG holds no node,
            ' the new node goes to the tree root.
            parentnode = mi.MapItem_Parent.TAG
        End If
        Dim newnode As TreeNode
        If parentnode IsNot Nothing Then
            ' An index of -1 appends the node; any other value inserts it at that position.
            If index = -1 Then
                newnode = parentnode.Nodes.Add(mi.GeneralPartName)
            Else
                newnode = parentnode.Nodes.Insert(index, mi.GeneralPartName)

            End If

            parentnode.ExpandAll()
        Else
            If index = -1 Then
                newnode = _tv.Nodes.Add(mi.GeneralPartName)
            Else
                newnode = _tv.Nodes.Insert(index, mi.GeneralPartName)

            End If

        End If
        newnode.Tag = mi
        mi.TAG = newnode
        AddHandler mi.PropertyChanged, AddressOf _mi_PropertyChanged
        Return newnode

    End Function
    Public Sub PasteAdd(node As TreeNode, parentNode As TreeNode, serr As String)
        Dim sMI = CType(node.Tag, DAL.OBJ.MapItem).GetSerialItem


        Dim newmi = New DAL.OBJ.MapItem
        newmi.GetMeFromSerialItem(sMI)
        If parentNode Is Nothing Then
            newmi.MapItem_Parent = MIDummyParent
            MIDummyParent.AddInsertItem(newmi, -1)
            ' Only a copy pasted at top level gets a connection, taken from CurrentNMCon.
            newmi.NMConnection_Parent = CurrentNMCon

        Else
            newmi.MapItem_Parent = CType(parentNode.Tag, DAL.OBJ.MapItem)
            newmi.MapItem_Parent.AddInsertItem(newmi, -1)

        End If

        ' The node subtree is not built here; AddNodes gets this builder as INodeAdder to create
        ' it.
        newmi.AddNodes(Me, -1)
    End Sub

    Public ReadOnly Property DummyParent() As DAL.OBJ.MapItem
        Get
            Return MIDummyParent
        End Get
    End Property

    Public ReadOnly Property MapList() As List(Of DAL.OBJ.MapItem)
        Get
            Return MIDummyParent.MapItem_List
        End Get
    End Property
    Public ReadOnly Property ListCount() As Integer
        Get
            If MIDummyParent.MapItem_List Is Nothing Then Return 0
            Return MIDummyParent.MapItem_List.Count
        End Get
    End Property

    Private Sub _mi_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
        Dim mi As DAL.OBJ.MapItem = sender
        CType(mi.TAG, TreeNode).Text = mi.GeneralPartName
    End Sub
    Public Sub DeleteSelectedNode()
        Dim node As TreeNode = _tv.SelectedNode
        If node IsNot Nothing Then
            CType(node.Tag, DAL.OBJ.MapItem).RemoveMeFromParent()
            If node.Parent IsNot Nothing Then
                node.Parent.Nodes.Remove(node)

            Else
                _tv.Nodes.Remove(node)
            End If
        End If
    End Sub
    Public Function Mapitems(message As String) As List(Of DAL.OBJ.MapItem)
        ' Calls GetString on every top-level item with the message and discards its results. Only
        ' after that does the second loop collect the items.
        For Each mi In MIDummyParent.MapItem_List
            Dim x As Boolean
            mi.GetString(message, Nothing, Nothing, x)
        Next

        ' The function name is used as the result variable, and GetOrderList fills it item by
        ' item.
        Mapitems = New List(Of DAL.OBJ.MapItem)
        For Each mi In MIDummyParent.MapItem_List
            mi.GetOrderList(Mapitems)
        Next


        Return Mapitems
    End Function

    Public Sub ClearAll()
        ' Empties the top-level list and the tree but keeps the dummy root for reuse.
        If MIDummyParent IsNot Nothing AndAlso MIDummyParent.MapItem_List IsNot Nothing Then
            MIDummyParent.MapItem_List.Clear()
        End If

        _tv.Nodes.Clear()
    End Sub
    Public ReadOnly Property selectedItem As DAL.OBJ.MapItem
        Get
            If _tv.SelectedNode IsNot Nothing Then Return _tv.SelectedNode.Tag
            Return Nothing
        End Get
    End Property

    Public Sub SaveAll()
        MIDummyParent.Save()
    End Sub
End Class
End Namespace
