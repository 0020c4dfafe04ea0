Imports NMApp.Mapping
Imports SQLLib
Imports SQLLib.InitOld
Imports NMApp
Imports System.ComponentModel.DataAnnotations
Imports CodeEx.STypes
Imports NMApp.MessageParts
Imports System.IO
Imports CR.Serialisation
Imports System.Xml

Namespace OBJ
''' <summary>
''' Maps a text message into named parts by using a tree of items, each holding position and format
''' settings, and persists and serialises that tree. GetString cuts an item's piece out of its
''' parent's text using the parent's DelimitedFixed layout. It trims and fills the piece, stores it
''' in MessageString, appends it to the TDWrapper under NMPartName, and then hands the piece to
''' MapSubItems for the children. UpdateMessageBase fills parts from a DataRow column instead. Save
''' and Delete walk the tree through the shared DB service. Serialise and Deserialise choose XML or
''' binary form by file extension and rebuild parent links on load.
''' </summary>
Public Class MapItem
        Inherits SqlObject
        Implements IComparable(Of MapItem)
        ''' <summary>
        ''' Lazily created on first read of Prop and shared by every MapItem.
        ''' </summary>
        Private Shared _Prop As XProp

        ''' <summary>
        ''' Exposes the persisted property names as strings, creating the shared XProp instance on
        ''' first use.
        ''' </summary>
        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property
        ''' <summary>
        ''' The database table that the SqlObject base and the DB service use for this type.
        ''' </summary>
        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "MapItems"
            End Get
        End Property
        ''' <summary>
        ''' The key column name; the DB service's Save and Delete calls work against it.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "MapItem_ID"

            End Get
        End Property

        ''' <summary>
        ''' Creates a bare item with only a part name, with no parent link and no position.
        ''' </summary>
        Public Sub New(Name As String)
            GeneralPartName = Name
        End Sub

        ''' <summary>
        ''' Assigns the parent through the MapItem_Parent property, so MapParent_ID is copied from
        ''' the parent's key and parent must not be Nothing. MessageStart and MessageLen use the
        ''' same conventions as the properties below, such as -1 for read to end.
        ''' </summary>
        Public Sub New(parent As MapItem, PartName As String, messagestart As Short, MessageLen As Short, NmPartName As MessagePartNames, canedit As Editibility)
            GeneralPartName = PartName
            MapItem_Parent = parent
            Me.MessageStart = messagestart
            Me.MessageLen = MessageLen
            Me.GeneralPartName = PartName
            Me.NMPartName = NmPartName
            Me.CanEdit = canedit
        End Sub

        Public Sub New()
            Dim h = 1
        End Sub

        ''' <summary>
        ''' Read in GetString only for DirectMessage parts, where together with a set Delimiter it
        ''' makes the MessageBase split into multiple targets.
        ''' </summary>
        Public Property MultiMessage As Boolean

        ''' <summary>
        ''' Added between successive values appended to the same part in GetString, and passed on as
        ''' the direct separator for DirectMessage parts.
        ''' </summary>
        Private _SeperationString As String = ""
        Public Property SeperationString As String
            Get
                Return _SeperationString
            End Get
            Set(value As String)
                _SeperationString = value
                OnValueChanged("SeperationString")
            End Set
        End Property

        Private _FillEndChars As String = ""
        ''' <summary>
        ''' MaxLength is a validation annotation; the setter itself stores any length, and unlike
        ''' most setters here it raises no change notification.
        ''' </summary>
        <MaxLength(10, ErrorMessage:="The length of the end characters is beyond the maximum of 10")>
        Public Property FillEndChars As String
            Get
                Return _FillEndChars
            End Get
            Set(value As String)
                ' Prepended to every mapped value after trimming, in TrimCharsFillExtra.
                _FillEndChars = value
            End Set
        End Property

        Private _FillStartChars As String = ""
        <MaxLength(10, ErrorMessage:="The length of the start characters is beyond the maximum of 10")>
        Public Property FillStartChars As String
            Get
                Return _FillStartChars
            End Get
            Set(value As String)
                ' Appended to every mapped value after trimming, in TrimCharsFillExtra.
                _FillStartChars = value
            End Set
        End Property

        ''' <summary>
        ''' When not empty, UpdateMessageBase reads this column from the DataRow instead of
        ''' recursing into children for their own columns.
        ''' </summary>
        Public Property DBColumnName As String

        Private _NMConnection_Parent As NMConnection
        Public Property NMConnection_Parent As NMConnection
            Get
                Return _NMConnection_Parent
            End Get
            Set(value As NMConnection)
                ' Setting a connection also copies its key into NMConnection_ID; setting Nothing
                ' leaves the old ID in place.
                _NMConnection_Parent = value
                If value IsNot Nothing Then
                    Me.NMConnection_ID = value.PrimaryKey
                End If

            End Set
        End Property
        Private _ItemIndex As Short
        ''' <summary>
        ''' Position among siblings; CompareTo and sortChildren order by it, and ReindexItems
        ''' renumbers it from 0.
        ''' </summary>
        Public Property ItemIndex As Short
            Get
                Return _ItemIndex
            End Get
            Set(value As Short)
                _ItemIndex = value
            End Set
        End Property
        Private _CanEdit As Editibility = Editibility.AllowEditandDelete
        Public Property CanEdit As Editibility
            Get
                Return _CanEdit
            End Get
            Set(ByVal Value As MessageParts.Editibility)
                _CanEdit = Value
            End Set
        End Property
        Protected _Delimiter As Delimiters = Delimiters.NotDelimited
        ''' <summary>
        ''' Its numeric value is converted with Chr to get the split character in MapSubItems and
        ''' the multi-target character in GetString. The code treats -1 as no delimiter set.
        ''' </summary>
        Public Overridable Property Delimiter As Delimiters
            Get
                Return _Delimiter
            End Get
            Set(ByVal Value As MessageParts.Delimiters)
                _Delimiter = Value
                OnValueChanged("Delimiter")
            End Set
        End Property
        Protected _DelimitedFixed As MSGStructure = MSGStructure.FixedLen
        ''' <summary>
        ''' Describes how this item's own text is laid out for its children: Delimited splits on
        ''' Delimiter, and Flat lets children cut fixed spans. Other values pass the whole text to
        ''' each child.
        ''' </summary>
        Public Overridable Property DelimitedFixed As MSGStructure
            Get
                Return _DelimitedFixed
            End Get
            Set(ByVal Value As MessageParts.MSGStructure)
                _DelimitedFixed = Value
                OnValueChanged("DelimitedFixed")
            End Set
        End Property
        Protected _Expectedlength As Short = -1
        ''' <summary>
        ''' With Delimited it is the required field count and in fixed layouts the required
        ''' character count; -1 disables the check.
        ''' </summary>
        Public Overridable Property Expectedlength As Short
            Get
                Return _Expectedlength
            End Get
            Set(ByVal Value As Short)
                _Expectedlength = Value
                OnValueChanged("Expectedlength")
            End Set
        End Property
        Protected _GeneralPartName As String = ""
        Public Overridable Property GeneralPartName As String
            Get
                ' While a connection is attached, its DeviceName is returned instead of the stored
                ' name. Lookups such as FindItem and GeneralPartnames therefore see the device
                ' name.
                If NMConnection_Parent Is Nothing Then
                    Return _GeneralPartName
                Else
                    Return NMConnection_Parent.DeviceName
                End If

            End Get
            Set(ByVal Value As String)
                _GeneralPartName = Value
                OnValueChanged("GeneralPartName")
            End Set
        End Property
        Protected _MessageLen As Short = -1
        ''' <summary>
        ''' Span length in characters; -1 means read to the end of the text (see ReadToEnd).
        ''' </summary>
        Public Overridable Property MessageLen As Short
            Get
                Return _MessageLen
            End Get
            Set(ByVal Value As Short)
                _MessageLen = Value
                OnValueChanged("MessageLen")

            End Set
        End Property
        Protected _MessageStart As Short = 0
        ''' <summary>
        ''' For a from-start child this is a character index, and for a from-end child it is added
        ''' to the text length, so -4 means four characters from the end. In a delimited parent it
        ''' is the field index.
        ''' </summary>
        Public Overridable Property MessageStart As Short
            Get
                If _GeneralPartName = "Event Type" Then
                    Dim h = 1
                End If
                Return _MessageStart
            End Get
            Set(ByVal Value As Short)

                _MessageStart = Value
                If _GeneralPartName = "Event Type" Then
                    Dim h = 1
                End If
                OnValueChanged("MessageStart")

            End Set
        End Property
        ''' <summary>
        ''' Any nonzero value is used as a character code and stripped from the start of mapped
        ''' values.
        ''' </summary>
        Protected _TrimStartChar As TrimCharacters = TrimCharacters.None
        Public Overridable Property TrimStartChar As TrimCharacters
            Get
                Return _TrimStartChar
            End Get
            Set(ByVal Value As MessageParts.TrimCharacters)
                _TrimStartChar = Value
                OnValueChanged("TrimStartChar")

            End Set
        End Property
        Protected _TrimEndChar As TrimCharacters = TrimCharacters.None
        Public Overridable Property TrimEndChar As TrimCharacters
            Get
                Return _TrimEndChar
            End Get
            Set(ByVal Value As MessageParts.TrimCharacters)
                _TrimEndChar = Value
                OnValueChanged("TrimEndChar")
            End Set
        End Property
        ''' <summary>
        ''' The message part a value is written to in the TDWrapper; a part whose numeric value is
        ''' zero is never written.
        ''' </summary>
        Protected _NMPartName As MessagePartNames = MessagePartNames.Not_Mapped
        Public Overridable Property NMPartName As MessagePartNames
            Get
                Return _NMPartName
            End Get
            Set(ByVal Value As MessageParts.MessagePartNames)
                _NMPartName = Value
            End Set
        End Property
        Protected _Orientation As Orientation = Orientation.FromStart
        Public Overridable Property Orientation As Orientation
            Get
                ' The stored value counts only for children: a top-level item always reports
                ' LeftToRight, and an item under a dummy parent reports the enum's zero value.
                If _MapItem_Parent Is Nothing Then
                    Return Orientation.LeftToRight
                Else
                    If MapItem_Parent.ISDUMMY Then
                        Return 0
                    End If
                    Return _Orientation
                End If

            End Get
            Set(ByVal Value As Orientation)
                _Orientation = Value
                OnValueChanged("Orientation")
            End Set
        End Property
        ''' <summary>
        ''' Copied from the parent's key whenever MapItem_Parent is set and again by the parent
        ''' during Save.
        ''' </summary>
        Public Property MapParent_ID As Integer = 0
        ''' <summary>
        ''' Shared persistence service used by Save and Delete.
        ''' </summary>
        Public Shared ReadOnly Property DB As DAL.Serv.MapItemSv
            Get
                Return DAL.Serv.MapItemSv.Inst
            End Get
        End Property
        ''' <summary>
        ''' Depth-first search for any item in this subtree mapped to DirectMessage.
        ''' </summary>
        Public Function HasDirect() As Boolean
            If _NMPartName = MessageParts.MessagePartNames.DirectMessage Then Return True
            If _MapItem_List IsNot Nothing Then
                For Each mi In _MapItem_List
                    If mi.HasDirect() Then Return True
                Next
            End If
            Return False

        End Function


        Public Property NMConnection_ID As Integer

        ''' <summary>
        ''' Marks a top-level holder that Save does not write to the database. Children added under
        ''' it get no automatic start position and report the zero orientation.
        ''' </summary>
        Public ISDUMMY As Boolean
        Public ReadOnly Property IsTopLevel As Boolean
            Get
                ' True only when no parent object is attached; a dummy holder is itself top-level.
                Return _MapItem_Parent Is Nothing
            End Get
        End Property
        Private _MessageString As String = ""

        Public Property MessageString As String
            Get

                ' Never returns Nothing, so callers can take Length without a check.
                If _MessageString Is Nothing Then Return "" Else Return _MessageString
            End Get
            Set(value As String)
                If DBColumnName <> "" Then
                    If value = "" Then
                        Dim h = 1
                    End If
                End If
                _MessageString = value
                OnValueChanged("MessageString")
            End Set
        End Property
        ''' <summary>
        ''' The field is set directly by AddItem so the key copy in the property setter can be
        ''' bypassed.
        ''' </summary>
        Protected _MapItem_Parent As MapItem
        Public Overridable Property MapItem_Parent As MapItem
            Get
                Return _MapItem_Parent
            End Get
            Set(ByVal Value As MapItem)
                _MapItem_Parent = Value
                ' Reads the new parent's key, so assigning Nothing through this property throws.
                MapParent_ID = _MapItem_Parent.PrimaryKey
            End Set
        End Property
        Private _MapItem_List As List(Of MapItem)
        Public Property MapItem_List As List(Of MapItem)
            Get
                Return _MapItem_List
            End Get
            Set(ByVal Value As List(Of MapItem))
                _MapItem_List = Value
            End Set
        End Property

        ''' <summary>
        ''' Cache that maps a child's MessageStart to the child, used for delimited lookups. It
        ''' stays valid until cleardict is called after children change.
        ''' </summary>
        Private _dict As Dictionary(Of Integer, MapItem)
        ''' <summary>
        ''' Drops the cached lookup for this item and its whole subtree, so each rebuilds from its
        ''' current children on next use.
        ''' </summary>
        Public Sub cleardict()
            _dict = Nothing
            If _MapItem_List IsNot Nothing Then

                For Each item In _MapItem_List
                    item.cleardict()
                Next
            End If

        End Sub
        ''' <summary>
        ''' Clears the whole subtree's caches but rebuilds only this item's; deeper caches rebuild
        ''' lazily in GetSubItemFromIndex.
        ''' </summary>
        Public Sub BuildAndclearSubItemDict()
            cleardict()
            BuildSubItemDict()

        End Sub
        Private Sub BuildSubItemDict()
            If _dict Is Nothing Then
                _dict = New Dictionary(Of Integer, MapItem)
                If _MapItem_List IsNot Nothing Then

                    For Each mi In _MapItem_List
                        Dim start = mi.MessageStart
                        ' When two children share a start, only the first in list order is kept,
                        ' so the later one never receives a field.
                        If Not _dict.ContainsKey(start) Then
                            _dict.Add(start, mi)
                        End If

                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Finds the child whose MessageStart equals the field index. Only the delimited branch of
        ''' MapSubItems calls it, so the dictionary is always built before it is read.
        ''' </summary>
        Private Function GetSubItemFromIndex(index As Integer) As MapItem

            If DelimitedFixed = MSGStructure.Delimited Then

                BuildSubItemDict()

            End If

            If _dict.ContainsKey(index) Then
                Return _dict(index)
            Else
                Return Nothing

            End If

        End Function
        ''' <summary>
        ''' Blanks every direct child's mapped string so values from a previous message do not
        ''' linger when a field is missing this time.
        ''' </summary>
        Private Sub Clearsubitems()
            If _MapItem_List IsNot Nothing Then
                For Each mi In _MapItem_List
                    mi.MessageString = ""
                Next

            End If

        End Sub
        ''' <summary>
        ''' Feeds this item's text to its children and returns mb, updated through the TDWrapper. On
        ''' a length mismatch it marks mb as UnacceptableLength and returns before any child is
        ''' mapped.
        ''' </summary>
        Public Function MapSubItems(msg As String, ph As TDWrapper, mb As MessageBase) As MessageBase
            Clearsubitems()
            If DelimitedFixed = MSGStructure.Delimited Then
                If Delimiter = -1 Then
                    SetError(" Delimited but no delimeter set")
                    Return mb
                End If
                Dim spi As Char = Chr(Delimiter)
                ' Splitting "A|B|C" on '|' gives three fields, so the child whose MessageStart is
                ' 1 receives "B".
                Dim sa = msg.Split(spi)
                If Expectedlength <> -1 Then
                    ' Expectedlength counts fields here, not characters, so "A|B|C" passes only
                    ' when it is 3.
                    If Expectedlength <> sa.Length Then
                        If mb IsNot Nothing Then mb.UnacceptableLength = True
                        SetError(" Unnaceptable length" & sa.Length & " found expected  " & Expectedlength)
                        Return mb
                    Else
                        If Expectedlength = 5 Then
                            Dim h = 1
                        End If
                    End If
                End If
                If MapItem_List IsNot Nothing Then
                    ' Fields with no matching child are skipped, and children whose index is past
                    ' the last field keep the blank string set by Clearsubitems.
                    For i As Integer = 0 To sa.Length - 1
                        Dim mi = GetSubItemFromIndex(i)
                        If mi IsNot Nothing Then
                            Dim srr As Boolean
                            mi.GetString(sa(i), ph, mb, srr)

                        End If
                    Next
                End If

            Else

                If Expectedlength <> -1 Then
                    ' In fixed layouts the check is on the whole text's character count.
                    If Expectedlength <> msg.Length Then
                        If mb IsNot Nothing Then mb.UnacceptableLength = True
                        SetError(" Unnaceptable length " & msg.Length & " found ")
                        Return mb
                    End If
                End If
                Dim current = msg
                Dim berr As Boolean
                If MapItem_List IsNot Nothing Then
                    Dim offset = 0

                    ' Walks children backwards so that from-end spans nearer the end are removed
                    ' from current first. Positions computed against the full msg then still point
                    ' at the right characters of current.
                    For i As Integer = MapItem_List.Count - 1 To 0 Step -1
                        Dim mi = MapItem_List(i)
                        If mi.Orientation = Orientation.RightToLeft Then
                            ' Each from-end child reads from the untouched msg, not from current.
                            Dim s = mi.GetString(msg, ph, mb, berr)
                            If Not berr Then
                                ' For a 11-character "HDR12345END" and a child with start -3 and
                                ' length 3, loc is 8: the child reads "END" and current becomes
                                ' "HDR12345".
                                Dim loc As Integer = msg.Length + mi.MessageStart
                                offset += current.Length - loc
                                If mi.ReadToEnd Then
                                    ' A read-to-end child removes everything from loc on.
                                    current = current.Remove(loc)
                                Else
                                    current = current.Remove(loc, mi.MessageLen)
                                End If
                            End If

                        End If
                    Next
                    Dim cnt As Integer = 0
                    ' From-start children then slice the text left after the from-end spans are
                    ' removed. Children with any other orientation are not read in this branch.
                    For Each mi In MapItem_List
                        If mi.Orientation = Orientation.LeftToRight Then
                            mi.GetString(current, ph, mb, berr)
                        End If
                        cnt = cnt + 1
                    Next
                End If

            End If

            Return mb
        End Function
        ''' <summary>
        ''' Tests whether this item's span fits in str. The start is MessageStart plus the length
        ''' scaled by Orientation's numeric value, so a zero value measures from the start. A value
        ''' of one gives the same length-plus-offset start that GetFromendOrientedFixedLenString
        ''' slices at.
        ''' </summary>
        Private Function CheckLen(str As String) As Boolean
            Dim ostart As Integer = str.Length * Orientation + _MessageStart
            If ostart < 0 Then Return False
            If Not ReadToEnd Then
                ' For a 10-character string with start 8 and length 3, 8 + 3 = 11 exceeds 10, so
                ' the read fails instead of throwing in Substring.
                If (_MessageLen + ostart) > str.Length Then
                    Return False


                End If
            Else
                ' A read-to-end span needs its start inside the string; a start equal to the
                ' length would give an empty read and is rejected.
                If ostart > str.Length - 1 Then Return False
            End If


            Return True
        End Function



        ''' <summary>
        ''' Builds a child through the full constructor and appends it. ItemIndex is not set, so
        ''' call ReindexItems if ordering matters.
        ''' </summary>
        Public Function AddItem(PartName As String, messagestart As Short, MessageLen As Short, Optional NmPartName As MessagePartNames = Nothing, Optional canedit As Editibility = Nothing) As MapItem
            Dim mi As New MapItem(Me, PartName, messagestart, MessageLen, NmPartName, canedit)
            mi._MapItem_Parent = Me
            If Me.MapItem_List Is Nothing Then
                Me.MapItem_List = New List(Of MapItem)
            End If

            Me.MapItem_List.Add(mi)
            Return mi
        End Function
        ''' <summary>
        ''' Suggested start for the next sibling: the next field under a delimited parent, or just
        ''' past this span under a flat parent. Any other case, including read-to-end, gives 0.
        ''' </summary>
        Public ReadOnly Property NextMessageStart As Integer
            Get
                Dim PI = _MapItem_Parent
                If PI IsNot Nothing Then
                    If PI._DelimitedFixed = MSGStructure.Delimited Then
                        ' Delimited starts are field numbers, so field 2 is followed by 3.
                        Return _MessageStart + 1
                    ElseIf PI._DelimitedFixed = MSGStructure.Flat Then
                        If Not ReadToEnd Then
                            ' A span starting at 4 with length 3 gives 7.
                            Return _MessageStart + _MessageLen

                        End If

                    End If
                End If
                Return 0
            End Get

        End Property
        ''' <summary>
        ''' Appends when index is -1, or inserts and renumbers all siblings; then links the child
        ''' through the property so MapParent_ID follows this item's key.
        ''' </summary>
        Public Function AddInsertItem(mi As MapItem, Optional index As Integer = -1) As MapItem
            If _MapItem_List Is Nothing Then
                _MapItem_List = New List(Of MapItem)
            End If
            If index = -1 Then
                mi._ItemIndex = _MapItem_List.Count
                _MapItem_List.Add(mi)

            Else
                mi._ItemIndex = index
                _MapItem_List.Insert(index, mi)
                ReindexItems()
            End If

            mi.MapItem_Parent = Me
            ' Only items not yet stored get a computed start, so loaded items keep their saved
            ' positions.
            If mi.IsNew Then
                Dim st = mi._ItemIndex - 1
                If st > -1 Then
                    If Not ISDUMMY Then
                        Dim mix = _MapItem_List(st)
                        ' The new item starts where the previous sibling ends, found through
                        ' NextMessageStart.
                        mi._MessageStart = mix.NextMessageStart
                        If _DelimitedFixed = MSGStructure.Flat Then
                            ' After a sibling that reads to the end or is counted from the end, a
                            ' new item in a flat layout can only be located from the end, so it is
                            ' made RightToLeft.
                            If mix.ReadToEnd Or mix._Orientation = Orientation.RightToLeft Then
                                mi.Orientation = Orientation.RightToLeft
                            End If
                        End If
                    End If


                End If
            End If
            Return mi
        End Function
        ''' <summary>
        ''' Appends without setting ItemIndex or computing a start, which suits items already fully
        ''' built.
        ''' </summary>
        Public Function AddItemSimple(mi As MapItem) As MapItem
            If MapItem_List Is Nothing Then
                MapItem_List = New List(Of MapItem)
            End If

            MapItem_List.Add(mi)
            mi.MapItem_Parent = Me

            Return mi
        End Function

        ''' <summary>
        ''' Inserts at index and renumbers every child, so ItemIndex matches list position
        ''' afterwards.
        ''' </summary>
        Public Function InsertItem(mi As MapItem, index As Integer) As MapItem
            If MapItem_List Is Nothing Then
                MapItem_List = New List(Of MapItem)
            End If
            MapItem_List.Insert(index, mi)
            mi.MapItem_Parent = Me
            ReindexItems()
            Return mi

        End Function
        ''' <summary>
        ''' Makes ItemIndex equal each child's list position so CompareTo and sortChildren keep the
        ''' current order.
        ''' </summary>
        Public Sub ReindexItems()
            If MapItem_List IsNot Nothing Then

                For i = 0 To MapItem_List.Count - 1
                    MapItem_List(i)._ItemIndex = i
                Next
            End If
        End Sub
        ''' <summary>
        ''' Backed by MessageLen being -1: setting True sets it, and setting False leaves MessageLen
        ''' unchanged.
        ''' </summary>
        Public Property ReadToEnd As Boolean
            Get
                Return _MessageLen = -1
            End Get
            Set(ByVal Value As Boolean)
                If Value Then _MessageLen = -1
            End Set
        End Property
        ''' <summary>
        ''' Backed by Expectedlength not being -1: setting False clears the check, and setting True
        ''' leaves Expectedlength unchanged.
        ''' </summary>
        Public Property FailOnWrongLength As Boolean
            Get
                Return (Not _Expectedlength = -1)
            End Get
            Set(ByVal Value As Boolean)
                If Not Value Then _Expectedlength = -1
            End Set
        End Property
        ''' <summary>
        ''' Cuts the span counted from the start of msg. If it does not fit, it records an error,
        ''' sets berror and returns msg unchanged.
        ''' </summary>
        Private Function GetFromStartOrientedFixedLenString(ByVal msg As String, ByRef berror As Boolean) As String
            Dim res As String
            If CheckLen(msg) Then
                If Not ReadToEnd Then
                    res = msg.Substring(MessageStart, MessageLen)
                Else
                    res = msg.Substring(MessageStart)
                End If
                berror = False
            Else
                SetError("message length error " & Orientation.ToString())
                berror = True
                res = msg
            End If
            Return res
        End Function

        ''' <summary>
        ''' Cuts the span starting at msg.Length + MessageStart, where MessageStart is normally
        ''' negative. For a 10-character msg with start -4 and length 3, it returns characters 6 to
        ''' 8.
        ''' </summary>
        Private Function GetFromendOrientedFixedLenString(ByVal msg As String, ByRef berror As Boolean) As String
            Dim res As String
            If CheckLen(msg) Then
                If Not ReadToEnd Then
                    res = msg.Substring(msg.Length + MessageStart, MessageLen)
                Else
                    res = msg.Substring(msg.Length + MessageStart)
                End If
                berror = False
            Else
                SetError("message length error " & Orientation.ToString())
                berror = True
                res = msg
            End If
            Return res
        End Function
        ''' <summary>
        ''' The enum values are used as Booleans and character codes: a nonzero code trims that
        ''' character from its end, and then the fill strings are added around the result.
        ''' </summary>
        Private Function TrimCharsFillExtra(str As String) As String
            If TrimStartChar Then
                Dim c = Chr(TrimStartChar)
                str = str.TrimStart(c)
            End If
            If TrimEndChar Then
                Dim c = Chr(TrimEndChar)
                str = str.TrimEnd(c)
            End If
            str = _FillStartChars & str
            str = str & _FillEndChars
            Return str
        End Function
        ''' <summary>
        ''' Fills parts from a database row instead of from message text and returns mb. A failed
        ''' column read records the error and returns mb untouched.
        ''' </summary>
        Public Function UpdateMessageBase(dr As DataRow, ph As TDWrapper, mb As MessageBase) As MessageBase
            If Not Me.DBColumnName = "" Then
                Dim value As Object

                Try
                    value = dr(DBColumnName)

                Catch ex As Exception
                    SetError(ex.Message)
                    Return mb

                End Try
                ' A DBNull value is not Nothing; its ToString gives an empty string, which is then
                ' still mapped.
                If value IsNot Nothing Then
                    Dim svalue = value.ToString

                    MessageString = svalue
                    If Not NMPartName = 0 Then
                        svalue = TrimCharsFillExtra(svalue)
                        Dim str As String = ph.GetValue(NMPartName.ToString, mb)
                        ' Unlike GetString, the new value is concatenated directly with no
                        ' separation string.
                        ph.SetValue(NMPartName.ToString, mb, str & svalue)

                    End If
                    If _MapItem_List IsNot Nothing Then  'RECURSE

                        For Each mi In _MapItem_List
                            ' Children of a column-backed item cut their parts from the trimmed
                            ' column value with GetString; they do not read columns of their own.
                            mi.GetString(svalue, ph, mb, Nothing)
                        Next
                    End If

                End If

            Else
                ' An item without a column only passes the row down, so each child can read its
                ' own column.
                If _MapItem_List IsNot Nothing Then  'RECURSE

                    For Each mi In _MapItem_List
                        mb = mi.UpdateMessageBase(dr, ph, mb)
                        Dim h = 1
                    Next
                End If
                Return mb
            End If

            Return mb
        End Function

        ''' <summary>
        ''' Extracts this item's piece from msg and returns it. Under a flat parent it slices by
        ''' orientation; under any other parent, or at the top level, it takes msg whole. On a
        ''' slicing error the returned text is msg and nothing is stored or mapped.
        ''' </summary>
        Public Function GetString(ByVal msg As String, ph As TDWrapper, mb As MessageBase, ByRef biserr As Boolean) As String
            Dim res As String
            If Me.MapItem_Parent IsNot Nothing Then
                If Me.MapItem_Parent.DelimitedFixed = MSGStructure.Flat Then
                    If Me.Orientation = Orientation.LeftToRight Then
                        res = GetFromStartOrientedFixedLenString(msg, biserr)
                    Else
                        res = GetFromendOrientedFixedLenString(msg, biserr)

                    End If
                Else
                    res = msg
                End If
            Else
                biserr = False
                res = msg
            End If

            If Not biserr Then
                ' A successful read clears the error left by an earlier message.
                SetError("")
                res = TrimCharsFillExtra(res)
                MessageString = res
                If ph IsNot Nothing Then
                    If Not 0 = NMPartName Then

                        Dim str As String = ph.GetValue(NMPartName.ToString, mb)
                        ' When the part already holds text, the separation string is added to it
                        ' before the new value; otherwise the new value is stored followed by the
                        ' separation string.
                        If Not str = "" Then
                            str = str & _SeperationString
                            ph.SetValue(NMPartName.ToString, mb, str & MessageString)
                        Else
                            ph.SetValue(NMPartName.ToString, mb, MessageString & _SeperationString)

                        End If
                        If NMPartName = MessagePartNames.DirectMessage Then
                            If _MultiMessage Then
                                If Not _Delimiter = -1 Then
                                    ' Chr of the delimiter value gives the character the
                                    ' MessageBase uses to split its multiple targets.
                                    mb.SetMultiTarget(Chr(Delimiter))
                                End If
                            End If
                            mb.DirectSeperationString = _SeperationString
                        End If

                    End If

                End If
                If _MapItem_List IsNot Nothing Then
                    If _MapItem_List.Count > 0 Then

                        ' Children work on the trimmed and filled value, not on the raw slice.
                        MapSubItems(MessageString, ph, mb)
                    End If

                End If

            End If

            Return res


        End Function

        ''' <summary>
        ''' depth first deletion 
        ''' </summary>
        Public Sub Delete()
            ' Deletes the children before the item itself.
            If _MapItem_List IsNot Nothing Then
                For Each mi In _MapItem_List
                    mi.Delete()
                Next
            End If

            DB.Delete(Me)
        End Sub
        ''' <summary>
        ''' Children removed through DeletChild that already exist in the database; Save deletes
        ''' them before writing anything.
        ''' </summary>
        Private _DeleteList As List(Of MapItem)

        ''' <summary>
        ''' depth first save( save children before parent)
        ''' </summary>
        Public Sub Save()


            ' Pending deletions run first, and the list is dropped so they are not repeated on the
            ' next Save.
            If _DeleteList IsNot Nothing Then
                For Each mi In _DeleteList
                    mi.Delete()
                Next
                _DeleteList = Nothing
            End If

            ' we need a dummy top level , but we dont want to save it
            If Not ISDUMMY Then


                ' The parent is saved before its children so its key exists when they copy it.
                DB.SaveObject(Me)
            Else
                ' A dummy holder gets key 0, so its children are stored with MapParent_ID 0, as
                ' top-level rows.
                Me.PrimaryKey = 0
            End If

            If MapItem_List IsNot Nothing Then
                For Each mi In MapItem_List
                    ' Refreshes the child's parent key before saving, because a newly saved parent
                    ' only has its key now.
                    mi.MapParent_ID = Me.PrimaryKey
                    mi.Save()

                Next
            End If


        End Sub
        ''' <summary>
        ''' Removes a child at once but delays its database delete until Save; a child never stored
        ''' is just dropped.
        ''' </summary>
        Private Sub DeletChild(michild As MapItem)
            If Not michild.IsNew Then
                If _DeleteList Is Nothing Then
                    _DeleteList = New List(Of MapItem)
                End If
                _DeleteList.Add(michild)
            End If

            _MapItem_List.Remove(michild)
            ReindexItems()
        End Sub
        Public Sub RemoveMeFromParent()
            If _MapItem_Parent IsNot Nothing Then
                _MapItem_Parent.DeletChild(Me)

            End If

        End Sub
        ''' <summary>
        ''' Lists the character codes of MessageString separated by spaces, so "AB" gives "65 66";
        ''' the trailing space is removed.
        ''' </summary>
        Public ReadOnly Property GetBytes As String
            Get
                Dim res As String = ""
                For i As Integer = 0 To MessageString.Length - 1
                    res &= Asc(MessageString(i)) & " "
                Next
                If res.Length > 0 Then
                    res = res.Remove(res.Length - 1)
                End If
                Return res
            End Get
        End Property

        ''' <summary>
        ''' DEPTH FIRST RETURN A LIST OF GeneralPartName
        ''' </summary>
        ''' <param name="lst"></param>
        ''' <returns></returns>
        Public Function GeneralPartnames(Optional lst As List(Of String) = Nothing) As List(Of String)
            ' Collects names in pre-order, adding each name only once.
            If lst Is Nothing Then
                lst = New List(Of String)
            End If
            If Not lst.Contains(GeneralPartName) Then
                lst.Add(GeneralPartName)
            End If
            If MapItem_List IsNot Nothing Then
                For Each mi In MapItem_List
                    lst = mi.GeneralPartnames(lst)
                Next
            End If
            Return lst
        End Function

        ''' <summary>
        ''' Pre-order search that returns the first item, this one included, whose GeneralPartName
        ''' matches, or Nothing.
        ''' </summary>
        Public Function FindItem(generalPartName As String) As MapItem
            If Me.GeneralPartName = generalPartName Then Return Me
            If MapItem_List IsNot Nothing Then
                For Each mi In MapItem_List
                    Dim itm = mi.FindItem(generalPartName)
                    If itm IsNot Nothing Then Return itm
                Next
            End If


            Return Nothing
        End Function

        ''' <summary>
        ''' Appends this item and then each subtree in turn, giving a pre-order flat list; pass
        ''' Nothing to start a new list.
        ''' </summary>
        Public Function GetOrderList(lst As List(Of MapItem)) As List(Of MapItem)
            If lst Is Nothing Then
                lst = New List(Of MapItem)
            End If
            lst.Add(Me)
            If MapItem_List IsNot Nothing Then
                For Each mi In MapItem_List
                    lst = mi.GetOrderList(lst)
                Next
            End If
            Return lst

        End Function
        ''' <summary>
        ''' Only this item receives the given index; its descendants are added with the default -1.
        ''' </summary>
        Public Sub AddNodes(nodeadder As INodeAdder, Optional index As Integer = -1)
            Dim nd = nodeadder.AddNodeFromMI(Me, index)
            If _MapItem_List IsNot Nothing Then
                For Each mi In _MapItem_List
                    mi.AddNodes(nodeadder)
                Next
            End If

        End Sub
        ''' <summary>
        ''' Shifts the direct children's starts by value but not the grandchildren's or this item's
        ''' own. It writes the field, so no change notification fires.
        ''' </summary>
        Public Sub Move(value As Integer)
            If MapItem_List IsNot Nothing Then
                For Each item In MapItem_List
                    With item
                        ._MessageStart += value
                    End With
                Next
            End If

        End Sub

        ''' <summary>
        ''' Compares stored properties through the TWMHolder helper, then requires the same child
        ''' count and compares the children pairwise in list order. It stops at the first
        ''' difference, with its reason in serror.
        ''' </summary>
        Public Function Compare(mi As MapItem, ByRef serror As String) As Boolean
            Dim lst As Boolean = InitOld.TWMHolder.Inst.CompareDBPlainProperties(Me, mi, serror)

            If Not lst Then
                Return False
            End If
            Dim index As Integer = 0

            Dim milst = mi._MapItem_List
            If Not _MapItem_List Is Nothing Then
                If milst Is Nothing Then
                    serror = "target has no chidren"
                    Return False
                End If
                If Not milst.Count = _MapItem_List.Count Then
                    serror = "Non Matching child Count"
                    Return False
                End If
                For Each item In _MapItem_List
                    If milst.Count > index Then
                        If Not item.Compare(milst(index), serror) Then
                            Return False
                        End If

                    End If
                    index = index + 1

                Next
            End If
            Return True
        End Function

        Public ReadOnly Property MyError As String
            Get
                Return _myerror
            End Get
        End Property
        Private _myerror As String = ""
        Private Sub SetError(serr As String)
            _myerror = serr
        End Sub
        ''' <summary>
        ''' Appends " name error" for this item and then for each descendant in pre-order, and
        ''' returns the combined text.
        ''' </summary>
        Public Function GetError(ByRef errorsought As String) As String

            If _myerror IsNot Nothing Then
                If _myerror.Length > 0 Then
                    errorsought = errorsought & " " & _GeneralPartName & " " & _myerror

                End If


            End If
            If MapItem_List IsNot Nothing Then
                For Each mi In MapItem_List
                    mi.GetError(errorsought)

                Next

            End If

            Return errorsought

        End Function
        ''' <summary>
        ''' Resets errors and mapped strings across the whole subtree before a new message is
        ''' mapped.
        ''' </summary>
        Public Sub ClearErrorsandMappedStrings()
            _myerror = ""
            MessageString = ""
            If MapItem_List IsNot Nothing Then
                For Each mi In MapItem_List
                    mi.ClearErrorsandMappedStrings()
                Next
            End If
        End Sub

        ''' <summary>
        ''' Orders items by ItemIndex alone, which List.Sort in sortChildren uses.
        ''' </summary>
        Public Function CompareTo(other As MapItem) As Integer Implements IComparable(Of MapItem).CompareTo
            If _ItemIndex > other._ItemIndex Then
                Return 1
            ElseIf _ItemIndex = other._ItemIndex Then
                Return 0
            Else
                Return -1
            End If
        End Function
        ''' <summary>
        ''' Sorts every level by ItemIndex, with the deepest levels first.
        ''' </summary>
        Public Sub sortChildren()
            If _MapItem_List IsNot Nothing Then

                For Each mi In _MapItem_List
                    mi.sortChildren()
                Next
                _MapItem_List.Sort()
            End If
        End Sub

        ''' <summary>
        ''' Combines this item's error with those of its direct children only; GetError goes through
        ''' the whole subtree.
        ''' </summary>
        Public Overrides ReadOnly Property sError As String
            Get
                Dim serr As String = ""
                serr = MyError

                If _MapItem_List IsNot Nothing Then
                    For Each mi In _MapItem_List

                        Dim err = mi.MyError
                        If Not err = "" Then
                            serr &= " " & mi.GeneralPartName & " " & err
                        End If

                    Next
                End If

                Return serr
            End Get
        End Property

        Private _CustomMapper As NMApp.MessageParts.ICustomMap
        ''' <summary>
        ''' Setting a mapper passes it down to the existing subtree; children added later do not
        ''' inherit it.
        ''' </summary>
        Public Property CustomMapper As NMApp.MessageParts.ICustomMap
            Get
                Return _CustomMapper
            End Get
            Set(value As NMApp.MessageParts.ICustomMap)
                _CustomMapper = value
                If _MapItem_List IsNot Nothing Then

                    For Each mi In _MapItem_List
                        mi.CustomMapper = value
                    Next
                End If
            End Set
        End Property
        Public Property NMPartNameString As String
            Get
                If CustomMapper IsNot Nothing Then
                    Return CustomMapper.MapEnumToString(_NMPartName)
                Else
                    Return _NMPartName.ToString

                End If
            End Get

            Set(value As String)
                ' Tries the custom mapper first; if it gives the zero value, the text is parsed as
                ' an enum name. A failed parse leaves the zero value, and an unknown name becomes
                ' that value.
                Dim pn As MessagePartNames = Nothing
                If CustomMapper IsNot Nothing Then
                    pn = CustomMapper.MapStringToPartName(value)
                End If

                If pn = Nothing Then
                    [Enum].TryParse(value, pn)
                End If
                _NMPartName = pn
            End Set
        End Property

        ''' <summary>
        ''' Lists the separator's character codes separated by spaces, so a carriage return and line
        ''' feed give "13 10".
        ''' </summary>
        Public ReadOnly Property SeperationStringChars As String
            Get
                Dim sep As String = ""
                For i = 0 To _SeperationString.Length - 1
                    Dim c As Char = _SeperationString(i)
                    If i = 0 Then
                        sep &= Asc(c)
                    Else
                        sep &= " " & Asc(c)

                    End If
                Next
                Return sep
            End Get

        End Property

        ''' <summary>
        ''' Builds the XML form of this subtree. Orientation is taken from the property, so a
        ''' top-level item is always written as LeftToRight. The connection key is included when a
        ''' connection is attached.
        ''' </summary>
        Public Function GetXSerialItem() As XMapItem
            Dim ser As New XMapItem
            ser.Delimiter = _Delimiter
            ser.DelimitedFixed = _DelimitedFixed
            ser.Expectedlength = _Expectedlength
            ser.GeneralPartName = _GeneralPartName
            ser.MessageLen = _MessageLen
            ser.MessageStart = _MessageStart
            ser.TrimStartChar = _TrimStartChar
            ser.TrimEndChar = _TrimEndChar
            ser.NMPartName = _NMPartName
            ser.Orientation = Orientation
            ser.ItemIndex = _ItemIndex
            ser.DBColumnName = _DBColumnName
            ser.FillEndChars = _FillEndChars
            ser.FillStartChars = _FillStartChars
            ser.SeperationString = _SeperationString
            ser.MultiMessage = _MultiMessage
            If _NMConnection_Parent IsNot Nothing Then
                ser.NMPK = _NMConnection_Parent.PrimaryKey
            End If


            If _MapItem_List IsNot Nothing Then
                If ser.MapItem_List Is Nothing Then
                    ser.MapItem_List = New List(Of Mapping.XMapItem)
                End If
                For Each item In _MapItem_List

                    Dim serchild = item.GetXSerialItem
                    ser.MapItem_List.Add(serchild)

                Next
            End If

            Return ser
        End Function


        ''' <summary>
        ''' Builds the binary form of this subtree. Edit rights are always written as Always, no
        ''' connection key is written, and each child is linked back to its serial parent.
        ''' </summary>
        Public Function GetSerialItem() As SerialItemV3
            Dim ser As New SerialItemV3
            ser.CanEdit = Editibility.Always
            ser.Delimiter = _Delimiter
            ser.DelimitedFixed = _DelimitedFixed
            ser.Expectedlength = _Expectedlength
            ser.GeneralPartName = _GeneralPartName
            ser.MessageLen = _MessageLen
            ser.MessageStart = _MessageStart
            ser.TrimStartChar = _TrimStartChar
            ser.TrimEndChar = _TrimEndChar
            ser.NMPartName = _NMPartName
            ser.Orientation = Orientation
            ser.ItemIndex = _ItemIndex
            ser.DBColumnName = _DBColumnName
            ser.FillEndChars = _FillEndChars
            ser.FillStartChars = _FillStartChars
            ser.SeperationString = _SeperationString
            ser.MultiMessage = _MultiMessage

            If _MapItem_List IsNot Nothing Then
                If ser.MapItem_List Is Nothing Then
                    ser.MapItem_List = New List(Of MapSerialItem)
                End If
                For Each item In _MapItem_List

                    Dim serchild = item.GetSerialItem
                    serchild.MapItem_Parent = ser
                    ser.MapItem_List.Add(serchild)

                Next
            End If

            Return ser
        End Function

        ''' <summary>
        ''' Rebuilds this item and its subtree from a binary record. The base type gives the layout
        ''' fields; TryCast then adds the column and fill fields of the newer type and the separator
        ''' and multi-message fields of the newest.
        ''' </summary>
        Public Sub GetMeFromSerialItem(si As NMApp.MapSerialItem)

            _CanEdit = Editibility.Always
            _Delimiter = si.Delimiter
            DelimitedFixed = si.DelimitedFixed
            _Expectedlength = si.Expectedlength
            _GeneralPartName = si.GeneralPartName
            _MessageLen = si.MessageLen
            _MessageStart = si.MessageStart
            _TrimStartChar = si.TrimStartChar
            _TrimEndChar = si.TrimEndChar
            _NMPartName = si.NMPartName
            Orientation = si.Orientation
            _ItemIndex = si.ItemIndex
            Dim nmsi As NMApp.NewMapSerialItem = TryCast(si, NMApp.NewMapSerialItem)
            If nmsi IsNot Nothing Then

                _DBColumnName = nmsi.DBColumnName
                _FillStartChars = nmsi.FillStartChars
                _FillEndChars = nmsi.FillEndChars
            End If
            Dim nmsiv3 As NMApp.SerialItemV3 = TryCast(si, NMApp.SerialItemV3)
            If nmsiv3 IsNot Nothing Then
                _SeperationString = nmsiv3.SeperationString
                _MultiMessage = nmsiv3.MultiMessage
                If _MultiMessage Then
                    Dim h = 19
                End If

            End If

            If si.MapItem_List IsNot Nothing Then
                _MapItem_List = New List(Of MapItem)
                For Each item In si.MapItem_List

                    Dim serchild As New MapItem
                    serchild.GetMeFromSerialItem(item)
                    ' The link is made after the child is built, and the parent key copied is this
                    ' item's current one, which may still be unsaved.
                    serchild.MapItem_Parent = Me
                    _MapItem_List.Add(serchild)

                Next
            End If


        End Sub
        ''' <summary>
        ''' Rebuilds this item and its subtree from an XML record, including the connection ID,
        ''' which is stored as a number without attaching a connection object.
        ''' </summary>
        Public Sub GetMeFromXSerialItem(si As Mapping.XMapItem)
            _Delimiter = si.Delimiter
            DelimitedFixed = si.DelimitedFixed
            _Expectedlength = si.Expectedlength
            _GeneralPartName = si.GeneralPartName
            _MessageLen = si.MessageLen
            _MessageStart = si.MessageStart
            _TrimStartChar = si.TrimStartChar
            _TrimEndChar = si.TrimEndChar
            _NMPartName = si.NMPartName
            Orientation = si.Orientation
            _ItemIndex = si.ItemIndex
            _DBColumnName = si.DBColumnName
            _FillStartChars = si.FillStartChars
            _FillEndChars = si.FillEndChars
            _SeperationString = si.SeperationString
            _MultiMessage = si.MultiMessage

            If _MultiMessage Then
                Dim h = 1
            End If
            Me.NMConnection_ID = si.NMPK
            If si.MapItem_List IsNot Nothing Then
                _MapItem_List = New List(Of MapItem)
                For Each item In si.MapItem_List

                    Dim serchild As New MapItem
                    serchild.GetMeFromXSerialItem(item)
                    serchild.MapItem_Parent = Me
                    _MapItem_List.Add(serchild)

                Next
            End If


        End Sub
        ''' <summary>
        ''' A path ending in ".xml" is written as XML records; any other path is written as binary
        ''' records in the newest format. The serialiser's error text is returned in serr.
        ''' </summary>
        Public Shared Sub Serialise(lst As List(Of MapItem), MapFile As String, ByRef serr As String)


            If MapFile.EndsWith(".xml") Then
                Dim mis As New List(Of Mapping.XMapItem)

                For Each item In lst
                    Dim ser = item.GetXSerialItem
                    mis.Add(ser)

                Next
                Dim xser As New XMLSerialise(MapFile)
                xser.Serialise(mis)
                serr = xser.serr

            Else


                Dim mis As New List(Of SerialItemV3)

                For Each item In lst
                    Dim ser = item.GetSerialItem
                    mis.Add(ser)

                Next

                Dim xser As New BinarySerialiser(MapFile)
                xser.Serialise(mis)
                serr = xser.serr
            End If
        End Sub
        ''' <summary>
        ''' Reads an XML file of type t. It returns Nothing with serr set when the file is missing
        ''' or reading throws.
        ''' </summary>
        Private Shared Function DeSerailizeFromFile(Of t)(path As String, ByRef serr As String) As t
            Try
                If IO.File.Exists(path) Then
                    Dim xmlserializer = New System.Xml.Serialization.XmlSerializer(GetType(t))

                    Using stream = New IO.FileStream(path, System.IO.FileMode.Open)
                        Return CType(xmlserializer.Deserialize(stream), t)
                    End Using
                Else
                    serr = "File does not exist"
                End If
            Catch ex As Exception
                serr = ex.Message
            End Try
            Return Nothing
        End Function
        ''' <summary>
        ''' Chooses the reader by the same ".xml" extension test that Serialise uses.
        ''' </summary>
        Public Shared Function Deserialise(MapFile As String, ByRef serr As String) As List(Of MapItem)

            If MapFile.EndsWith(".xml") Then
                Return xDeserialise(MapFile, serr)
            Else
                Return standardDeserial(MapFile, serr)
            End If

        End Function
        ''' <summary>
        ''' Tries the binary record types oldest first, clearing serr before each new attempt. The
        ''' first list that loads wins; if none loads, the result is empty and serr holds the last
        ''' failure.
        ''' </summary>
        Private Shared Function standardDeserial(MapFile As String, ByRef serr As String) As List(Of MapItem)

            Dim sis = GetfromFile(Of MapSerialItem)(MapFile, serr)

            If sis Is Nothing Then
                serr = ""
                sis = GetfromFile(Of NewMapSerialItem)(MapFile, serr)
            End If
            If sis Is Nothing Then
                serr = ""
                sis = GetfromFile(Of SerialItemV3)(MapFile, serr)
            End If

            Dim lst As New List(Of MapItem)

            If sis IsNot Nothing Then

                For Each serialitem In sis
                    Dim mi As New MapItem
                    mi.GetMeFromSerialItem(serialitem)
                    lst.Add(mi)


                Next
            End If

            Return lst
        End Function
        ''' <summary>
        ''' The constraint makes every record type a MapSerialItem, so GetMeFromSerialItem can take
        ''' any of them.
        ''' </summary>
        Private Shared Function GetfromFile(Of t As MapSerialItem)(mapfile As String, ByRef serr As String) As System.Collections.IList

            Dim xser As New BinarySerialiser(mapfile)
            Dim sis As Object = xser.DeSerialise(Of List(Of t))()
            serr = xser.serr
            Return sis
        End Function
        ''' <summary>
        ''' Always returns a list, which is empty when the file could not be read; serr carries the
        ''' reader's error.
        ''' </summary>
        Public Shared Function xDeserialise(mapfile As String, ByRef serr As String) As List(Of MapItem)
            Dim lst As New List(Of MapItem)
            Dim xser As New XMLSerialise(mapfile)
            Dim retval As List(Of Mapping.XMapItem) = xser.Deserialise(Of List(Of Mapping.XMapItem))
            serr = xser.serr
            If retval IsNot Nothing Then
                For Each item In retval
                    Dim mi As New MapItem
                    mi.GetMeFromXSerialItem(item)
                    lst.Add(mi)

                Next
            End If
            Return lst
        End Function
        ''' <summary>
        ''' Callback used by AddNodes to add one node for each item.
        ''' </summary>
        Public Interface INodeAdder

            Function AddNodeFromMI(mi As MapItem, Optional index As Integer = -1)
        End Interface
        ''' <summary>
        ''' Holds the name of each persisted property as a string, reached through the shared Prop
        ''' instance.
        ''' </summary>
        Public Class XProp
            Inherits PropListBase
            Public Delimiter As String = "Delimiter"
            Public DelimitedFixed As String = "DelimitedFixed"
            Public Expectedlength As String = "Expectedlength"
            Public GeneralPartName As String = "GeneralPartName"
            Public MapParent_ID As String = "MapParent_ID"
            Public MessageLen As String = "MessageLen"
            Public MessageStart As String = "MessageStart"
            Public TrimStartChar As String = "TrimStartChar"
            Public TrimEndChar As String = "TrimEndChar"
            Public NMPartName As String = "NMPartName"
            Public Orientation As String = "Orientation"
            Public CanEdit As String = "CanEdit"
            Public ItemIndex As String = "ItemIndex"
            Public NMConnection_Parent As String = "NMConnection_Parent"
            Public DBColumnName As String = "DBColumnName"
            Public FillStartChars As String = "FillStartChars"
            Public FillEndChars As String = "FillEndChars"
            Public SeperationString As String = "SeperationString"
            Public MultiMessage As String = "MultiMessage"


        End Class

    End Class

End Namespace
