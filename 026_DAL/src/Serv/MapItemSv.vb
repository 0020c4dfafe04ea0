Namespace Serv
Public Class MapItemSv
    Inherits NMService(Of OBJ.MapItem)
    ''' <summary>
    ''' Orders map items by the device name of their connection and falls back to the items' own
    ''' comparison when the names are equal.
    ''' </summary>
    Private Class MapItemsorter
        Implements IComparer(Of OBJ.MapItem)
        Public Function Compare(x As OBJ.MapItem, y As OBJ.MapItem) As Integer Implements IComparer(Of OBJ.MapItem).Compare
            Dim cona As OBJ.NMConnection = x.NMConnection_Parent
            Dim conb As OBJ.NMConnection = y.NMConnection_Parent
            ' An x without a connection is placed before y regardless of y, because this check
            ' runs before y is looked at.
            If cona Is Nothing Then
                Return -1
            End If
            If conb Is Nothing Then
                Return 1
            End If
            ' String comparison with > and < follows the module's Option Compare setting and works
            ' character by character, so "A10" sorts before "A2".
            If cona.DeviceName > conb.DeviceName Then
                Return 1
            ElseIf cona.DeviceName < conb.DeviceName Then
                Return -1
            End If
            Return x.CompareTo(y)
        End Function

    End Class
    Private Shared _inst As MapItemSv
    Private prop As OBJ.MapItem.XProp = OBJ.MapItem.Prop

    Public Shared ReadOnly Property Inst As MapItemSv
        Get
            If _inst Is Nothing Then _inst = New MapItemSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

    ''' <summary>
    ''' Builds a tree from the flat list. Items are indexed by primary key, each item whose
    ''' MapParent_ID is 0 becomes a root, and every other item is inserted into its parent. A child
    ''' whose parent key is not in the list is dropped. Only the sorted roots are returned.
    ''' </summary>
    Public Function GetHeirachyMapItems() As List(Of OBJ.MapItem)
        Dim allmappps As List(Of OBJ.MapItem) = Me.Getall()
        Dim templsit As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            ' Dictionary.Add throws on a duplicate primary key, so the keys must be unique.
            templsit.Add(mpp.PrimaryKey, mpp)
        Next
        Dim outlist As New List(Of OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            Dim tpk As Integer = mpp.MapParent_ID
            If tpk = 0 Then
                outlist.Add(mpp)
            Else
                If templsit.ContainsKey(tpk) Then
                    templsit(tpk).AddInsertItem(mpp, -1)
                End If
            End If
        Next
        SortMapList(outlist)
        Return outlist
    End Function
    ''' <summary>
    ''' Sorts the roots by MapItem's own comparison, then sorts each root's children through
    ''' sortChildren.
    ''' </summary>
    Private Sub SortMapList(outList As List(Of OBJ.MapItem))
        If outlist IsNot Nothing Then
            outList.Sort()
            For Each mpp As OBJ.MapItem In outlist
                mpp.sortChildren()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like SortMapList, except the roots are ordered by connection device name through
    ''' MapItemsorter.
    ''' </summary>
    Private Sub sortbyNameandintdex(outList As List(Of OBJ.MapItem))
        If outlist IsNot Nothing Then
            outList.Sort(New MapItemsorter)
            For Each mpp As OBJ.MapItem In outlist
                mpp.sortChildren()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the tree with connections joined, then drops roots whose connection is missing or is
    ''' DBSENDER. Children are attached before this removal, so a dropped root takes its subtree
    ''' with it. The remaining roots are ordered by device name.
    ''' </summary>
    Public Function GetNonDBMapItemswithConParent() As List(Of OBJ.MapItem)
        Dim obj As New OBJ.MapItem
        With obj.SqlData
            .OuterJoin(prop.NMConnection_Parent)
        End With
        Dim allmappps As List(Of OBJ.MapItem) = Me.GetListFromQuery(obj.SqlData)
        Dim templsit As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            templsit.Add(mpp.PrimaryKey, mpp)
        Next
        Dim outlist As New List(Of OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            Dim tpk As Integer = mpp.MapParent_ID
            If tpk = 0 Then
                outlist.Add(mpp)
            Else
                If templsit.ContainsKey(tpk) Then
                    templsit(tpk).AddItemSimple(mpp)
                End If
            End If
        Next
        ' Counting down keeps the indexes still to be visited valid while RemoveAt shifts later
        ' items. For example, removing index 3 of 5 leaves 0–2 unchanged for the next steps.
        For cnt As Integer = outlist.Count - 1 To 0 Step -1
            Dim nmcon As OBJ.NMConnection = outlist(cnt).NMConnection_Parent
            If nmcon IsNot Nothing Then
                If nmcon.ConnectionType = NMApp.ConnectionType.DBSENDER Then
                    outlist.RemoveAt(cnt)
                End If
            Else
                outlist.RemoveAt(cnt)
            End If
        Next
        sortbyNameandintdex(outlist)
        Return outlist
    End Function


    ''' <summary>
    ''' Builds the same tree as GetHeirachyMapItems, but each item carries its connection from the
    ''' outer join, and children are attached with AddItemSimple.
    ''' </summary>
    Public Function GetHeirachyMapItemswithConParent() As List(Of OBJ.MapItem)
        Dim obj As New OBJ.MapItem
        With obj.SqlData
            .OuterJoin(prop.NMConnection_Parent)
        End With
        Dim allmappps As List(Of OBJ.MapItem) = Me.GetListFromQuery(obj.SqlData)
        Dim templsit As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            templsit.Add(mpp.PrimaryKey, mpp)
        Next
        Dim outlist As New List(Of OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            Dim tpk As Integer = mpp.MapParent_ID
            If tpk = 0 Then
                outlist.Add(mpp)
            Else
                If templsit.ContainsKey(tpk) Then
                    templsit(tpk).AddItemSimple(mpp)
                End If
            End If
        Next
        SortMapList(outlist)

        Return outlist
    End Function
    ''' <summary>
    ''' Builds a tree limited to one connection. Roots must belong to nmCon, while items without a
    ''' connection stay in the lookup so they can still be children. An item of another connection
    ''' is never indexed, so it cannot serve as a parent, and its children are dropped.
    ''' </summary>
    Public Function GetHeirachyMapItemsforConnection(nmCon As OBJ.NMConnection) As List(Of OBJ.MapItem)
        Dim obj As New OBJ.MapItem
        With obj.SqlData
            .OuterJoin(prop.NMConnection_Parent)
        End With
        Dim allmappps As List(Of OBJ.MapItem) = Me.GetListFromQuery(obj.SqlData)
        Dim templsit As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            If mpp.NMConnection_Parent IsNot Nothing Then
                If mpp.NMConnection_Parent.PrimaryKey = nmCon.PrimaryKey Then
                    templsit.Add(mpp.PrimaryKey, mpp)
                End If
            Else
                templsit.Add(mpp.PrimaryKey, mpp)
            End If
        Next
        Dim outlist As New List(Of OBJ.MapItem)
        For Each mpp As OBJ.MapItem In allmappps
            Dim tpk As Integer = mpp.MapParent_ID
            If tpk = 0 Then
                If mpp.NMConnection_Parent IsNot Nothing Then
                    If mpp.NMConnection_Parent.PrimaryKey = nmCon.PrimaryKey Then
                        outlist.Add(mpp)
                    End If
                End If
            Else
                If templsit.ContainsKey(tpk) Then
                    templsit(tpk).AddItemSimple(mpp)
                End If
            End If
        Next
        SortMapList(outlist)

        Return outlist
    End Function

    ''' <summary>
    ''' True when at least one map item has a connection, since the inner join leaves out the
    ''' others; the whole list is loaded just to count it.
    ''' </summary>
    Public Function AreConnectionsSet() As Boolean
        Dim obj As New OBJ.MapItem
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        With sqldata
            .InnerJoin(prop.NMConnection_Parent)
        End With
        Dim cnt As Integer = GetListFromQuery(obj.SqlData).Count
        Return cnt > 0
    End Function

    ''' <summary>
    ''' True when any map item has nmcon as its connection parent.
    ''' </summary>
    Public Function HaveMapitemsForCon(nmcon As OBJ.NMConnection) As Boolean
        Dim obj As New OBJ.MapItem
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        With sqldata
            .Where(prop.NMConnection_Parent, nmcon)
        End With
        Dim cnt As Integer = GetListFromQuery(obj.SqlData).Count
        Return cnt > 0
    End Function
    ''' <summary>
    ''' Calls Delete on each root of the tree built for nmcon by GetHeirachyMapItemsforConnection.
    ''' </summary>
    Public Sub DeletefromConnection(nmcon As OBJ.NMConnection)
        Dim outList As List(Of OBJ.MapItem) = GetHeirachyMapItemsforConnection(nmcon)
        For Each mpi As OBJ.MapItem In outList
            mpi.Delete()
        Next
    End Sub

End Class
End Namespace
