Namespace MobileApp
''' <summary>
''' Shared action-type rules for MobileCallHandlerForm's UI and logic.
''' Every function is a pure static over <see cref="Integer"/> values —
''' no instance state, no dependency on the form. Single source of truth
''' for which menu entries are selectable, how saved values get coerced
''' into the catalog, and how a stored value renders in prose.
''' </summary>
Public NotInheritable Class MobileEventTypeRules
    ''' <summary>
    ''' Private constructor: only shared members, so no instance can be made.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>Mask of button-derived event types (Answer + Busy + Hold + IsCalled).</summary>
    Private Const ButtonBits As Integer = 39

    ''' <summary>Bit values corresponding to actionable button combinations.</summary>
    Private Shared ReadOnly _handset As Integer() = New Integer() {
        0, 1, 3, 5, 7, 33, 35, 37, 39, 64, 2048
    }

    ''' <summary>Copy of the actionable bit values. Order: None, Answer, Ans+Busy,
    ''' Ans+Hold, Ans+B+H, +IsCalled, +IsCalled&amp;Busy, +IsCalled&amp;Hold,
    ''' +IsCalled&amp;B&amp;H, Reject/End, Fax.</summary>
    Public Shared ReadOnly Property HandsetEventTypes As Integer()
        Get
            ' Returns a copy so callers cannot alter the catalog that IsActionable and Coerce rely
            ' on.
            Return CType(_handset.Clone(), Integer())
        End Get
    End Property

    ''' <summary>True if <paramref name="value"/> matches one of the actionable
    ''' catalog entries exactly (and so can be used to index the physical handset
    ''' state).</summary>
    Public Shared Function IsActionable(value As Integer) As Boolean
        Return Array.IndexOf(_handset, value) >= 0
    End Function

    ''' <summary>Map an arbitrary bit value (e.g. read from legacy storage) to the
    ''' closest catalog entry. Fax dominates; reject/end next; else the retained
    ''' button bits with Answer set.</summary>
    Public Shared Function Coerce(value As Integer) As Integer
        If IsActionable(value) Then Return value
        ' This must precede the bit tests: a negative value has high bits set, so -1 would
        ' otherwise map to 2048.
        If value < 0 Then Return 1
        If (value And 2048) <> 0 Then Return 2048
        If (value And 1088) <> 0 Then Return 64
        ' The result is always in the catalog: the bits kept are 1, 2, 4 and 32 with 1 forced on.
        ' For example, 34 gives 35 and 8 gives 1.
        Return (value And ButtonBits) Or 1
    End Function

    ''' <summary>Plain-English description of an action id, preferring the
    ''' exact value name from <see cref="AllEventTypes"/>; falls back to
    ''' combining the bits set on the value.</summary>
    Public Shared Function Describe(value As Integer) As String
        ' IsDefined matches exact values only, so combined flags fall through to the bit loop.
        If [Enum].IsDefined(GetType(AllEventTypes), value) Then
            Return CType(value, AllEventTypes).ToString().Replace("_", " ") & " (" & CStr(value) & ")"
        End If
        Dim parts As New List(Of String)()
        For Each m As MessageTypes In [Enum].GetValues(GetType(MessageTypes))
            If (value And CInt(m)) <> 0 Then parts.Add(m.ToString().Replace("_", " "))
        Next
        ' Reached when no MessageTypes bit is set in the value.
        If parts.Count = 0 Then Return "No action (" & CStr(value) & ")"
        Return String.Join(" + ", parts.ToArray()) & " (" & CStr(value) & ")"
    End Function

End Class
End Namespace
