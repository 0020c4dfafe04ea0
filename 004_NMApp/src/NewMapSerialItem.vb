''' <summary>
''' Serialisable mapping for one message part. Formatters such as BinaryFormatter store fields, not
''' properties, so renaming or retyping a field changes the stored shape.
''' </summary>
<Serializable()> Public Class MapSerialItem

    ''' <summary>
    ''' Private, unlike the Protected fields below, so subclasses reach this value only through the
    ''' property, which is also not Overridable.
    ''' </summary>
    Private _CanEdit As MessageParts.Editibility = MessageParts.Editibility.AllowEditandDelete
    Public Property CanEdit() As MessageParts.Editibility
        Get
            Return _CanEdit
        End Get
        Set(ByVal Value As MessageParts.Editibility)
            _CanEdit = Value
        End Set
    End Property

    Protected _Delimiter As MessageParts.Delimiters = MessageParts.Delimiters.NotDelimited
    Public Overridable Property Delimiter() As MessageParts.Delimiters
        Get
            ' Nothing here compares with enum value 0, so a Delimiters member worth 0 reads and
            ' stores as NotDelimited.
            If _Delimiter = Nothing Then Return MessageParts.Delimiters.NotDelimited
            Return _Delimiter
        End Get
        Set(ByVal Value As MessageParts.Delimiters)
            ' The getter repeats this check because a subclass can write the Protected field
            ' directly and a formatter restores the field without calling this setter.
            If Value = Nothing Then
                _Delimiter = MessageParts.Delimiters.NotDelimited
            Else
                _Delimiter = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Defaults to Delimited while Delimiter defaults to NotDelimited, and nothing here keeps the
    ''' two consistent, so callers must set both together.
    ''' </summary>
    Protected _DelimitedFixed As MessageParts.MSGStructure = MessageParts.MSGStructure.Delimited
    Public Overridable Property DelimitedFixed() As MessageParts.MSGStructure
        Get
            Return _DelimitedFixed
        End Get
        Set(ByVal Value As MessageParts.MSGStructure)
            _DelimitedFixed = Value
        End Set
    End Property
    ''' <summary>
    ''' Expectedlength and MessageLen default to -1. Int16 caps lengths and positions at 32767.
    ''' </summary>
    Protected _Expectedlength As Int16 = -1I
    ''' <summary>
    ''' Any Int16 is accepted, including negatives other than -1, and no check relates this value to
    ''' MessageLen or MessageStart.
    ''' </summary>
    Public Overridable Property Expectedlength() As Int16
        Get
            Return _Expectedlength
        End Get
        Set(ByVal Value As Int16)
            _Expectedlength = Value
        End Set
    End Property
    Protected _GeneralPartName As String = ""
    Public Overridable Property GeneralPartName() As String
        Get
            Return _GeneralPartName
        End Get
        Set(ByVal Value As String)
            _GeneralPartName = Value
        End Set
    End Property
    Protected _MessageLen As Int16 = -1I
    Public Overridable Property MessageLen() As Int16
        Get
            Return _MessageLen
        End Get
        Set(ByVal Value As Int16)
            _MessageLen = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at 0, while the two lengths start at -1, so a fresh item has a start position but no
    ''' length.
    ''' </summary>
    Protected _MessageStart As Int16 = 0I
    Public Overridable Property MessageStart() As Int16
        Get
            Return _MessageStart
        End Get
        Set(ByVal Value As Int16)
            _MessageStart = Value
        End Set
    End Property

    ''' <summary>
    ''' Start and end trims are independent settings, each None until assigned.
    ''' </summary>
    Protected _TrimStartChar As MessageParts.TrimCharacters = MessageParts.TrimCharacters.None
    Public Overridable Property TrimStartChar() As MessageParts.TrimCharacters
        Get
            Return _TrimStartChar
        End Get
        Set(ByVal Value As MessageParts.TrimCharacters)
            _TrimStartChar = Value
        End Set
    End Property

    Protected _TrimEndChar As MessageParts.TrimCharacters = MessageParts.TrimCharacters.None
    Public Overridable Property TrimEndChar() As MessageParts.TrimCharacters
        Get
            Return _TrimEndChar
        End Get
        Set(ByVal Value As MessageParts.TrimCharacters)
            _TrimEndChar = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to Nothing, unlike GeneralPartName, which starts as "".
    ''' </summary>
    Protected _NMPartName As String
    Public Overridable Property NMPartName() As String
        Get
            Return _NMPartName
        End Get
        Set(ByVal Value As String)
            _NMPartName = Value
        End Set
    End Property

    ''' <summary>
    ''' FromStart is the default; MessageStart is stored the same way whatever this value is, and
    ''' nothing here reinterprets it.
    ''' </summary>
    Protected _Orientation As MessageParts.Orientation = MessageParts.Orientation.FromStart
    Public Overridable Property Orientation() As MessageParts.Orientation
        Get
            Return _Orientation
        End Get
        Set(ByVal Value As MessageParts.Orientation)
            _Orientation = Value
        End Set
    End Property

    ''' <summary>
    ''' No initialiser, so this is Nothing until assigned. Nothing here links children back to a
    ''' parent; MapItem_Parent must be set by the caller.
    ''' </summary>
    Public Property MapItem_List As List(Of MapSerialItem)


    ''' <summary>
    ''' With MapItem_List, this reference can form a cycle between parent and child, so the stored
    ''' graph must come from a formatter that tracks object references, as BinaryFormatter does.
    ''' </summary>
    Protected _MapItem_Parent As MapSerialItem
    Public Overridable Property MapItem_Parent() As MapSerialItem
        Get
            Return _MapItem_Parent
        End Get
        Set(ByVal Value As MapSerialItem)
            _MapItem_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Not tied to the item's position in a parent's MapItem_List, so changing it does not reorder
    ''' the list, and reordering the list does not update it.
    ''' </summary>
    Protected _ItemIndex As Int16 = 0I
    Public Overridable Property ItemIndex() As Int16
        Get
            Return _ItemIndex
        End Get
        Set(ByVal Value As Int16)
            _ItemIndex = Value
        End Set
    End Property
    Protected _NmPk As Integer = 0
    ''' <summary>
    ''' Unlike the other properties, this one is not Overridable and uses Integer rather than Int16.
    ''' </summary>
    Public Property NMPK As Integer
        Get
            Return _NmPk
        End Get
        Set(value As Integer)
            _NmPk = value
        End Set
    End Property
End Class
''' <summary>
''' Adds fill strings and a column name; a formatter stores these private fields beside the
''' inherited MapSerialItem fields, so all must stay compatible.
''' </summary>
<Serializable()>
Public Class NewMapSerialItem : Inherits MapSerialItem
    ''' <summary>
    ''' Fill strings default to "", but DBColumnName defaults to Nothing.
    ''' </summary>
    Private _FillEndChars As String = ""
    ''' <summary>
    ''' The setter does not guard against Nothing, so the "" default holds only until Nothing is
    ''' assigned.
    ''' </summary>
    Public Property FillEndChars() As String
        Get
            Return _FillEndChars
        End Get
        Set(ByVal Value As String)
            _FillEndChars = Value
        End Set
    End Property

    Private _FillStartChars As String = ""
    Public Property FillStartChars() As String
        Get
            Return _FillStartChars
        End Get
        Set(ByVal Value As String)
            _FillStartChars = Value
        End Set
    End Property


    Private _DBColumnName As String
    ''' <summary>
    ''' May be Nothing on a fresh item, so callers must check for Nothing before using it as a name.
    ''' </summary>
    Public Property DBColumnName() As String
        Get
            Return _DBColumnName
        End Get
        Set(ByVal Value As String)
            _DBColumnName = Value
        End Set
    End Property
End Class
''' <summary>
''' Adds a separation string and a multi-message flag on top of NewMapSerialItem, keeping all
''' inherited fields in its stored shape.
''' </summary>
<Serializable()> Public Class SerialItemV3 : Inherits NewMapSerialItem
    ''' <summary>
    ''' Defaults to Nothing, and MultiMessage defaults to False.
    ''' </summary>
    Private _SeperationString As String
    Public Property SeperationString As String
        Get
            Return _SeperationString
        End Get
        Set(value As String)
            _SeperationString = value
        End Set
    End Property
    ''' <summary>
    ''' Without an initialiser, the Boolean starts as False.
    ''' </summary>
    Private _MultiMessage As Boolean
    Public Property MultiMessage As Boolean
        Get
            Return _MultiMessage
        End Get
        Set(value As Boolean)
            _MultiMessage = value
        End Set
    End Property
End Class
