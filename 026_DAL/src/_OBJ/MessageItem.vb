' Maps one row of the MessageItems table, keyed by MessageItem_ID, to an object holding a prefix,
' a part index, a message part name and a parent notify event. The nested XProp instance, reached
' through the shared Prop property, gives each property's name as a string so callers avoid
' literals. Database work goes through the shared service returned by DB. CompareTo orders items
' by the parent event's display name and then by part index, so a sorted list groups parts under
' their event in sequence.
Imports System.ComponentModel.DataAnnotations

Imports SQLLib
Imports NMApp

Namespace OBJ

    Public Class MessageItem
        Inherits SqlObject
        Implements IComparable(Of MessageItem)

        Public Class XProp
            Inherits SQLLib.PropListBase
            Public PartIndex As String = "PartIndex"
            Public MessageItemName As String = "MessageItemName"
            Public Prefix As String = "Prefix"

            Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
        End Class
        Private Shared _Prop As XProp
        ''' <summary>
        ''' Builds the XProp instance on the first read and returns that same instance on every
        ''' later read.
        ''' </summary>
        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then
                    _Prop = New XProp
                End If
                Return _Prop
            End Get
        End Property

        Public Overrides ReadOnly Property GetTableName As String
            Get
                Return "MessageItems"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName As String
            Get
                Return "MessageItem_ID"
            End Get
        End Property
        Private _Prefix As String = ""
        ''' <summary>
        ''' The attribute is enforced only by data-annotation validation; the setter itself accepts
        ''' a longer string.
        ''' </summary>
        <MaxLength(50, ErrorMessage:="The length of the prefix is beyond the maximum of 50")>
        Public Overridable Property Prefix As String
            Get
                Return _Prefix
            End Get
            Set(value As String)
                _Prefix = value
            End Set
        End Property

        Protected _PartIndex As Short
        Public Overridable Property PartIndex As Short
            Get
                Return _PartIndex
            End Get
            Set(value As Short)
                _PartIndex = value
            End Set
        End Property

        Protected _MessageItemName As NMApp.MessageParts.MessageItemParts
        Public Overridable Property MessageItemName As NMApp.MessageParts.MessageItemParts
            Get
                Return _MessageItemName
            End Get
            Set(value As NMApp.MessageParts.MessageItemParts)
                _MessageItemName = value
            End Set
        End Property
        Private _NotifyEvent_Parent As NotifyEvent
        Public Overridable Property NotifyEvent_Parent As NotifyEvent
            Get
                Return _NotifyEvent_Parent
            End Get
            Set(value As NotifyEvent)
                _NotifyEvent_Parent = value
            End Set
        End Property


        Public Shared ReadOnly Property DB As DAL.Serv.MessageItemSv
            Get
                Return DAL.Serv.MessageItemSv.Inst
            End Get
        End Property

        ' 1 means Greater
        ' 0 means Equal
        '-1 means less
        Public Function CompareTo(other As MessageItem) As Integer Implements IComparable(Of MessageItem).CompareTo
            ' When either parent is missing, only part indexes decide, e.g. PartIndex 3 against 1
            ' gives 1.
            If Me.NotifyEvent_Parent Is Nothing OrElse other.NotifyEvent_Parent Is Nothing Then
                Return Me.PartIndexsort(other)
            Else
                If Me.NotifyEvent_Parent.DisplayName = other.NotifyEvent_Parent.DisplayName Then
                    Return Me.PartIndexsort(other)
                ElseIf Me.NotifyEvent_Parent.DisplayName > other.NotifyEvent_Parent.DisplayName Then
                    Return 1
                Else
                    Return -1
                End If
            End If

        End Function
        ''' <summary>
        ''' Reads the backing fields directly, so an override of PartIndex does not change the sort.
        ''' </summary>
        Private Function PartIndexsort(other As MessageItem) As Integer
            If Me._PartIndex > other._PartIndex Then
                Return 1
            ElseIf Me._PartIndex < other._PartIndex Then
                Return -1
            Else
                Return 0
            End If

        End Function
    End Class
End Namespace
