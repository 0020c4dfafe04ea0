
' Holds one mapping rule that says how a part of an incoming message is found and named. It
' records whether the part is delimited or fixed, its start, length and index, what to trim or
' pad, and which message part or database column it feeds. Every enum property setter goes through
' TestandSet, which parses the value's text again and falls back to a default chosen per property
' when parsing fails. MapItem_List lets an item hold child items of the same type.
Namespace Mapping

Public Class XMapItem
#Region "Attributes"

    Protected _Delimiter As MessageParts.Delimiters = MessageParts.Delimiters.NotDelimited
    ''' <summary>
    ''' The getter compares against Nothing, which for an enum means its zero value, so a stored
    ''' zero-valued delimiter reads back as NotDelimited.
    ''' </summary>
    Public Overridable Property Delimiter() As MessageParts.Delimiters
        Get
            If _Delimiter = Nothing Then Return MessageParts.Delimiters.NotDelimited
            Return _Delimiter
        End Get
        Set(ByVal Value As MessageParts.Delimiters)
            TestandSet(Value, _Delimiter, NMApp.MessageParts.Delimiters.NotDelimited)
        End Set
    End Property


    Protected _DelimitedFixed As MessageParts.MSGStructure = MessageParts.MSGStructure.Delimited
    Public Overridable Property DelimitedFixed() As MessageParts.MSGStructure
        Get
            Return _DelimitedFixed
        End Get
        Set(ByVal Value As MessageParts.MSGStructure)
            ' The field starts as Delimited, but a failed parse in the setter stores NotSet
            ' instead, so the two defaults differ.
            TestandSet(Value, _DelimitedFixed, NMApp.MessageParts.MSGStructure.NotSet)
        End Set
    End Property

    Protected _TrimStartChar As MessageParts.TrimCharacters = MessageParts.TrimCharacters.None
    Public Overridable Property TrimStartChar() As MessageParts.TrimCharacters
        Get
            Return _TrimStartChar
        End Get
        Set(ByVal Value As MessageParts.TrimCharacters)
            TestandSet(Value, _TrimStartChar, NMApp.MessageParts.TrimCharacters.None)
        End Set
    End Property

    Protected _TrimEndChar As MessageParts.TrimCharacters = MessageParts.TrimCharacters.None
    Public Overridable Property TrimEndChar() As MessageParts.TrimCharacters
        Get
            Return _TrimEndChar
        End Get
        Set(ByVal Value As MessageParts.TrimCharacters)
            TestandSet(Value, _TrimEndChar, NMApp.MessageParts.TrimCharacters.None)
        End Set
    End Property

    Protected _NMPartName As MessageParts.MessagePartNames = MessageParts.MessagePartNames.Not_Mapped
    Public Overridable Property NMPartName() As MessageParts.MessagePartNames
        Get
            Return _NMPartName
        End Get
        Set(ByVal Value As MessageParts.MessagePartNames)
            TestandSet(Value, _NMPartName, NMApp.MessageParts.MessagePartNames.Not_Mapped)
        End Set
    End Property

    Protected _Orientation As MessageParts.Orientation = MessageParts.Orientation.FromStart
    Public Overridable Property Orientation() As MessageParts.Orientation
        Get
            Return _Orientation
        End Get
        Set(ByVal Value As MessageParts.Orientation)
            TestandSet(Value, _Orientation, NMApp.MessageParts.Orientation.FromStart)
        End Set
    End Property

    ''' <summary>
    ''' Turns the value into text with ToString and parses it back into the ByRef field.
    ''' Enum.TryParse accepts both names and numeric strings, so a number that is not defined in the
    ''' enum is still stored. When parsing fails, the field is overwritten with defaultval.
    ''' </summary>
    Private Sub TestandSet(Of t As Structure)(ByVal valueobject As Object, ByRef resultobject As t, ByVal defaultval As t)
        If [Enum].TryParse(valueobject.ToString, resultobject) = False Then
            resultobject = defaultval
        End If
    End Sub


    Public Overridable Property Expectedlength As Int16 = -1I

    Public Overridable Property GeneralPartName() As String = ""


    Public Overridable Property MessageLen() As Int16 = -1I


    Public Overridable Property MessageStart() As Int16 = 0I


    Public Overridable Property ItemIndex() As Int16 = 0I


    Public Property FillEndChars As String = ""

    Public Property FillStartChars As String = ""

    Public Property DBColumnName As String = ""
    Public Property SeperationString As String = ""
    Public Property MultiMessage As Boolean
    Public Property NMPK As Integer = 0

#End Region

    Public Property MapItem_List As List(Of XMapItem)
End Class
End Namespace
