' Two helpers tie a DevExpress CheckedListBoxControl to typed objects. CheckedListBoxBuilders
' shows source objects S and keeps link objects T, handing the matching to LinkedClassBuilder.
' InitSelectedFromTarget must run first, because it stores the control and the links that
' GetSaveListSetDeletes later compares with the checked items. CheckedListBoxFromStringProp takes
' its items from a BindingSource and checks or reports them by object or by key. It also has
' shared helpers for comma-separated key strings. An item's position in the BindingSource data is
' used as its index in the control.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports GPI
Public Class CheckedListBoxBuilders(Of T As {New, IPK}, S As IPK)
    Dim clb As CheckedListBoxControl
    Dim lcb As New LinkedClassBuilder(Of T, S)

    ''' <summary>
    ''' lstS must be the list the control shows, in the same order, because lstS(index) is matched
    ''' against control item index. A link whose source is not in lstS checks nothing.
    ''' </summary>
    Public Sub InitSelectedFromTarget(clb As CheckedListBoxControl, lstT As List(Of T), lstS As List(Of S), sprop As String)
        Me.clb = clb
        lcb.Init(lstT, lstS, sprop)
        Dim lstChosenObj As List(Of S) = lcb.GetSourceChosenList
        Dim obj As Object
        For index As Integer = 0 To clb.ItemCount - 1
            obj = lstS(index)
            If lstChosenObj.Contains(obj) Then
                clb.SetItemCheckState(index, CheckState.Checked)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns the links to save for the current check state and adds to DeletList the existing
    ''' links whose source is no longer checked. If DeletList is Nothing, it is replaced by a new
    ''' list that the caller receives through ByRef.
    ''' </summary>
    Public Function GetSaveListSetDeletes(parent As Object, parentprop As String, ByRef DeletList As List(Of T)) As List(Of T)
        If DeletList Is Nothing Then DeletList = New List(Of T)
        Dim lstS As New List(Of S)
        For Each chckeditem As S In clb.CheckedItems
            lstS.Add(chckeditem)
        Next
        Dim lstT As List(Of T) = lcb.GetSavesandDeletes(parent, parentprop, lstS, DeletList)
        Return lstT
    End Function
End Class

Public Class CheckedListBoxFromStringProp(Of T As {New, IPK})
    Protected WithEvents clb As CheckedListBoxControl
    Protected bs As BindingSource
    Public Sub New(clb As CheckedListBoxControl, bs As BindingSource)
        Me.clb = clb
        Me.bs = bs
    End Sub

    ''' <summary>
    ''' True only while this class changes check states itself, so an override of clb_ItemCheck can
    ''' tell those changes from user clicks.
    ''' </summary>
    Protected _isexternal As Boolean = False


    Public Sub SetDataSource(lst As IList(Of T), selectall As Boolean)
        _isexternal = True
        bs.DataSource = lst
        clb.Refresh()
        If selectall Then
            Me.SelectAll()

        End If
        _isexternal = False
    End Sub

    Public Overridable Sub SelectAll()
        _isexternal = True
        Dim index As Integer
        For Each obj As T In bs.DataSource
            clb.SetItemChecked(index, True)
            index = index + 1
        Next
        _isexternal = False
    End Sub

    Public Overridable Sub UnSelectAll()
        _isexternal = True
        Dim index As Integer
        For Each obj As T In bs.DataSource
            clb.SetItemChecked(index, False)
            index = index + 1
        Next

        _isexternal = False
    End Sub

    ''' <summary>
    ''' This only adds checks, so items that are already checked stay checked. Matching uses the
    ''' Contains equality of T.
    ''' </summary>
    Public Sub SetChosenFromList(lst As List(Of T))
        _isexternal = True
        Dim index As Integer
        For Each ck As T In bs.DataSource
            If lst.Contains(ck) Then
                clb.SetItemChecked(index, True)
            End If
            index = index + 1
        Next
        _isexternal = False
    End Sub

    ''' <summary>
    ''' SetItemsChosen and the GetChosen methods use this key, so overriding it changes the value
    ''' that is compared and returned for each item.
    ''' </summary>
    Protected Overridable Function getIdValue(objt As T) As Object
        Return objt.PrimaryKey
    End Function

    Public Sub SetItemsChosen(sval As String)
        _isexternal = True
        Dim lstChosen As List(Of Integer) = GetIntlistFromString(sval)
        Dim index As Integer
        For Each ch As T In bs.DataSource
            If lstChosen.Contains(getIdValue(ch)) Then
                clb.SetItemChecked(index, True)
            End If
            index = index + 1
        Next
        _isexternal = False
    End Sub
    Public Function AtleastOneChosen() As Boolean
        Return clb.CheckedItemsCount > 0
    End Function
    Public Function GetChosenList() As List(Of T)
        Dim lstChosen As New List(Of T)
        For Each chosenobj As T In clb.CheckedItems
            lstChosen.Add(chosenobj)
        Next
        Return lstChosen
    End Function

    Public ReadOnly Property AllSelected As Boolean
        Get
            If GetChosenList.Count = GetDataSource.Count Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Splits on commas and keeps only the numeric parts, so "3,x,7" gives 3 and 7. An empty string
    ''' gives an empty list.
    ''' </summary>
    Public Shared Function GetIntlistFromString(strvalue As String) As List(Of Integer)
        Dim plst As New List(Of Integer)
        If strvalue <> "" Then
            Dim astring() As String = strvalue.Split(",")
            For Each a As String In astring
                If IsNumeric(a) Then
                    plst.Add(a)
                End If
            Next
        End If
        Return plst
    End Function
    ''' <summary>
    ''' Joins the values with commas and removes the trailing one, so 3 and 7 give "3,7". An empty
    ''' list gives an empty string.
    ''' </summary>
    Public Shared Function GetStringFromIntList(value As List(Of Integer))
        Dim strvalue As String = ""
        For Each p As Integer In value
            strvalue += p & ","
        Next
        If strvalue.Length > 0 Then
            strvalue = strvalue.Remove(strvalue.Length - 1)
        End If
        Return strvalue
    End Function
    Public Function GetChosenString() As String
        Dim lstChosen As New List(Of Integer)
        For Each chosenobj As T In clb.CheckedItems
            lstChosen.Add(getIdValue(chosenobj))

        Next
        Return GetStringFromIntList(lstChosen)
    End Function

    Public Function GetChosenInts() As List(Of Integer)
        Dim lstChosen As New List(Of Integer)
        For Each chosenobj As T In clb.CheckedItems
            lstChosen.Add(getIdValue(chosenobj))

        Next
        Return lstChosen
    End Function
    Public Function GetChosenObjDict() As Dictionary(Of Integer, T)
        Dim objDict As New Dictionary(Of Integer, T)
        For Each chosenobj As T In clb.CheckedItems
            ' Dictionary.Add throws if two checked items give the same id value.
            objDict.Add(getIdValue(chosenobj), chosenobj)
        Next
        Return objDict
    End Function


    Protected Overridable Sub clb_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles clb.ItemCheck

    End Sub
    Protected Function GetItem(index As Integer) As T
        Dim objlist As IList(Of T) = bs.DataSource
        Return objlist(index)
    End Function
    ''' <summary>
    ''' Returns the BindingSource's own list when it is a List(Of T), and otherwise a new list
    ''' copied from its items. Returns Nothing when there is no data source.
    ''' </summary>
    Protected Function GetDataSource() As List(Of T)
        Dim lst As List(Of T) = TryCast(bs.DataSource, List(Of T))
        If lst Is Nothing AndAlso bs.DataSource IsNot Nothing Then
            lst = New List(Of T)(DirectCast(bs.DataSource, IEnumerable(Of T)))
        End If
        Return lst
    End Function

    Public Sub SetSelected(obj As T, bselect As Boolean)
        _isexternal = True
        Dim index As Integer = GetDataSource.IndexOf(obj)
        ' IndexOf returns -1 when obj is not in the data source, and then no item is changed.
        If index > -1 Then
            clb.SetItemChecked(index, bselect)
        End If
        _isexternal = False
    End Sub

End Class
