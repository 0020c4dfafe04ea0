' Keeps a WinForms TreeView and a tree of MapItem objects in step, so that editing one also edits
' the other. Each TreeNode holds its MapItem in Tag, and each MapItem holds its TreeNode in TAG. A
' hidden dummy MapItem acts as the root, and its MapItem_List holds the top-level items. Items
' come from the database, from an enum, from user insert/add/paste, or back from MapItem itself
' through the INodeAdder callback. Every item given a node is subscribed to PropertyChanged, so
' that renaming it updates the node text.
Imports System.ComponentModel
Imports NMApp.MessageParts
Imports DAL.OBJ
Imports System.Windows.Forms

Imports DebugSettings
Imports System.Data.SqlClient

Namespace MappingFromDB
Public Class TreeviewBuilder
    Implements DAL.OBJ.MapItem.INodeAdder
    Private WithEvents _tv As TreeView
    ''' <summary>
    ''' Never shown in the tree. Its MapItem_List is the list of top-level items that MapList,
    ''' ListCount, Mapitems, ClearAll and SaveAll all work on.
    ''' </summary>
    Private MIDummyParent As New DAL.OBJ.MapItem
    ''' <summary>
    ''' used to save the connection to use for mapitem connection parent whe a new item is created inside
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CurrentNMCon As NMConnection
    Public Sub New(tv As TreeView)
        _tv = tv
        MIDummyParent.ISDUMMY = True 'only place as dummy ctor makes previous work
        ' The list is created here so that AddItemSimple and the property getters can use it
        ' before anything is loaded.
        MIDummyParent.MapItem_List = New List(Of MapItem)
    End Sub
    ''' <summary>
    ''' Database items take priority. The enum layout is only built when the database returns none.
    ''' </summary>
    Public Sub LoadFromEnum(Of t)(nmcon As NMConnection)
        If LoadDataBaseMapItems(nmcon) = False Then
            LoadfromDBEnum(Of t)(nmcon)
        End If
    End Sub
    ''' <summary>
    ''' Creates one top-level item for the connection, named after its device. Under it, one child
    ''' is created per value of the enum t, named "DB" plus the value name, with the value name as
    ''' its column.
    ''' </summary>
    Private Sub LoadfromDBEnum(Of t)(nmcon As NMConnection)
        Dim miCon As New MapItem
        miCon.MapItem_Parent = MIDummyParent
        MIDummyParent.AddItemSimple(miCon)
        miCon.NMConnection_Parent = nmcon
        miCon.GeneralPartName = nmcon.DeviceName
        Dim newnodeC = _tv.Nodes.Add(miCon.GeneralPartName)

        miCon.ItemIndex = 0
        miCon.TAG = newnodeC
        newnodeC.Tag = miCon 'make reference to tree node


        Dim cnt As Integer = 0
        For Each en As t In [Enum].GetValues(GetType(t))
            Dim newMI = New MapItem
            newMI.GeneralPartName = "DB" + en.ToString
            newMI.DBColumnName = en.ToString
            Dim newnode = newnodeC.Nodes.Add(newMI.GeneralPartName) 'make a reference to the new map item in treeview
            newMI.TAG = newnode
            newnode.Tag = newMI

            ' The parent is read back from the tree node just created, so it is miCon. Children
            ' are added without an index, in enum order.
            newMI.MapItem_Parent = newnode.Parent.Tag
            newMI.MapItem_Parent.AddItemSimple(newMI) 'dont know index as yet

            cnt += 1

            AddHandler newMI.PropertyChanged, AddressOf _mi_PropertyChanged
        Next
    End Sub
    ''' <summary>
    ''' Loads items for one connection, or, when none is given, every item that has a connection
    ''' parent. They are appended under the dummy root, and nodes are then built for the root's
    ''' whole list. Returns True only when at least one item came back.
    ''' </summary>
    Public Function LoadDataBaseMapItems(Optional nmcon As NMConnection = Nothing) As Boolean ' returns boolean - were there any
        Dim lst As List(Of MapItem)
        If nmcon IsNot Nothing Then
            lst = DAL.OBJ.MapItem.DB.GetHeirachyMapItemsforConnection(nmcon)
        Else
            lst = DAL.OBJ.MapItem.DB.GetHeirachyMapItemswithConParent
        End If
        For Each mi In lst
            MIDummyParent.AddItemSimple(mi)
        Next

        AddtoNodesFromDB(_tv.Nodes, MIDummyParent.MapItem_List)
        If lst Is Nothing Then
            Return False
        End If
        Return lst.Count > 0
    End Function
    ''' <summary>
    ''' Inserts a sibling before the selected node. If the third child (index 2) is selected, the
    ''' new node takes index 2 and the selected one moves to 3. The same index is passed on so the
    ''' MapItem list keeps the same order. With no selection, the node is appended and index stays
    ''' -1.
    ''' </summary>
    Public Sub InsertNode(nmcon As NMConnection)
        Dim currentnode = _tv.SelectedNode
        Dim newnode As TreeNode
        Dim index As Integer = -1
        If currentnode Is Nothing Then
            index = -1
            newnode = _tv.Nodes.Add("New Item")
        ElseIf currentnode.Parent Is Nothing Then
            index = _tv.Nodes.IndexOf(currentnode)
            newnode = _tv.Nodes.Insert(index, "New Item")
        Else
            index = currentnode.Parent.Nodes.IndexOf(currentnode)
            newnode = currentnode.Parent.Nodes.Insert(index, "New Item")
        End If
        UpdateNewNodeMI(nmcon, newnode, index)
    End Sub
    Private Sub AddtoNodesFromDB(nodes As TreeNodeCollection, lst As List(Of MapItem))
        If lst IsNot Nothing Then
            For Each mc In lst
                AddNodeFromDB(nodes, mc)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the node, links it both ways, then recurses into the item's children, so the whole
    ''' subtree appears in one call.
    ''' </summary>
    Private Sub AddNodeFromDB(nodes As TreeNodeCollection, michild As MapItem)
        Dim nodechild = nodes.Add(michild.GeneralPartName)
        nodechild.Tag = michild 'make reference in tree node
        michild.TAG = nodechild 'make reference to node in mapitem

        AddHandler michild.PropertyChanged, AddressOf _mi_PropertyChanged
        AddtoNodesFromDB(nodechild.Nodes, michild.MapItem_List)
        If nodechild.Parent IsNot Nothing Then
            nodechild.Parent.ExpandAll()
        End If
    End Sub
    ''' <summary>
    ''' Links the connection before adding, so the new top-level item is saved under that
    ''' connection.
    ''' </summary>
    Public Sub AddTopNode(miparent As MapItem, nmcon As Object)
        miparent.NMConnection_Parent = nmcon
        MIDummyParent.AddInsertItem(miparent, -1)
        AddNodeFromDB(_tv.Nodes, miparent)
    End Sub
    ''' <summary>
    ''' Shared by InsertNode and AddNode. A top-level node gets the dummy root as parent plus the
    ''' connection; a nested node gets the MapItem in its parent node's Tag. The item is then
    ''' inserted at index, where -1 appends.
    ''' </summary>
    Private Function UpdateNewNodeMI(nmcon As NMConnection, newnode As TreeNode, index As Integer) As MapItem
        Dim NewMi As New MapItem
        NewMi.GeneralPartName = "New Item"
        NewMi.TAG = newnode
        newnode.Tag = NewMi
        If newnode.Parent Is Nothing Then
            NewMi.MapItem_Parent = MIDummyParent  'need to handle toplevel item for delete. adding to parent item collection
            NewMi.NMConnection_Parent = nmcon 'need to add Nmcon as parent when top level 
        Else
            NewMi.MapItem_Parent = newnode.Parent.Tag()  'need to handle toplevel item for delete. adding to parent item collection
        End If
        NewMi.MapItem_Parent.AddInsertItem(NewMi, index)
        AddHandler NewMi.PropertyChanged, AddressOf _mi_PropertyChanged
        Return NewMi
    End Function

    Public Sub AddNode(nmcon As NMConnection, parentNode As TreeNode)
        Dim newnode As TreeNode
        If parentNode IsNot Nothing Then
            newnode = parentNode.Nodes.Add("New Item")
            parentNode.ExpandAll()
        Else
            newnode = _tv.Nodes.Add("New Item")
        End If
        UpdateNewNodeMI(nmcon, newnode, -1)

    End Sub

    ''' <summary>
    ''' Uses the selection as the parent, so the new item becomes a last child of the selected node.
    ''' InsertNode instead makes it a sibling. With no selection it becomes top-level.
    ''' </summary>
    Public Sub AddNode(nmcon As NMConnection)
        Dim currentparent = _tv.SelectedNode
        AddNode(nmcon, currentparent)
    End Sub
    ''' <summary>
    ''' Callback through which MapItem creates nodes for itself. The parent node is found from the
    ''' parent item's TAG, and when that is Nothing the node goes at top level. The index is used
    ''' for Insert unless it is -1, which appends.
    ''' </summary>
    Public Function AddNodeFromMI(mi As MapItem, Optional index As Integer = -1) Implements DAL.OBJ.MapItem.INodeAdder.AddNodeFromMI
        Dim parentNodeMi As TreeNode = Nothing
        If mi.MapItem_Parent IsNot Nothing Then
            parentNodeMi = mi.MapItem_Parent.TAG
        End If

        Dim newnode As TreeNode
        If parentNodeMi IsNot Nothing Then
            If index = -1 Then
                newnode = parentNodeMi.Nodes.Add(mi.GeneralPartName)
            Else
                newnode = parentNodeMi.Nodes.Insert(index, mi.GeneralPartName)
            End If
            parentNodeMi.ExpandAll()
        Else
            If index = -1 Then
                newnode = _tv.Nodes.Add(mi.GeneralPartName)
            Else
                newnode = _tv.Nodes.Insert(index, mi.GeneralPartName)
            End If
        End If
        newnode.Tag = mi 'saving mi in new node
        mi.TAG = newnode

        AddHandler mi.PropertyChanged, AddressOf _mi_PropertyChanged
        Return newnode
    End Function

    ''' <summary>
    ''' Copies the source item by round-tripping it through its serial form, so the pasted item is a
    ''' separate object. It is appended under the target or the dummy root, and a top-level paste
    ''' takes CurrentNMCon. AddNodes then calls back into AddNodeFromMI to create its nodes.
    ''' </summary>
    Public Sub PasteAdd(node As TreeNode, parentNode As TreeNode, serr As String)
        Dim newser = CType(node.Tag, MapItem).GetSerialItem
        Dim newMI As New MapItem
        newMI.GetMeFromSerialItem(newser)

        If parentNode Is Nothing Then
            newMI.MapItem_Parent = MIDummyParent
            MIDummyParent.AddInsertItem(newMI, -1)
            newMI.NMConnection_Parent = Me.CurrentNMCon
        Else
            newMI.MapItem_Parent = parentNode.Tag
            newMI.MapItem_Parent.AddInsertItem(newMI, -1)
        End If

        newMI.AddNodes(Me, -1)

    End Sub
    Public ReadOnly Property DummyParent As MapItem
        Get
            Return MIDummyParent
        End Get
    End Property
    Public ReadOnly Property MapList As List(Of MapItem)
        Get
            Return MIDummyParent.MapItem_List
        End Get
    End Property
    Public ReadOnly Property ListCount As Integer
        Get
            If MIDummyParent.MapItem_List Is Nothing Then
                Return 0
            End If
            Return MIDummyParent.MapItem_List.Count
        End Get
    End Property
    ''' <summary>
    ''' Any property change resets the node text. This relies on TAG already holding the item's
    ''' TreeNode, which every path that subscribes has set.
    ''' </summary>
    Private Sub _mi_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
        Dim mi As MapItem = CType(sender, MapItem)
        mi.TAG.Text = mi.GeneralPartName
    End Sub

    Public Sub DeleteNode(node As TreeNode)
        If node Is Nothing Then
            Return
        End If
        ' The item is detached from its parent list before the node is removed, so the two trees
        ' stay the same size.
        CType(node.Tag, MapItem).RemoveMeFromParent()
        If node.Parent IsNot Nothing Then
            node.Parent.Nodes.Remove(node)
        Else
            _tv.Nodes.Remove(node)
        End If
    End Sub
    Public Sub DeleteSelectedNode()
        Dim node = _tv.SelectedNode
        DeleteNode(node)
    End Sub
    ''' <summary>
    ''' Two passes over the top-level items. First each item reads its parts from message, then each
    ''' adds itself to res in order. Collecting only starts once every item has read the message.
    ''' </summary>
    Public Function Mapitems(ByVal message As String) As List(Of MapItem)
        Dim isSet As Boolean
        For Each mi In MIDummyParent.MapItem_List
            mi.GetString(message, Nothing, Nothing, isSet)
        Next
        Dim res As New List(Of MapItem)
        For Each mi In MIDummyParent.MapItem_List
            mi.GetOrderList(res)
        Next

        Return res

    End Function

    Public Sub ClearAll()
        ' Clears both the item list and the nodes, so nothing is left in either tree.
        If MIDummyParent IsNot Nothing AndAlso MIDummyParent.MapItem_List IsNot Nothing Then
            MIDummyParent.MapItem_List.Clear()
        End If
        _tv.Nodes.Clear()
    End Sub

    Public ReadOnly Property selectedItem As MapItem
        Get
            If _tv.SelectedNode IsNot Nothing Then
                Return CType(_tv.SelectedNode.Tag, MapItem)
            End If
            Return Nothing
        End Get
    End Property

    Public Sub SaveAll()
        ' Saving starts at the dummy root, whose children are the top-level items.
        MIDummyParent.Save()
    End Sub

End Class
End Namespace
