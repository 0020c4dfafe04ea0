' Builds map item trees in memory from flat query results: every loaded item is indexed by primary
' key, items with MapParent_ID 0 become roots, and each other item is attached to its parent when
' that parent was loaded. An item whose parent is not in the index is left out of the result.
' Roots are then sorted, either by their own comparison or by connection device name, and each
' root sorts its children. The remaining methods test for, or delete, map items tied to an
' NMConnection.
Imports SQLLib
Namespace Serv
Public Class MapItemServices
    Inherits NMService(Of OBJ.MapItem)
    'implement singleton
    Private Shared _inst As MapItemServices
    Private prop As OBJ.MapItem.lProp = OBJ.MapItem.Prop

    Public Shared ReadOnly Property Inst() As MapItemServices
        Get
            If _inst Is Nothing Then
                _inst = New MapItemServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)

    End Sub

    ''' <summary>
    ''' The dictionary is filled before any linking, so a child attaches whether it comes before or
    ''' after its parent in the list. Dictionary.Add throws if two items share a primary key.
    ''' </summary>
    Public Function GetHeirachyMapItems() As List(Of OBJ.MapItem)
        Dim mapitems = Getall()
        Dim dic As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mi In mapitems
            dic.Add(mi.PrimaryKey, mi)
        Next
        Dim outList As New List(Of OBJ.MapItem)
        For Each mi In mapitems
            If mi.MapParent_ID = 0 Then
                outList.Add(mi)
            Else
                'return to top call if dic contains key
                If dic.ContainsKey(mi.MapParent_ID) Then
                    dic(mi.MapParent_ID).AddInsertItem(mi, -1)
                End If
            End If
        Next
        SortMapList(outList)
        Return outList
    End Function
    ''' <summary>
    ''' Sorts roots by MapItem's own comparison, then has each root sort its children.
    ''' </summary>
    Private Sub SortMapList(outList As List(Of OBJ.MapItem))
        'now sort all to order items
        If outList IsNot Nothing Then
            outList.Sort()
            For Each mi In outList
                mi.sortChildren()
            Next
        End If
    End Sub
    Private Sub sortbyNameandintdex(ByVal outList As List(Of OBJ.MapItem))
        'now sort all to order items
        If outList IsNot Nothing Then
            outList.Sort(New MapItemsorter())
            For Each mi In outList
                mi.sortChildren()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Items with no connection sort first; when x has none the result is -1 whatever y holds.
    ''' Otherwise device names are compared with VB string operators, and equal names fall back to
    ''' MapItem.CompareTo. Example: names B and A give 1, so the A item sorts first.
    ''' </summary>
    Private Class MapItemsorter : Implements IComparer(Of OBJ.MapItem)
        Public Function Compare(x As OBJ.MapItem, y As OBJ.MapItem) As Integer Implements IComparer(Of OBJ.MapItem).Compare
            Dim rtn As Integer
            Dim conp As OBJ.NMConnection = x.NMConnection_Parent
            Dim cony As OBJ.NMConnection = y.NMConnection_Parent
            If conp Is Nothing Then
                rtn = -1
            ElseIf cony Is Nothing Then
                rtn = 1
            Else

                If conp.DeviceName > cony.DeviceName Then
                    rtn = 1
                ElseIf conp.DeviceName < cony.DeviceName Then
                    rtn = -1
                Else
                    rtn = x.CompareTo(y)
                End If
            End If


            Return rtn
        End Function
    End Class
    ''' <summary>
    ''' Links items as GetHeirachyMapItemswithConParent does, then removes roots that have no
    ''' connection or a Paging connection, and orders the rest by device name through MapItemsorter.
    ''' </summary>
    Public Function GetNonDBMapItemswithConParent() As List(Of OBJ.MapItem)
        Dim mapitems As List(Of OBJ.MapItem)

        Dim tmpmi As New OBJ.MapItem
        Dim sqlmi = tmpmi.SqlData
        sqlmi.OuterJoin(prop.NMConnection_Parent)
        mapitems = GetListFromQuery(tmpmi.SqlData)

        Dim dic As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mi In mapitems
            dic.Add(mi.PrimaryKey, mi)
        Next
        Dim outList As New List(Of OBJ.MapItem)
        For Each mi In mapitems

            If mi.MapParent_ID = 0 Then
                outList.Add(mi)
            Else
                'return to top call if dic contains key
                If dic.ContainsKey(mi.MapParent_ID) Then
                    dic(mi.MapParent_ID).AddItemSimple(mi)
                End If
            End If
        Next
        Dim con As OBJ.NMConnection
        ' Walks backwards so RemoveAt does not shift indexes still to be visited; the children of
        ' a removed root go with it.
        For i As Integer = outList.Count - 1 To 0 Step -1
            Dim mi As OBJ.MapItem = outList(i)
            con = mi.NMConnection_Parent
            If con Is Nothing Then
                outList.RemoveAt(i)
            Else
                If con.ConnectionType = NMApp.ConnectionType.Paging Then outList.RemoveAt(i)
            End If
        Next
        sortbyNameandintdex(outList)
        Return outList
    End Function

    ''' <summary>
    ''' Loads items with their connection outer-joined, links them with AddItemSimple and sorts with
    ''' SortMapList; roots with no connection are kept.
    ''' </summary>
    Public Function GetHeirachyMapItemswithConParent() As List(Of OBJ.MapItem)
        Dim mapitems As List(Of OBJ.MapItem)

        Dim tmpmi As New OBJ.MapItem
        Dim sqlmi = tmpmi.SqlData
        sqlmi.OuterJoin(prop.NMConnection_Parent)
        mapitems = GetListFromQuery(tmpmi.SqlData)

        Dim dic As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mi In mapitems
            dic.Add(mi.PrimaryKey, mi)
        Next
        Dim outList As New List(Of OBJ.MapItem)
        For Each mi In mapitems
            If mi.MapParent_ID = 0 Then
                outList.Add(mi)
            Else
                'return to top call if dic contains key
                If dic.ContainsKey(mi.MapParent_ID) Then
                    dic(mi.MapParent_ID).AddItemSimple(mi)
                End If
            End If
        Next
        SortMapList(outList)
        Return outList
    End Function
    ''' <summary>
    ''' Only items on nmCon or with no connection are indexed, so a child can attach only to such a
    ''' parent, but a root must carry nmCon itself. Example: a connectionless root R with child C
    ''' gets C attached, yet R is not returned.
    ''' </summary>
    Public Function GetHeirachyMapItemsforConnection(ByVal nmCon As OBJ.NMConnection) As List(Of OBJ.MapItem)
        Dim mapitems As List(Of OBJ.MapItem)

        Dim tmpmi As New OBJ.MapItem
        Dim sqlmi = tmpmi.SqlData
        sqlmi.OuterJoin(prop.NMConnection_Parent)
        mapitems = GetListFromQuery(tmpmi.SqlData)

        Dim dic As New Dictionary(Of Integer, OBJ.MapItem)
        For Each mi In mapitems
            If mi.NMConnection_Parent IsNot Nothing Then
                If mi.NMConnection_Parent.PrimaryKey = nmCon.PrimaryKey Then
                    dic.Add(mi.PrimaryKey, mi)
                End If
            Else
                dic.Add(mi.PrimaryKey, mi)
            End If
        Next
        Dim outList As New List(Of OBJ.MapItem)
        For Each mi In mapitems
            If mi.MapParent_ID = 0 Then
                If mi.NMConnection_Parent IsNot Nothing Then
                    If mi.NMConnection_Parent.PrimaryKey = nmCon.PrimaryKey Then
                        outList.Add(mi)
                    End If
                End If

            Else
                'return to top call if dic contains key
                If dic.ContainsKey(mi.MapParent_ID) Then
                    dic(mi.MapParent_ID).AddItemSimple(mi)
                End If
            End If
        Next
        SortMapList(outList)
        Return outList
    End Function

    ''' <summary>
    ''' The inner join keeps only map items that have a connection parent, so this is True when at
    ''' least one item is linked to any connection.
    ''' </summary>
    Public Function AreConnectionsSet() As Boolean
        Dim tmpmi As New OBJ.MapItem
        Dim sqlmi = tmpmi.SqlData
        sqlmi.InnerJoin(prop.NMConnection_Parent)
        Return GetListFromQuery(tmpmi.SqlData).Count > 0
    End Function
    ''' <summary>
    ''' True when at least one map item's connection parent is nmcon.
    ''' </summary>
    Public Function HaveMapitemsForCon(ByVal nmcon As OBJ.NMConnection) As Boolean
        Dim tmpmi As New OBJ.MapItem
        Dim sqlmi = tmpmi.SqlData
        sqlmi.Where(prop.NMConnection_Parent, nmcon)
        Return GetListFromQuery(tmpmi.SqlData).Count > 0
    End Function
    ''' <summary>
    ''' Calls Delete on each root that GetHeirachyMapItemsforConnection returns for nmcon, not on
    ''' the items attached beneath them.
    ''' </summary>
    Public Sub DeletefromConnection(ByVal nmcon As OBJ.NMConnection)
        Dim mapitems = GetHeirachyMapItemsforConnection(nmcon)
        For Each mi In mapitems
            mi.Delete()
        Next
    End Sub

End Class

End Namespace
