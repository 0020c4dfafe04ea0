' Builds DevExpress bar submenus from strings and reports clicks on them. StringListMenu adds one
' button per string, tagged with that string; a click stores the tag in _lastObj and raises
' Itemselected. Init must run first, because it supplies the submenu that Additem writes into.
' xmlStringListMenu keeps a list of recent strings in the XML file named by sfilename, reloads it
' in Init, and rewrites the whole list each time AddString accepts a new entry.
Imports DevExpress.XtraBars

Namespace Menu
    Public MustInherit Class StringListMenu
        Private _menu As BarSubItem

        Public Event Itemselected(bbi As BarButtonItem, obj As Object)
        Protected _lastObj As Object
        Public Overridable Sub Init(Menu As DevExpress.XtraBars.BarSubItem, ByRef serr As String)
            _menu = Menu

        End Sub

        Public Sub LoadItems(lst As List(Of String))
            For Each obj In lst
                Additem(obj)
            Next
        End Sub

        Protected Sub Additem(obj As String)
            Dim bbi = New BarButtonItem()

            bbi.Caption = obj.ToString()

            _menu.AddItem(bbi)
            bbi.Tag = obj
            AddHandler bbi.ItemClick, AddressOf _bbi_ItemClick
        End Sub
        Protected Overridable Sub _bbi_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim bbi As BarButtonItem = CType(e.Item, BarButtonItem)

            _lastObj = bbi.Tag

            RaiseEvent Itemselected(bbi, _lastObj)
        End Sub

    End Class
    Public MustInherit Class xmlStringListMenu
        Inherits StringListMenu

        Public MustOverride ReadOnly Property sfilename As String
        Public Overridable Property Count As Integer = 10

        Private _lst As List(Of String)
        Public Sub AddString(str As String, ByRef serr As String)
            ' A string equal to the last clicked or last added one is ignored, so repeating the
            ' same entry adds neither a list entry nor a menu button.
            If _lastObj IsNot Nothing Then
                If _lastObj.ToString = str Then
                    Return
                End If
            End If

            _lastObj = str

            If _lst Is Nothing Then
                _lst = New List(Of String)
            End If

            _lst.Add(str)
            ' The list written to the file holds at most Count strings: with Count 10, the
            ' eleventh add drops the oldest entry from the list.
            If _lst.Count > Count Then
                _lst.RemoveAt(0)
            End If

            Additem(str)

            Dim xs As New CR.Serialisation.XMLSerialise(sfilename)

            xs.Serialise(_lst)
            serr = xs.serr

        End Sub

        Public Overrides Sub Init(Menu As BarSubItem, ByRef serr As String)
            MyBase.Init(Menu, serr)
            Dim xs As New CR.Serialisation.XMLSerialise(sfilename)
            ' If deserialisation gives Nothing, _lst stays Nothing and no buttons are added, until
            ' AddString creates a fresh list.
            _lst = xs.Deserialise(Of List(Of String))
            If _lst IsNot Nothing Then
                LoadItems(_lst)
            End If
        End Sub
    End Class
End Namespace
