' Provides a user control for editing a tree of message map items, decoding message text against
' them and saving or loading them from the database or a map file. Loadme must run first: it
' creates the tree builder, the context-menu handler and the lookup and spin editors. InitDecoder
' must run after it, because the decoder takes the builder's item list at construction. Selecting
' a tree node binds its MapItem to the layout editors, and the Set…Visible routines show only the
' fields that apply to the item's structure and its parent's structure. Decoding clears each
' item's previous errors first, so the errors logged after a failed decode belong to that message
' alone.
Imports DAL
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports AldaZa
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports DAL.Decoding
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports MsgDecoding.MappingFromDB
Imports MsgDecoding.Decoding
Imports CodeEx.STypes
Imports DebugSettings
Imports SQLLib
Imports NMApp.MessageParts

Public Class DbMappControl


    ''' <summary>
    ''' Lets the hosting form supply the message text and logger for the Breakdown Message By Item
    ''' action and receive the decoded result; EnableOneMap decides whether that action is offered
    ''' at all.
    ''' </summary>
    Public Interface ILoggerandMessage
        ReadOnly Property Message As String
        ReadOnly Property Logger As IDebugBase
        Sub SetDatasource(ByVal cm As DAL.OBJ.CurrentMessage)

        ReadOnly Property EnableOneMap As Boolean
    End Interface


    Private Class EB : Inherits EditorBuilder

    End Class

    Private Class editbuilder : Inherits EditorBuilder

        ''' <summary>
        ''' The MessageStart spin is set to whole numbers only, with a mask of up to ten digits and
        ''' a range of -99999 to 9999999; every other field keeps the base editor setup.
        ''' </summary>
        Public Overrides Sub Updatespins(ByVal spedit As SpinEdit, ByVal fieldname As String)
            If fieldname = OBJ.MapItem.Prop.MessageStart.ToString Then
                spedit.Properties.DisplayFormat.FormatString = "0"
                spedit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                spedit.Properties.EditFormat.FormatString = "0"
                spedit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                spedit.Properties.IsFloatValue = False
                spedit.Properties.Mask.EditMask = "0#########"
                spedit.Properties.MaxValue = 9999999
                spedit.Properties.MinValue = -99999

            Else
                MyBase.Updatespins(spedit, fieldname)
            End If
        End Sub

        ''' <summary>
        ''' Repository spin items get a fixed range of -1 to 9999999, whatever field they belong to.
        ''' </summary>
        Protected Overrides ReadOnly Property GetSpinMINMax(ByVal spedit As RepositoryItemSpinEdit) As MinMax
            Get
                Return New MinMax(-1, 9999999)
            End Get
        End Property

        ''' <summary>
        ''' Supplies lookup lists for two properties: the parent connection, which lists connections
        ''' of both targets and shows their DeviceName, and NMPartNameString, which shows the Value
        ''' of each key/value wrapper and stores its Key. Any other property gets Nothing.
        ''' </summary>
        Protected Overrides Function GetLookUpEditList(Of t)(ByVal sproperty As String, ByVal ph As TDWrapper) As ListData


            If sproperty = OBJ.MapItem.Prop.NMConnection_Parent.ToString Then
                Return New ListData With {.DisplayMember = OBJ.NMConnection.Prop.DeviceName.ToString, .Lst = OBJ.NMConnection.DB.GetNMConnections(NMApp.ConnectionTargets.both)}
            End If
            If sproperty = "NMPartNameString" Then
                Return New ListData With {.DisplayMember = "Value", .Lst = Decoding.CustomMapper.Inst.GetmapPartnameStringWrappers, .ValueMember = "Key"}

            End If

            Return Nothing
        End Function

    End Class

    Private Class Decoder : Inherits DecoderBase
        Private _tvb As CalviLio.MappingFromDB.MappingTVBuilder

        Public Sub New(ByVal tvb As CalviLio.MappingFromDB.MappingTVBuilder)
            MyBase.New(False)
            _tvb = tvb

        End Sub

        ''' <summary>
        ''' The decoder works on whatever items the tree builder currently holds, so edits in the
        ''' tree take effect on the next decode. If the builder was Nothing at construction, it gets
        ''' no list.
        ''' </summary>
        Protected Overrides Function GetMapParentList() As System.Collections.Generic.List(Of OBJ.MapItem)
            If _tvb IsNot Nothing Then
                Return _tvb.MapItemList
            Else
                Return Nothing
            End If

        End Function
    End Class

    ''' <summary>
    ''' These values are used as integer indexes into the context menu's Items, so the menu items
    ''' must be in this exact order (Add_Item at 0 through BreakdownMessage_By_Item at 4).
    ''' </summary>
    Private Enum CMAction
        Add_Item
        Delete
        Copy
        Paste
        BreakdownMessage_By_Item
    End Enum
    ''' <summary>
    ''' Drives the tree's context menu. The hit test captured on mouse-down decides which node the
    ''' menu shows, labels and acts on, so a right-click works on the node under the cursor rather
    ''' than on the one previously selected.
    ''' </summary>
    Private Class CmHandler

        Private hti As TreeViewHitTestInfo
        Private WithEvents _cm As ContextMenuStrip
        Private WithEvents tvMapp As TreeView
        Private pt As Point
        Private _tvBuilder As CalviLio.MappingFromDB.MappingTVBuilder
        Private CopyNode As TreeNode
        Private _parent As DbMappControl

        Private Function GetItem(ByVal cma As CMAction) As ToolStripItem
            Return _cm.Items(cma)
        End Function
        Public Sub New(ByVal tv As TreeView, ByVal cm As ContextMenuStrip, ByVal tvBuilder As CalviLio.MappingFromDB.MappingTVBuilder, ByVal parent As DbMappControl)
            tvMapp = tv
            _cm = cm
            _tvBuilder = tvBuilder
            ' Tags each menu item with its action, so ItemClicked can recover the action from the
            ' clicked item.
            For Each e As CMAction In System.Enum.GetValues(GetType(CMAction))
                GetItem(e).Tag = e
            Next
            _parent = parent
        End Sub


        Private Sub tvMapp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvMapp.MouseDown
            pt = e.Location
            hti = tvMapp.HitTest(pt)

        End Sub

        Private Function hasHitnode() As Boolean
            If hti Is Nothing Then Return False
            If hti.Node Is Nothing Then Return False
            Return True
        End Function

        Private Sub ContextMenuStrip1_Opening(sender As Object, _
                                             e As System.ComponentModel.CancelEventArgs) Handles _cm.Opening
            Dim cm As ContextMenuStrip = DirectCast(sender, ContextMenuStrip)
            setvisible()
            SetAllItemText()
            ' The menu is cancelled only when the click missed every node and nothing has been
            ' copied; a pending copy still lets it open over empty space.
            If CopyNode Is Nothing AndAlso Not hasHitnode() Then
                e.Cancel = True
            End If
        End Sub

        Private Sub setvisible()
            If hasHitnode() Then
                ' Right-clicking selects the node, so the editors rebind to the item the menu will
                ' act on.
                tvMapp.SelectedNode = hti.Node
                GetItem(CMAction.Copy).Visible = True
                Dim nd As TreeNode = hti.Node
                If _parent.LoggerandMessage IsNot Nothing Then
                    If _parent.LoggerandMessage.EnableOneMap Then
                        ' Breakdown is offered only on root-level nodes (Level 0) and only when
                        ' the host enables one-map decoding.
                        GetItem(CMAction.BreakdownMessage_By_Item).Visible = nd.Level = 0
                    Else
                        GetItem(CMAction.BreakdownMessage_By_Item).Visible = False
                    End If

                Else
                    GetItem(CMAction.BreakdownMessage_By_Item).Visible = False
                End If

            Else
                GetItem(CMAction.BreakdownMessage_By_Item).Visible = False
                GetItem(CMAction.Copy).Visible = False
            End If
            GetItem(CMAction.Paste).Visible = CopyNode IsNot Nothing

        End Sub

        Private Sub SetAllItemText()
            For Each e As CMAction In System.Enum.GetValues(GetType(CMAction))
                setitemtext(e)
            Next
        End Sub

        ''' <summary>
        ''' Builds the label from the enum name, for example BreakdownMessage_By_Item becomes
        ''' "BreakdownMessage By Item", and Copy over a node titled Header becomes "Copy Header".
        ''' </summary>
        Private Sub setitemtext(ByVal cma As CMAction)
            Dim ti As ToolStripItem = GetItem(cma)
            ti.Text = cma.ToString.Replace("_", " ")
            If hasHitnode() Then
                Select Case cma
                    Case CMAction.Copy, CMAction.Delete
                        ti.Text &= " " & hti.Node.Text
                    Case CMAction.Paste
                        If CopyNode IsNot Nothing Then
                            ti.Text &= " " & CopyNode.Text
                        End If
                End Select

            End If

        End Sub

        Private Sub _cm_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles _cm.ItemClicked
            Dim cm As ContextMenuStrip = sender
            _cm.Tag = hti.Node
            If hasHitnode() Then

                Select Case DirectCast(e.ClickedItem.Tag, CMAction)
                    Case CMAction.Copy
                        setitemtext(CMAction.Paste)
                        ' Holds the TreeNode itself, and Paste passes it to the builder later.
                        ' Paste stays visible until a new copy replaces it.
                        CopyNode = hti.Node()
                    Case CMAction.Paste
                        Dim s As String = ""
                        ' The builder reports paste problems through s; an empty string means the
                        ' paste succeeded.
                        _tvBuilder.PasteAdd(CopyNode, hti.Node, s)
                        If s <> "" Then
                            MsgBox(s)
                        End If
                        Return
                    Case CMAction.Delete
                        _tvBuilder.DeleteNode(hti.Node)
                        Return


                    Case CMAction.Add_Item
                        _tvBuilder.AddNode(Nothing, hti.Node)
                        Return

                    Case CMAction.BreakdownMessage_By_Item
                        ' The node's Tag holds its MapItem, so the message is decoded using only
                        ' this root item and its subtree. The result is handed back to the host.
                        Dim mi As OBJ.MapItem = hti.Node.Tag

                        If _parent.LoggerandMessage IsNot Nothing Then

                            Dim cm2 As OBJ.CurrentMessage = _parent.Decode(_parent.LoggerandMessage.Message, _parent.LoggerandMessage.Logger, mi)
                            _parent.LoggerandMessage.SetDatasource(cm2)
                        End If
                End Select
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Shared by every instance of the control. Loadme resets it, and adding Pelnolin items or
    ''' changing the structure type sets it.
    ''' </summary>
    Private Shared CheckForSave As Boolean
    Dim TvBuilder As CalviLio.MappingFromDB.MappingTVBuilder
    Private _decoder As Decoder


    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Does nothing until InitDecoder has created the decoder.
    ''' </summary>
    Public Sub RefreshDecoder()
        If _decoder IsNot Nothing Then
            _decoder.Refresh()
        End If

    End Sub

    Private _isFilesource As Boolean


    Private Prop As OBJ.MapItem.XProp = OBJ.MapItem.Prop
    Private ph As TDWrapper = Discover.GetWrapper(Of OBJ.MapItem)

    ''' <summary>
    ''' The builder must exist before the handler that wraps it. The edit builder then creates the
    ''' enum lookups and spin editors for MapItem inside LayoutControlGroup2.
    ''' </summary>
    Public Sub Loadme(ByVal LoggerandMessage As ILoggerandMessage)
        _isFilesource = False
        CheckForSave = False
        TvBuilder = New CalviLio.MappingFromDB.MappingTVBuilder(tvMapp, Me)
        _CmHandler = New CmHandler(tvMapp, ContextMenuStrip1, TvBuilder, Me)
        Dim eb As New editbuilder
        eb.SetService(OBJ.NMConnection.DB)
        eb.BuildEnumLookupandSpins(Of OBJ.MapItem)(LayoutControlGroup2)
        Me.LoggerandMessage = LoggerandMessage
    End Sub

    ''' <summary>
    ''' Replaces the whole tree with the connection's stored items. _decoder must already exist (see
    ''' InitDecoder), because it is refreshed against the new list.
    ''' </summary>
    Public Sub LoadMapitems(ByVal nmcon As OBJ.NMConnection)

        _isFilesource = False
        TvBuilder.ClearAll()
        TvBuilder.LoadDataBaseMapItems(nmcon)
        _decoder.Refresh()
        tvMapp.ExpandAll()
    End Sub

    Public Sub LoadnonDBMapitems()
        _isFilesource = False
        TvBuilder.ClearAll()
        TvBuilder.LoadAllNonDataBaseMapItems()
        _decoder.Refresh()
        tvMapp.ExpandAll()
    End Sub

    Public ReadOnly Property isFileSource As Boolean
        Get
            Return _isFilesource
        End Get
    End Property

    Public ReadOnly Property AreExistingItems(ByVal nmcon As OBJ.NMConnection) As Boolean
        Get
            Return OBJ.MapItem.DB.HaveMapitemsForCon(nmcon)


        End Get
    End Property

    Public Sub DeleteExisting(ByVal nmcon As OBJ.NMConnection)
        OBJ.MapItem.DB.DeletefromConnection(nmcon)


    End Sub

    Public Sub SaveToDatabase()
        ' The tree is validated before anything is written. SaveAll reports problems through s,
        ' and an empty s is treated as success.
        If TvBuilder.IsValid Then
            Dim s As String = ""
            TvBuilder.SaveAll(s)
            If s <> "" Then
                MsgBox(s)
            Else
                MsgBox("Saved To Database")
            End If
        Else
            MsgBox(TvBuilder.Error)
        End If
    End Sub

    ''' <summary>
    ''' Takes the parent item from PELNOLIN.EXProtocolMap, attaches it to the connection and adds it
    ''' as a new root. This also flags the control as needing a save.
    ''' </summary>
    Public Sub AddPelnolin(ByVal nmcon As OBJ.NMConnection)
        CheckForSave = True
        Dim mi As OBJ.MapItem = PELNOLIN.EXProtocolMap.GetMapParentItem
        mi.NMConnection_Parent = nmcon
        TvBuilder.AddTopNode(mi, nmcon)
    End Sub


    Public Sub AddTopItem(ByVal nmcon As OBJ.NMConnection)

        Dim mi As New OBJ.MapItem
        mi.NMConnection_Parent = nmcon
        TvBuilder.AddTopNode(mi, nmcon)

    End Sub

    Public Sub AddmapItem(Optional ByVal nmcon As OBJ.NMConnection = Nothing)

        ' Passes no target node, unlike the context menu's Add Item, which passes the clicked
        ' node.
        TvBuilder.AddNode(nmcon, Nothing)

    End Sub

    Public Sub InsertmapItem(Optional ByVal nmcon As OBJ.NMConnection = Nothing)
        TvBuilder.InsertNode(nmcon)

    End Sub
    Public Sub SaveToMapFile(ByVal filename As String)

        Dim Err As String = ""

        OBJ.MapItem.Serialise(TvBuilder.MapList, filename, Err)
        If Err <> "" Then
            MsgBox(Err)
        End If

    End Sub

    ''' <summary>
    ''' Acts on the item currently bound to the editors and does nothing when none is bound.
    ''' </summary>
    Public Sub IncrementByOne()
        Dim mi As OBJ.MapItem

        mi = getMapItem()
        If mi IsNot Nothing Then
            mi.Move(1)
        End If

    End Sub

    Public Sub DecrementByOne()

        Dim mi As OBJ.MapItem = getMapItem()

        If mi IsNot Nothing Then
            mi.Move(-1)
        End If

    End Sub
    ''' <summary>
    ''' The extension .mpf is appended, so dir "maps" and filename "abc" read "maps\abc.mpf". Each
    ''' loaded item is re-attached to nmcon as a new root. The filename is returned unchanged even
    ''' when deserialising fails.
    ''' </summary>
    Public Function LoadFromFile(dir As String, filename As String, ByVal nmcon As OBJ.NMConnection) As String

        _isFilesource = True
        TvBuilder.ClearAll()
        Dim sfull As String = Path.Combine(dir, filename & ".mpf")
        Dim Err As String = ""
        Dim lst As List(Of OBJ.MapItem) = OBJ.MapItem.Deserialise(sfull, Err)
        If Err <> "" Then
            MsgBox(Err)
        Else
            For Each mi As OBJ.MapItem In lst
                mi.NMConnection_Parent = nmcon
                TvBuilder.AddTopNode(mi, nmcon)
            Next
        End If

        Return filename
    End Function

    Public ReadOnly Property HasItems As Boolean
        Get
            Return TvBuilder.ListCount > 0
        End Get
    End Property

    Private Sub clearErrors()
        For Each mi As OBJ.MapItem In _decoder.MapFilelItems
            mi.ClearErrorsandMappedStrings()
        Next
    End Sub

    ''' <summary>
    ''' Appends the item's error to sfinal, separated by commas, so errors "e1" and then "e2" give
    ''' "e1,e2"; items with no error add nothing.
    ''' </summary>
    Private Sub SetFinalError(ByVal mi As OBJ.MapItem, ByRef sfinal As String)
        Dim s As String = ""
        mi.GetError(s)
        If s.Length > 0 Then
            If sfinal.Length > 0 Then
                sfinal &= "," & s
            Else
                sfinal = s
            End If

        End If
    End Sub

    Private Sub LogErrors(ByVal logger As IDebugBase)
        Dim serr As String = ""

        For Each mi As OBJ.MapItem In _decoder.MapFilelItems
            SetFinalError(mi, serr)
        Next
        If serr.Length > 0 AndAlso logger IsNot Nothing Then
            logger.DebugWrite(serr)
        End If


    End Sub

    Private Sub LogOneMiError(ByVal mi As OBJ.MapItem, ByVal logger As IDebugBase)
        Dim serr As String = ""

        SetFinalError(mi, serr)
        If serr.Length > 0 AndAlso logger IsNot Nothing Then
            logger.DebugWrite(serr)
        End If


    End Sub


    ''' <summary>
    ''' Each line is decoded as its own message. Errors are cleared before each line, so a failed
    ''' line logs only its own errors and is left out of the returned list. Finally closes the
    ''' reader even if decoding throws.
    ''' </summary>
    Public Function DeocodeFile(ByVal spath As String, ByVal logger As IDebugWriter) As List(Of OBJ.CurrentMessage)
        Dim sr As New StreamReader(spath)
        Dim cm As OBJ.CurrentMessage
        Dim msg As String
        Dim lst As New List(Of OBJ.CurrentMessage)
        Try
        While Not sr.EndOfStream

            msg = sr.ReadLine
            clearErrors()
            cm = _decoder.Decode(msg)
            If cm IsNot Nothing Then
                lst.Add(cm)
            Else
                LogErrors(logger)
            End If

        End While
        Finally
            sr.Close()
        End Try

        Return lst

    End Function


    ''' <summary>
    ''' Writes the editor value into the selected item only while its layout item is shown. Null and
    ''' DBNull leave the item untouched, and decimal values from spin editors are converted to Int16
    ''' before being stored.
    ''' </summary>
    Private Sub SetMifromEdit(ByVal sprop As String, ByVal editor As PopupBaseEdit, ByVal li As LayoutControlItem)

        Dim mi As OBJ.MapItem = TvBuilder.selectedItem
        If li.Visibility = LayoutVisibility.Always Then
            Dim o As Object = editor.EditValue
            If o IsNot DBNull.Value AndAlso o IsNot Nothing Then


                If o.GetType Is GetType(Decimal) Then
                    o = CType(o, Int16)
                End If
                ph.SetValue(sprop, mi, o)


            End If
        End If
    End Sub

    Private Sub SetMifromCHECKEdit(ByVal sprop As String, ByVal editor As CheckEdit, ByVal li As LayoutControlItem)

        Dim mi As OBJ.MapItem = TvBuilder.selectedItem
        If li.Visibility = LayoutVisibility.Always Then
            If editor.EditValue IsNot DBNull.Value Then
                ph.SetValue(sprop, mi, editor.EditValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' EndEdit commits any value still being edited into the bound item, so the decode sees it.
    ''' With a connection, the decoder gets its primary key. With a message list but no connection,
    ''' -1 is passed in place of the key.
    ''' </summary>
    Public Overloads Function Decode(ByVal msg As String, ByVal logger As IDebugBase, Optional nmcon As OBJ.NMConnection = Nothing, Optional mblst As List(Of MessageWithItem) = Nothing) As OBJ.CurrentMessage
        MapItemBindingSource.EndEdit()

        TvBuilder.DummyParent.BuildAndclearSubItemDict()
        clearErrors()
        Dim cm As OBJ.CurrentMessage
        If mblst Is Nothing Then
            If nmcon IsNot Nothing Then
                cm = _decoder.Decode(msg, nmcon.PrimaryKey)
            Else
                cm = _decoder.Decode(msg)
            End If
        Else

            If nmcon IsNot Nothing Then
                cm = _decoder.Decode(msg, nmcon.PrimaryKey, mblst)
            Else
                cm = _decoder.Decode(msg, -1, mblst)
            End If
        End If
        DataLayoutControl1.Refresh()
        If cm Is Nothing Then
            LogErrors(logger)
        End If

        Dim mi As OBJ.MapItem = TvBuilder.selectedItem
        If mi IsNot Nothing Then
            ' Assigning MessageString its own value runs the property setter again after decoding
            ' has changed the item.
            mi.MessageString = mi.MessageString
        End If
        Return cm
    End Function


    ''' <summary>
    ''' Unlike the overload above, this one clears and logs errors for the given item only, and
    ''' decodes with just that item.
    ''' </summary>
    Public Overloads Function Decode(ByVal msg As String, ByVal logger As IDebugBase, _
                                     ByVal mi As OBJ.MapItem, Optional ByVal mblst As List(Of MessageWithItem) = Nothing) As OBJ.CurrentMessage
        MapItemBindingSource.EndEdit()
        TvBuilder.DummyParent.BuildAndclearSubItemDict()
        mi.ClearErrorsandMappedStrings()
        Dim cm As OBJ.CurrentMessage
        cm = Me._decoder.Decode(msg, mi, Nothing, Nothing)


        DataLayoutControl1.Refresh()
        If cm Is Nothing Then
            LogOneMiError(mi, logger)
        End If
        Return cm
    End Function

    Public Overloads Function DecodeOneItem(ByVal node As TreeNode, ByVal msg As String, logger As DebugSettings.IDebugWriter) As OBJ.CurrentMessage

        Return Nothing

    End Function

    Private Sub RefreshNodes()

    End Sub

    ''' <summary>
    ''' Created only once; later calls keep the existing decoder. It is built from the current
    ''' TvBuilder, so Loadme must already have run.
    ''' </summary>
    Public Sub InitDecoder(ByVal logger As IDebugBase)

        If _decoder Is Nothing Then
            _decoder = New Decoder(TvBuilder)
            _decoder.ShowCurrentMessagefail = True
        End If


    End Sub

    Public ReadOnly Property ItemCount As Integer
        Get
            If TvBuilder.MapList Is Nothing Then
                Return 0
            Else
                Return TvBuilder.MapList.Count
            End If
        End Get
    End Property

    ''' <summary>
    ''' The binding source must be set first, because both visibility routines read the bound item.
    ''' Parent rules run before the item's own rules, so a Delimited item hides the expected-length
    ''' field whatever its parent showed. Root items with no parent pass 0 as the parent type.
    ''' </summary>
    Private Sub tvMapp_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMapp.AfterSelect
        Dim mi As OBJ.MapItem = e.Node.Tag
        MapItemBindingSource.DataSource = mi
        Dim mip As OBJ.MapItem = mi.MapItem_Parent

        If mip Is Nothing Then
            SetVisbleByParentType(0)
        Else
            SetVisbleByParentType(mip.DelimitedFixed)
        End If
        SetVisibleByType(mi.DelimitedFixed)
        SetItemsFromPartName(mi.NMPartNameString)
        DataLayoutControl1.Refresh()


    End Sub


    ''' <summary>
    ''' Toggles every structural editor together, so the whole item is either editable or read-only.
    ''' </summary>
    Private Sub SetReadOnlys(ByVal isreadonly As Boolean)
        GeneralPartNameTextEdit.Properties.ReadOnly = isreadonly
        DelimitedFixedLookUpEdit.Properties.ReadOnly = isreadonly
        DelimiterLookupEdit.Properties.ReadOnly = isreadonly
        ExpectedlengthSpinEdit.Properties.ReadOnly = isreadonly
        MessageLenSpinEdit.Properties.ReadOnly = isreadonly
        MessageStartSpinEdit.Properties.ReadOnly = isreadonly
        TrimStartCharLookUpEdit.Properties.ReadOnly = isreadonly
        TrimEndCharLookUpEdit.Properties.ReadOnly = isreadonly
        NMPartNameLookupEdit.Properties.ReadOnly = isreadonly
        OrientationLookUpEdit.Properties.ReadOnly = isreadonly
    End Sub

    ''' <summary>
    ''' A cleared lookup is treated as structure 0, so the field visibility is still recomputed.
    ''' </summary>
    Private Sub DelimitedFixedLookUpEdit_EditValueChanged(sender As Object, e As System.EventArgs) Handles DelimitedFixedLookUpEdit.EditValueChanged
        CheckForSave = True
        Dim o As Object = DelimitedFixedLookUpEdit.EditValue
        If o Is DBNull.Value Then
            SetVisibleByType(0)
        Else
            SetVisibleByType(o)
        End If
    End Sub

    Private Sub SetVisibleByType(ByVal msgs As MSGStructure)
        Dim mi As OBJ.MapItem = getMapItem()
        If mi IsNot Nothing Then
            ' The parent-connection field is shown only for items directly under the dummy root.
            If mi.MapItem_Parent.ISDUMMY Then
                ItemForNMConnectionParent.Visibility = LayoutVisibility.Always
            Else
                ItemForNMConnectionParent.Visibility = LayoutVisibility.Never
            End If
        End If

        Select Case msgs
            Case MSGStructure.Delimited
                ItemForDelimiter.Visibility = LayoutVisibility.Never
                ItemForExpectedlength.Visibility = LayoutVisibility.Never

            Case MSGStructure.Fixed
                ItemForDelimiter.Visibility = LayoutVisibility.Never
                ItemForExpectedlength.Text = "Expected Fixed Length Character Count"
            Case MSGStructure.DelimitedPart
                ItemForDelimiter.Visibility = LayoutVisibility.Always
                ItemForExpectedlength.Text = "Expected Sub Item Count"
        End Select


    End Sub

    ''' <summary>
    ''' Which position, length and orientation fields appear depends on how the parent splits its
    ''' text. Under Fixed, the length field shows only when ReadToEnd is off, and the
    ''' expected-length field shows only when FailOnWrongLength is on.
    ''' </summary>
    Private Sub SetVisbleByParentType(ByVal msgs As MSGStructure)
        Dim mi As OBJ.MapItem = getMapItem()
        Select Case msgs
            Case MSGStructure.Delimited
                ItemForMessageStart.Visibility = LayoutVisibility.Never
                ItemForMessageLen.Visibility = LayoutVisibility.Never
                ItemForMessageLen.Visibility = LayoutVisibility.Never
                ItemForExpectedlength.Visibility = LayoutVisibility.Never
                ItemForOrientation.Visibility = LayoutVisibility.Always

            Case MSGStructure.Fixed
                ItemForMessageStart.Text = "Item position in Characters"
                ItemForMessageStart.Visibility = LayoutVisibility.Always
                ItemForReadToEnd.Visibility = LayoutVisibility.Always
                If mi.ReadToEnd Then
                    ItemForMessageLen.Visibility = LayoutVisibility.Never
                Else
                    ItemForMessageLen.Visibility = LayoutVisibility.Always
                End If
                If mi.FailOnWrongLength Then
                    ItemForExpectedlength.Visibility = LayoutVisibility.Always
                Else
                    ItemForExpectedlength.Visibility = LayoutVisibility.Never
                End If
                ItemForOrientation.Visibility = LayoutVisibility.Always

            Case MSGStructure.DelimitedPart
                ItemForMessageStart.Text = "Item Position Index"
                ItemForMessageStart.Visibility = LayoutVisibility.Always
                ItemForReadToEnd.Visibility = LayoutVisibility.Never
                ItemForOrientation.Visibility = LayoutVisibility.Never
                ItemForMessageLen.Visibility = LayoutVisibility.Never
                ItemForMessageLen.Visibility = LayoutVisibility.Never
                If mi.FailOnWrongLength Then
                    ItemForExpectedlength.Visibility = LayoutVisibility.Always
                Else
                    ItemForExpectedlength.Visibility = LayoutVisibility.Never
                End If
        End Select

    End Sub

    Private Function getMapItem() As OBJ.MapItem

        Return TryCast(Me.MapItemBindingSource.DataSource, OBJ.MapItem)

    End Function

    Public Sub Deleteselected()
        TvBuilder.DeleteSelectedNode()

    End Sub

    Public Sub AddTradies(ByVal nmcon As OBJ.NMConnection)
        For Each mi As OBJ.MapItem In TradiesMap.GetMapList()
            mi.NMConnection_Parent = nmcon
            TvBuilder.AddTopNode(mi, nmcon)
        Next
    End Sub

    ''' <summary>
    ''' Keeps the length field in step with ReadToEnd while editing, using the same rule
    ''' SetVisbleByParentType applies on selection.
    ''' </summary>
    Private Sub ReadToEndCheckEdit_EditValueChanged(sender As Object, e As System.EventArgs) Handles ReadToEndCheckEdit.EditValueChanged
        If ReadToEndCheckEdit.Checked Then
            ItemForMessageLen.Visibility = LayoutVisibility.Never
        Else
            ItemForMessageLen.Visibility = LayoutVisibility.Always
        End If
    End Sub

    Private Sub FailOnWrongLengthCheckEdit_CheckedChanged(sender As Object, e As System.EventArgs) Handles FailOnWrongLengthCheckEdit.CheckedChanged
        If Not FailOnWrongLengthCheckEdit.Checked Then
            ItemForExpectedlength.Visibility = LayoutVisibility.Never
        Else
            ItemForExpectedlength.Visibility = LayoutVisibility.Always
        End If
    End Sub

    Private _CmHandler As CmHandler


    ''' <summary>
    ''' Uses the value still being changed, so the dependent fields update before the lookup commits
    ''' it.
    ''' </summary>
    Private Sub NMPartNameLookupEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles NMPartNameLookupEdit.EditValueChanging

        SetItemsFromPartName(e.NewValue)

    End Sub


    ''' <summary>
    ''' The separation-string fields appear only for the _NULL part name, and the multi-message
    ''' field only for MessagesGroup.
    ''' </summary>
    Private Sub SetItemsFromPartName(ByVal nmpartname As String)

        If nmpartname = MessagePartNames._NULL.ToString Then
            ItemForSeperationString.Visibility = LayoutVisibility.Always
            ItemForSeperationStringChars.Visibility = LayoutVisibility.Always

        Else
            ItemForSeperationString.Visibility = LayoutVisibility.Never
            ItemForSeperationStringChars.Visibility = LayoutVisibility.Never

        End If

        If nmpartname = MessagePartNames.MessagesGroup.ToString Then
            ItemForMultiMessage.Visibility = LayoutVisibility.Always
        Else
            ItemForMultiMessage.Visibility = LayoutVisibility.Never
        End If
    End Sub

    Private Sub DbMappControl_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub NMPartNameLookupEdit_EditValueChanged(sender As Object, e As System.EventArgs) Handles NMPartNameLookupEdit.EditValueChanged

    End Sub

    ''' <summary>
    ''' Set by Loadme. CmHandler checks it for Nothing before it offers or runs the breakdown
    ''' action.
    ''' </summary>
    Private Property LoggerandMessage As ILoggerandMessage


End Class
