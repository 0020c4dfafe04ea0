' Builds a TreeView of MapNode objects whose top-level MapItems all hang under a hidden dummy root
' item. Items come from the database, from enum values, or from user actions such as add, insert,
' paste and delete, each of which changes the item hierarchy and the tree together. Saving and
' error reporting go through the dummy root. Dragging a node onto another node at the same depth
' moves it among that node's siblings. Afterwards the sibling ItemIndex values are renumbered.
Imports System.ComponentModel
Imports NMApp.MessageParts
Namespace MappingFromDB
Public Class MappingTVBuilder

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach the drag events to this tree.
    ''' </summary>
    Private WithEvents _tv As TreeView

    ''' <summary>
    ''' Holds every top-level item. SaveAll, IsValid and Error all read from this item.
    ''' </summary>
    Private MIDummyParent As DAL.OBJ.MapItem = New DAL.OBJ.MapItem
    ''' <summary>
    ''' The control that starts the drag-and-drop operation.
    ''' </summary>
    Private _ctl As Control
    Public Sub New(tv As TreeView, ctl As Control)
        _tv = tv
        MIDummyParent.ISDUMMY = True

        ' The list is created here because the other methods read MapItem_List.
        MIDummyParent.MapItem_List = New List(Of DAL.OBJ.MapItem)
        _ctl = ctl
    End Sub

    Public Function LoadDataBaseMapItems(Optional nmcon As DAL.OBJ.NMConnection = Nothing) As Boolean
        Dim milst As List(Of DAL.OBJ.MapItem)
        ' With a connection, only that connection's items are loaded; without one, the items that
        ' have a connection parent are loaded.
        If nmcon IsNot Nothing Then
            milst = DAL.OBJ.MapItem.DB.GetHeirachyMapItemsforConnection(nmcon)
        Else
            milst = DAL.OBJ.MapItem.DB.GetHeirachyMapItemswithConParent
        End If
        For Each mi In milst
            mi.CustomMapper = DAL.Decoding.CustomMapper.Inst
            Dim mn As New MapNode
            ' If nmcon is Nothing, the item keeps the connection it was loaded with.
            mn.AddMeasTopLevelNode(mi, _tv, MIDummyParent, nmcon)

        Next
        ' Returns False for an empty result, and LoadEnums then falls back to building items from
        ' the enum.
        Return milst IsNot Nothing AndAlso milst.Count > 0


    End Function
    Public Function LoadAllNonDataBaseMapItems() As Boolean
        Dim milst = DAL.OBJ.MapItem.DB.GetNonDBMapItemswithConParent
        For Each mi In milst
            mi.CustomMapper = DAL.Decoding.CustomMapper.Inst
            Dim mn As New MapNode
            ' Passes the item's own connection, so its connection stays the same.
            mn.AddMeasTopLevelNode(mi, _tv, MIDummyParent, mi.NMConnection_Parent)

        Next
        Return milst IsNot Nothing AndAlso milst.Count > 0

    End Function
    Private Sub LoadfromDBEnum(nmcon As DAL.OBJ.NMConnection, enumtype As Type)
        Dim mn As New MapNode
        ' Creates one top-level node for the connection; each enum value then becomes a child of
        ' it.
        mn.AddMeAsTopLevelNodewithNewMapItem(_tv, Me.MIDummyParent, nmcon)

        Dim currentindex As Integer = 0
        For Each value In [Enum].GetValues(enumtype)
            ' An enum value named Speed gives a child shown as "DB_Speed" whose DBColumnName is
            ' "Speed".
            mn.AddNewLowerNode("DB_" & value.ToString).MI.DBColumnName = value.ToString
            currentindex += 1
        Next

    End Sub
    Public Sub LoadEnums(nmcon As DAL.OBJ.NMConnection, enumtype As Type)
        If Not LoadDataBaseMapItems(nmcon) Then LoadfromDBEnum(nmcon, enumtype)

    End Sub
    Public ReadOnly Property IsValid As Boolean
        Get
            ' Any non-empty error text on the dummy root makes the builder invalid.
            Return MIDummyParent.sError = ""
        End Get
    End Property
    Public ReadOnly Property [Error] As String
        Get
            Return MIDummyParent.sError
        End Get
    End Property
    Public Sub SaveAll()
        MIDummyParent.Save()
    End Sub
    ''' <summary>
    ''' SaveAll, with the message of a failed save in serr.
    ''' </summary>
    Public Sub SaveAll(ByRef serr As String)
        Try
            SaveAll()
        Catch ex As Exception
            ' serr is assigned only when the save throws, so the caller must set it before the
            ' call.
            serr = ex.Message
        End Try
    End Sub


    Public Sub InsertNode(Optional nmcon As DAL.OBJ.NMConnection = Nothing)


        Dim SelectedNode As MapNode = _tv.SelectedNode
        Dim index As Integer = -1
        Dim NewNode As New MapNode
        ' With no selection, a new top-level node is appended. If neither the argument nor the
        ' first top-level item gives a connection, nothing is added.
        If SelectedNode Is Nothing Then
            If nmcon Is Nothing Then nmcon = GetFirstCon()
            If nmcon IsNot Nothing Then
                Dim mn = New MapNode
                mn.AddMeAsTopLevelNodewithNewMapItem(_tv, MIDummyParent, nmcon)
                Return
            End If

        ElseIf SelectedNode.Parent Is Nothing Then
            ' A selected root node takes the selected item's connection as the default. The new
            ' top-level node goes in at the selected node's position and pushes that node down one
            ' place.
            If nmcon Is Nothing Then nmcon = SelectedNode.MI.NMConnection_Parent
            If nmcon IsNot Nothing Then
                index = _tv.Nodes.IndexOf(SelectedNode)
                Dim mn = New MapNode
                mn.InsertNewTopLevelNode(_tv, MIDummyParent, nmcon, index)
                Return
            End If


        Else
            ' For a child selection, the index is the selected node's position among its siblings.
            ' The new item is inserted under the selected node at that index and has no
            ' connection.
            index = SelectedNode.Parent.Nodes.IndexOf(SelectedNode)
            SelectedNode.InsertNewNode(index, "New Item", Nothing)

        End If


    End Sub
    Private Function GetFirstCon() As DAL.OBJ.NMConnection
        If DummyParent.MapItem_List IsNot Nothing Then
            ' Returns on the first pass of the loop, so only the first top-level item's connection
            ' is used, even when it is Nothing.
            For Each mi In DummyParent.MapItem_List
                Return mi.NMConnection_Parent
            Next
        End If
        Return Nothing
    End Function
    Public Sub AddTopNode(miparent As DAL.OBJ.MapItem, nmcon As Object)
        Dim mn = New MapNode
        mn.AddMeasTopLevelNode(miparent, _tv, MIDummyParent, nmcon)
    End Sub


    Public Sub AddNode(nmcon As DAL.OBJ.NMConnection)


        Dim SelectedNode As MapNode = _tv.SelectedNode
        ' With a selection, a child named "New Item" is appended under it and the subtree is
        ' expanded.
        If SelectedNode IsNot Nothing Then
            SelectedNode.AddNewLowerNode("New Item")
            SelectedNode.ExpandAll()
            Return
        End If
        ' With no selection, a new top-level node is added only if a connection can be found.
        If nmcon Is Nothing Then nmcon = GetFirstCon()
        If nmcon IsNot Nothing Then
            SelectedNode = New MapNode
            SelectedNode.AddMeAsTopLevelNodewithNewMapItem(_tv, MIDummyParent, nmcon)
        End If


    End Sub
    ''' <summary>
    ''' Adds a new item under parentNode (a clicked node); with no parent node, as AddNode(nmcon).
    ''' </summary>
    Public Sub AddNode(nmcon As DAL.OBJ.NMConnection, parentNode As TreeNode)
        ' TryCast gives Nothing for a plain TreeNode as well, so such a node is treated as having
        ' no parent.
        Dim pn = TryCast(parentNode, MapNode)
        If pn Is Nothing Then
            AddNode(nmcon)
            Return
        End If
        pn.AddNewLowerNode("New Item")
        pn.ExpandAll()
    End Sub
    Public Sub PasteAdd(node As MapNode, parentNode As MapNode, serr As String)
        ' Copies the item by converting it to a serial item and reading that into a new MapItem.
        ' The original item is left unchanged.
        Dim sMI = CType(node.Tag, DAL.OBJ.MapItem).GetSerialItem

        ' The connection is found through the source node's ancestors and is used only when the
        ' copy is added at top level.
        Dim nmcon = node.NmConnection_Parent

        Dim newmi = New DAL.OBJ.MapItem
        newmi.GetMeFromSerialItem(sMI)

        If parentNode Is Nothing Then
            parentNode = New MapNode
            parentNode.AddMeasTopLevelNode(newmi, _tv, MIDummyParent, nmcon)
        Else
            ' Under a parent the copy gets no connection, because AddNewLowerNode clears it.
            parentNode.AddNewLowerNode(newmi)
            Return
        End If

    End Sub

    Public ReadOnly Property DummyParent() As DAL.OBJ.MapItem
        Get
            Return MIDummyParent
        End Get
    End Property

    Public ReadOnly Property MapList() As List(Of DAL.OBJ.MapItem)
        Get
            ' Returns the dummy root's own list, as MapItemList does, so changes to it change the
            ' builder.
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
    ''' <summary>
    ''' Deletes the given node (a clicked one, not necessarily the selection) and its item.
    ''' </summary>
    Public Sub DeleteNode(node As TreeNode)
        If node Is Nothing Then Return
        ' The item is detached from its parent item before the node leaves the tree. Calling with
        ' Nothing does nothing.
        CType(node.Tag, DAL.OBJ.MapItem).RemoveMeFromParent()
        If node.Parent IsNot Nothing Then
            node.Parent.Nodes.Remove(node)
        Else
            _tv.Nodes.Remove(node)
        End If
    End Sub
    Public Sub DeleteSelectedNode()
        Dim node As MapNode = _tv.SelectedNode
        If node IsNot Nothing Then
            ' Same steps as DeleteNode, applied to the current selection.
            CType(node.Tag, DAL.OBJ.MapItem).RemoveMeFromParent()
            If node.Parent IsNot Nothing Then
                node.Parent.Nodes.Remove(node)

            Else
                _tv.Nodes.Remove(node)
            End If
        End If
    End Sub

    Public ReadOnly Property MapItemList As List(Of DAL.OBJ.MapItem)
        Get
            Return MIDummyParent.MapItem_List

        End Get
    End Property

    Public Sub ClearAll()
        If MIDummyParent IsNot Nothing AndAlso MIDummyParent.MapItem_List IsNot Nothing Then
            ' Empties the list but keeps the list object and the dummy root, so the builder can be
            ' used again.
            MIDummyParent.MapItem_List.Clear()
        End If

        _tv.Nodes.Clear()
    End Sub
    Public ReadOnly Property selectedItem As DAL.OBJ.MapItem
        Get
            ' The Tag of the selected node is its MapItem, as set by SetMI.
            If _tv.SelectedNode IsNot Nothing Then Return _tv.SelectedNode.Tag
            Return Nothing
        End Get
    End Property
    Public Sub SelectTop()
        If _tv.Nodes.Count > 0 Then _tv.SelectedNode = _tv.Nodes(0)
    End Sub

    Public Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles _tv.ItemDrag
        ' The node is passed as the drag data. NodeInfo looks it up by the full type name of
        ' MapNode.
        _ctl.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Class NodeInfo
        Friend SourceNode As MapNode
        Friend DestinationNode As MapNode

        Public Sub New(ByVal Sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
            ' If the data holds no MapNode, both nodes stay Nothing and AllowMove is False.
            If (Not e.Data.GetDataPresent(GetType(MapNode).FullName, False)) Then
                Exit Sub
            End If
            Dim MyPoint As Point

            Dim MyTv As TreeView = DirectCast(Sender, TreeView)
            ' The drop point comes in screen coordinates. GetNodeAt returns Nothing over empty
            ' space.
            MyPoint = MyTv.PointToClient(New Point(e.X, e.Y))
            DestinationNode = MyTv.GetNodeAt(MyPoint)
            SourceNode = CType(e.Data.GetData(GetType(MapNode).FullName), MapNode)


        End Sub

        Friend ReadOnly Property AllowMove() As Boolean
            Get

                If ((Not (SourceNode) Is Nothing) _
                            And (Not (DestinationNode) Is Nothing)) Then
                    If Not (SourceNode Is DestinationNode) Then


                        ' Allows a move only between two different nodes at the same depth, such
                        ' as two level-1 children, even if their parents differ.
                        Return DestinationNode.Level = SourceNode.Level

                    End If
                End If
                Return False

            End Get
        End Property

    End Class

    Public Sub TreeView_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _tv.DragEnter
        ' Every drag that enters is accepted; checks are made only at drop time.
        e.Effect = DragDropEffects.Move
    End Sub

    Public Sub TreeView_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _tv.DragDrop
        Dim MyNodeInfo As NodeInfo = New NodeInfo(sender, e)
        Dim index As Integer = 0
        Dim newnode As MapNode
        If MyNodeInfo.AllowMove Then
            Dim oldparent As MapNode = MyNodeInfo.DestinationNode.Parent
            ' Drops onto a root node are ignored, because only a destination that has a parent is
            ' handled.
            If oldparent IsNot Nothing Then
                index = MyNodeInfo.DestinationNode.MI.ItemIndex
                newnode = MyNodeInfo.SourceNode.Clone
                newnode.SetMI(MyNodeInfo.SourceNode.MI)
                ' The copy is inserted at the destination's ItemIndex. For children A, B, C,
                ' dropping C on A puts the copy C' at 0, giving C', A, B, C.
                oldparent.Nodes.Insert(index, newnode)
                oldparent.ReindexNodes()
                MyNodeInfo.SourceNode.Remove()
                ' Renumbers again after the original is removed, so C', A, B end up with 0, 1, 2.
                oldparent.ReindexNodes()

            End If
        End If

    End Sub


End Class
End Namespace
