' Turns raw messages, given as strings or data rows, into CurrentMessage records using map items
' loaded from the database, and splits each decoded message's direct targets for delivery.
' DecoderBase groups the map items by connection key in BuildMapItems. A Decode overload picks the
' items and lets each one parse the input into a MessageWithItem. DecodeMessageBase then resolves
' that message against the zone, member group, notify event and product lookups and returns
' Nothing unless the machine, zone object and notify event all resolve. Init must run before any
' decoding, and Refresh rebuilds the lookups.
Imports MsgDecoding.Decoding
Imports DAL
Imports DAL.OBJ
Imports CodeEx
Imports ADebug
Imports ScriptBuilding

Namespace Decoding
    Public Class DecoderBase
        Private _MemberGroupGetterStr As MemberGroupGetterStr

        Private _ZPObjectGetter As ZPObjectGetter
        Private _NotifyGetter As NotifyGetter
        Private _ProductGetter As ProductGetter
        Public Property AllowScripting As Boolean = True
        ''' <summary>
        ''' Wrapper for MessageBase fetched in Init and handed to every map item when it parses
        ''' input.
        ''' </summary>
        Private ph As CodeEx.STypes.TDWrapper

        Protected _MapFileItems As List(Of MapItem)
        ''' <summary>
        ''' Map items keyed by the primary key of their parent connection; items without a parent
        ''' connection are only in _MapFileItems.
        ''' </summary>
        Private _dict As New Dictionary(Of Integer, List(Of OBJ.MapItem))
        Public ShowCurrentMessagefail As Boolean = False
        Private _Fromservice As Boolean = False
        ''' <summary>
        ''' Only the zone getter exists after construction when fromservice is True. The caller must
        ''' then call Init before Decode or Refresh, since the other getters and the wrapper are
        ''' created there.
        ''' </summary>
        Public Sub New(Optional fromservice As Boolean = False)
            _Fromservice = fromservice
            _ZPObjectGetter = New ZPObjectGetter(Me)
            If Not fromservice Then
                Init(Nothing)
            End If
        End Sub

        Public ReadOnly Property ZoneGetter As ZPObjectGetter
            Get
                Return _ZPObjectGetter
            End Get
        End Property

        Public ReadOnly Property NotGetter As NotifyGetter
            Get
                Return _NotifyGetter
            End Get
        End Property

        ''' <summary>
        ''' Creates the getters but does not fill their dictionaries; that happens in Refresh.
        ''' </summary>
        Public Sub Init(logger As DebugSettings.IDebugBase)
            _MemberGroupGetterStr = New MemberGroupGetterStr(Me)
            ph = STypes.Discover.GetWrapper(Of NMApp.MessageParts.MessageBase)
            _NotifyGetter = New NotifyGetter(Me)
            _ProductGetter = New ProductGetter(Me)
            BuildMapItems()

            MappingScriptBuilder.Inst.Init()
            Dim a = DAL.Decoding.CustomMapper.Inst
        End Sub

        ''' <summary>
        ''' Must follow Init, because it uses the getters Init creates. It reloads the map items and
        ''' then every lookup cache from the database.
        ''' </summary>
        Public Sub Refresh()
            BuildMapItems()
            _MemberGroupGetterStr.BuildMemberGroupDict()
            _ZPObjectGetter.BuildList()
            _NotifyGetter.Build()
            _ProductGetter.BuildDictionary()

        End Sub

        Public ReadOnly Property ZpObjectGetter As ZPObjectGetter
            Get
                Return _ZPObjectGetter
            End Get
        End Property

        ''' <summary>
        ''' When GetMapParentList returns Nothing, _dict keeps its previous contents.
        ''' </summary>
        Public Sub BuildMapItems()
            _MapFileItems = GetMapParentList()
            ' add all the maps from database

            If _MapFileItems IsNot Nothing Then
                _dict.Clear()

                For Each mi In _MapFileItems
                    If mi.NMConnection_Parent IsNot Nothing Then

                        DORMERIX.Dicts.DOL.Add(_dict, CInt(mi.NMConnection_Parent.PrimaryKey), mi)
                    End If
                    mi.BuildAndclearSubItemDict()
                Next
            End If
        End Sub

        Public Function GetAllGeneralPartNames() As List(Of String)
            Dim names As New List(Of String)
            ' Each item takes the running list and returns it, so names from all items build up in
            ' one list.
            For Each mi In _MapFileItems
                names = mi.GeneralPartnames(names)
            Next
            Return names
        End Function

        Public Property MapFilelItems As List(Of OBJ.MapItem)
            Get
                Return _MapFileItems
            End Get
            Set(value As List(Of OBJ.MapItem))
                _MapFileItems = value
            End Set
        End Property

        ''' <summary>
        ''' Overridable so a subclass can supply map items from another source than the database
        ''' hierarchy.
        ''' </summary>
        Protected Overridable Function GetMapParentList() As List(Of OBJ.MapItem)
            Return MapItem.DB.GetHeirachyMapItemswithConParent
        End Function

        ''' <summary>
        ''' After this, GetMapitems reports no map items and string decoding returns Nothing until
        ''' BuildMapItems runs again.
        ''' </summary>
        Public Sub UseDBMapFile()
            _MapFileItems = Nothing
        End Sub


        Public ReadOnly Property NotifyDictpk As Dictionary(Of Integer, NotifyEvent)
            Get
                Return _NotifyGetter.DictPk
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing unless the machine id is numeric or already set, a zone object is found
        ''' and a notify event is found. For example, MachineId "12" sets Machine_ID to 12, while
        ''' "A7" or "" rejects the message. Missing member group or product does not reject it. The
        ''' index is used only in debug text.
        ''' </summary>
        Private Function DecodeMessageBase(ByVal mb As NMApp.MessageParts.MessageBase, index As Integer) As OBJ.CurrentMessage
            Dim bisfine = True


            Dim fm As OBJ.CurrentMessage = New OBJ.CurrentMessage(NMApp.OutMessageType.MessageBase)
            fm.MemberGroup_Parent = _MemberGroupGetterStr.GetMemberGroup(mb.MemberTierid, "")

            Dim z = _ZPObjectGetter.GetZPObject(mb)
            fm.ZPObject = z
            If mb.MachineId <> "" Then
                ' When the machine is already set on the new message, the id is not parsed and not
                ' checked.
                If Not fm.IsMachineSET Then
                    If IsNumeric(mb.MachineId) Then

                        fm.Machine_ID = CInt(mb.MachineId)
                        fm.Machine_IDString = mb.MachineId
                    Else
                        bisfine = False
                    End If
                End If
            Else
                bisfine = False
            End If

            fm.ProductName = mb.ProductName
            fm.MemberName = mb.MemberName
            fm.Memberid = mb.Memberid

            ' Custom mapping keys are set before the plain Custom1 to Custom3 copies.
            DAL.Decoding.CustomMapper.Inst.CParts.SetCustomMappkingpks(fm, mb)
            fm.Custom1 = mb.Custom1
            fm.Custom2 = mb.Custom2
            fm.Custom3 = mb.Custom3
            fm.DPR = mb.DPR
            fm.NotifyEvent_Parent = _NotifyGetter.GetNotifyEvent(mb.NotificationType)
            fm.Product_Parent = _ProductGetter.GetProduct(mb.ProductID)
            If fm.ZPObject Is Nothing Then
                If ShowCurrentMessagefail Then
                    ADebug.DebugBase.Current?.DebugWrite("Machine and machine series Not Found " & mb.MachineId & " on map item " & index)
                End If
                bisfine = False

            End If
            If fm.NotifyEventEmpty Then
                If ShowCurrentMessagefail Then
                    ADebug.DebugBase.Current?.DebugWrite("Notify Event not found " & mb.NotificationType & " on map item " & index)
                End If
                bisfine = False
            End If

            If bisfine Then
                Return fm
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' An nmpk of -1 selects every map item. Another key selects that connection's items, or an
        ''' empty list when the key is unknown. Nothing is returned only when no map items are
        ''' loaded, so callers can tell that case apart from the others.
        ''' </summary>
        Private Function GetMapitems(Optional nmpk As Integer = -1) As List(Of MapItem)
            If _MapFileItems Is Nothing Then
                ADebug.DebugBase.Current?.DebugWrite("No Map Items")
                Return Nothing
            End If

            If _MapFileItems.Count = 0 Then
                ADebug.DebugBase.Current?.DebugWrite("No Map Items")
                Return Nothing
            End If

            Dim mapitems As New List(Of OBJ.MapItem)
            If nmpk = -1 Then
                mapitems = _MapFileItems
            Else
                If _dict.ContainsKey(nmpk) Then
                    mapitems = _dict(nmpk)
                End If

            End If

            Return mapitems
        End Function

        ''' <summary>
        ''' Items for the connection are tried in order. The first item that yields a message
        ''' decides the result, even when DecodeMessageBase then rejects it, so later items are not
        ''' tried.
        ''' </summary>
        Public Function Decode(dr As DataRow, nmpk As Integer) As CurrentMessage
            Dim mapitems As List(Of MapItem) = Nothing
            _dict.TryGetValue(nmpk, mapitems)
            Dim mb As MessageWithItem = New MessageWithItem
            If mapitems IsNot Nothing Then
                For Each mi As MapItem In mapitems
                    mb = mi.UpdateMessageBase(dr, ph, mb)
                    If mb IsNot Nothing Then
                        mb.MapItem = mi
                        Dim fm As OBJ.CurrentMessage = DecodeMessageBase(mb, mi.ItemIndex)
                        If fm IsNot Nothing Then
                            fm.Time_Received = Now
                            fm.MessageBase = mb
                        End If
                        Return fm
                    End If
                Next

            Else
                ADebug.DebugBase.Current?.DebugWrite("No list items for connectionpk " & nmpk)
            End If
            Return Nothing

        End Function

        ''' <summary>
        ''' Decodes with one map item. A message whose length the item rejects gives Nothing at
        ''' once, before scripting or mbList are touched. Otherwise the parsed message is added to
        ''' mbList, when given, whether or not it then decodes.
        ''' </summary>
        Public Function Decode(msg As String, mi As MapItem, ByRef biserr As Boolean, Optional mbList As List(Of MessageWithItem) = Nothing) As CurrentMessage
            Dim mb As MessageWithItem
            Dim fm As CurrentMessage = Nothing
            mb = New MessageWithItem()

            mb.MapItem = mi
            mi.GetString(msg, ph, mb, biserr)
            If mb.UnacceptableLength Then
                Return Nothing
            End If
            ' The mapping script may rewrite the parsed message before it is split into targets
            ' and decoded.
            If AllowScripting AndAlso MappingScriptBuilder.Inst.ShouldMap Then
                MappingScriptBuilder.Inst.SetMessageBase(mb, msg)
            End If
            If mbList IsNot Nothing Then
                mb.AddOneOrMultipleItems(mbList)

            End If

            If fm Is Nothing Then
                fm = DecodeMessageBase(mb, mi.ItemIndex)
                If fm IsNot Nothing Then
                    fm.Time_Received = Now
                    fm.MessageBase = mb
                End If
            End If

            Return fm


        End Function

        ''' <summary>
        ''' Without mbList the first item that decodes ends the loop. With mbList every item is
        ''' tried so the list collects messages from all of them, and the result is the last item's
        ''' outcome, which can be Nothing even if an earlier item decoded.
        ''' </summary>
        Public Function Decode(msg As String, Optional nmpk As Integer = -1, Optional mbList As List(Of MessageWithItem) = Nothing) As CurrentMessage


            Dim fm As CurrentMessage = Nothing
            ' Cleared first so the list holds only messages from this call.
            If mbList IsNot Nothing Then
                mbList.Clear()
            End If
            Dim biserr As Boolean
            Dim mapitems = GetMapitems(nmpk)
            If mapitems Is Nothing Then
                Return Nothing
            End If
            For Each mi As MapItem In mapitems
                fm = Decode(msg, mi, biserr, mbList)

                If fm IsNot Nothing AndAlso mbList Is Nothing Then
                    Exit For
                End If
            Next

            Return fm


        End Function

        ''' <summary>
        ''' Shared, so it needs no decoder state. It parses with every map item in the dictionary
        ''' and adds the messages to mbList without building CurrentMessage records. AllowScripting
        ''' is not consulted here.
        ''' </summary>
        Public Shared Sub DecodeAddtoMBList(msg As String, ph As STypes.TDWrapper, dictmap As Dictionary(Of Integer, OBJ.MapItem),
                                         mbList As List(Of MessageWithItem))
            Dim biserr As Boolean
            Dim mb As MessageWithItem
            For Each mi In dictmap.Values

                ' Reset for each item so one item's error flag does not carry into the next.
                biserr = False
                mb = New MessageWithItem
                mb.MapItem = mi
                mi.GetString(msg, ph, mb, biserr)

                If mb.UnacceptableLength Then
                    Continue For
                End If
                If MappingScriptBuilder.Inst.ShouldMap Then
                    MappingScriptBuilder.Inst.SetMessageBase(mb, msg)

                End If

                mb.AddOneOrMultipleItems(mbList)
            Next

        End Sub

    End Class


    Public Class MessageWithItem
        Inherits NMApp.MessageParts.MessageBase

        Public Property MapItem As MapItem


        Public Sub New()

        End Sub
        ''' <summary>
        ''' Returns "" when there is no map item or the item has no part of that name.
        ''' </summary>
        Public Function GetMessagePart(spart As String) As String
            If MapItem IsNot Nothing Then
                Dim mi = MapItem.FindItem(spart)
                If mi IsNot Nothing Then

                    Return mi.MessageString
                End If
            End If

            Return ""
        End Function

        ''' <summary>
        ''' True only when the target is non-empty and every split target passes the address
        ''' validator.
        ''' </summary>
        Public ReadOnly Property IsValidEmail As Boolean
            Get
                If DirectTarget = "" Then
                    Return False
                End If
                For Each email In GetDirectTargets()
                    If Not CodeEx.Emails.EmailValidator.ValidateAddress(email) Then
                        Return False
                    End If
                Next
                Return True
            End Get
        End Property

        Public Function GetValidEmails() As List(Of String)
            Dim lst As New List(Of String)
            If DirectTarget = "" Then
                Return lst
            End If
            For Each email In GetDirectTargets()
                If CodeEx.Emails.EmailValidator.ValidateAddress(email) Then
                    lst.Add(email)
                End If
            Next
            Return lst
        End Function

        Public Function GetValidSMSs() As List(Of String)
            Dim lst As New List(Of String)
            If DirectTarget = "" Then
                Return lst
            End If
            Dim targets = GetDirectTargets()
            ' Accepts exactly ten digits: "0123456789" matches, while "+0123456789",
            ' "012-345-6789" and nine-digit numbers do not.
            Dim r As New Text.RegularExpressions.Regex("^\d{10}$")
            For Each number In targets
                If r.IsMatch(number) Then
                    lst.Add(number)
                End If
            Next
            Return lst
        End Function
        Public ReadOnly Property IsValidSMS As Boolean
            Get
                If DirectTarget = "" Then
                    Return False
                End If
                For Each number In GetDirectTargets()
                    Dim r As New Text.RegularExpressions.Regex("^\d{10}$")
                    If Not r.IsMatch(number) Then
                        Return False
                    End If
                Next
                Return True
            End Get
        End Property


        ''' <summary>
        ''' A one-character separator uses String.Split, a longer one uses SplitBy, and an empty
        ''' separator gives the whole target as a single element.
        ''' </summary>
        Public Function GetDirectTargets() As String()
            Dim sep = DirectSeperationString
            If sep <> "" Then
                If sep.Length = 1 Then
                    Return DirectTarget.Split(CChar(sep))
                Else
                    Return SplitBy(DirectTarget, sep)
                End If

            End If
            Return {DirectTarget}

        End Function

        ''' <summary>
        ''' With a non-empty DirectTarget and a MultiTarget collection, one new message per entry is
        ''' added, carrying only the target, DirectMessage and MapItem. In every other case this
        ''' message itself is added.
        ''' </summary>
        Public Sub AddOneOrMultipleItems(lst As List(Of MessageWithItem))

            If DirectTarget <> "" Then

                If MultiTarget IsNot Nothing Then
                    For Each target In MultiTarget
                        Dim m As New MessageWithItem()
                        m.DirectTarget = target
                        m.DirectMessage = DirectMessage
                        m.MapItem = MapItem
                        lst.Add(m)

                    Next
                    Return
                End If

            End If
            lst.Add(Me)

        End Sub
        ''' <summary>
        ''' Empty pieces are kept, including a trailing one. For example, "a--b--" split by "--"
        ''' finds "--" at 1, giving "a" and restarting at 3. It then finds "--" at 4, giving "b" and
        ''' restarting at 6. No more matches are found, so the rest "" is added, and the result is
        ''' {"a", "b", ""}.
        ''' </summary>
        Public Shared Function SplitBy(str As String, strsplit As String) As String()
            Dim st As String()
            Dim ii As Integer = 0
            Dim kk As Integer = 0
            Dim iistart As Integer = 0
            While ii <> -1
                ii = str.IndexOf(strsplit, iistart)
                ' The array grows by one slot each pass, so its final length is the number of
                ' separators found plus one.
                ReDim Preserve st(kk)
                If ii > -1 Then
                    st(kk) = str.Substring(iistart, ii - iistart)
                    iistart = ii + strsplit.Length
                Else
                    st(kk) = str.Substring(iistart)
                End If
                kk += 1
            End While
            Return st

        End Function

    End Class



End Namespace
