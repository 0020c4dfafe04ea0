' Holds a report layout (columns, field filters, sort keys and an optional grouping key) and
' converts it to and from a line-based text form. FieldFilter and SortKey are value holders kept
' in ReportDefinition's lists. ToStorageString writes a version header and then one tagged line
' per setting; FromStorageString reads that form back, skipping anything it cannot parse.
Imports System.Text

Namespace CallModel
Public Class FieldFilter
    Public ReadOnly FieldKey As String
    Public ReadOnly Operation As FilterOperator
    Public ReadOnly Values As List(Of String)

    ''' <summary>
    ''' A Nothing array becomes an empty list; values are copied into a new list owned by the
    ''' filter.
    ''' </summary>
    Public Sub New(fieldKey As String, operation As FilterOperator, ParamArray values() As String)
        Me.FieldKey = fieldKey
        Me.Operation = operation
        Me.Values = New List(Of String)(If(values, New String() {}))
    End Sub

    Public Sub New(fieldKey As String, operation As FilterOperator, values As IEnumerable(Of String))
        Me.FieldKey = fieldKey
        Me.Operation = operation
        Me.Values = New List(Of String)(If(values, Enumerable.Empty(Of String)()))
    End Sub

    Public Overrides Function ToString() As String
        Return FieldKey & " " & Operation.ToString() &
               " [" & String.Join(",", Values) & "]"
    End Function
End Class

Public Class SortKey
    Public ReadOnly FieldKey As String
    ' True = sort descending on this field.
    Public ReadOnly Descending As Boolean

    Public Sub New(fieldKey As String, Optional descending As Boolean = False)
        Me.FieldKey = fieldKey
        Me.Descending = descending
    End Sub
End Class

Public Class ReportDefinition
    Public ReadOnly Columns As List(Of String)
    Public ReadOnly Filters As List(Of FieldFilter)
    Public ReadOnly SortKeys As List(Of SortKey)
    ''' <summary>
    ''' "" means no grouping; ToString, IsEmpty and storage all treat it that way.
    ''' </summary>
    Public Property GroupByKey As String
    ''' <summary>
    ''' Every stored string starts with this header, and FromStorageString ignores any input without
    ''' it.
    ''' </summary>
    Private Const VER As String = "RD1"

    Public Sub New()
        Me.Columns = New List(Of String)
        Me.Filters = New List(Of FieldFilter)
        Me.SortKeys = New List(Of SortKey)
        Me.GroupByKey = ""
    End Sub

    Public Overrides Function ToString() As String
        Return "Columns[" & String.Join(",", Columns) & "]" &
               " Filters[" & String.Join("; ", Filters.Select(Function(f) f.ToString())) & "]" &
               If(GroupByKey <> "", " GroupBy " & GroupByKey, "")
    End Function

    Public ReadOnly Property IsEmpty As Boolean
        Get
            Return Columns.Count = 0 _
             AndAlso Filters.Count = 0 _
              AndAlso SortKeys.Count = 0 _
               AndAlso GroupByKey = ""
        End Get
    End Property

    ''' <summary>
    ''' Produces "RD1" followed by lines such as "COL|a~b", "GRP|a", "SORT|a|D" and "FILT|a|" plus
    ''' an operator name and "|v1~v2". Only filter values are escaped, so keys and column names must
    ''' not contain |, ~ or a line feed if they are to read back the same.
    ''' </summary>
    Public Function ToStorageString() As String
        Dim b As New StringBuilder()
        b.Append(VER)
        If Columns.Count > 0 Then b.Append(vbLf & "COL|" & String.Join("~", Columns))
        If GroupByKey <> "" Then b.Append(vbLf & "GRP|" & GroupByKey)
        For Each k In SortKeys
            b.Append(vbLf & "SORT|" & k.FieldKey & "|" & If(k.Descending, "D", "A"))
        Next
        For Each f In Filters
            b.Append(vbLf & "FILT|" & f.FieldKey & "|" & f.Operation.ToString() & "|" &
                     String.Join("~", f.Values.Select(AddressOf Esc)))
        Next
        Return b.ToString()
    End Function

    Public Shared Function FromStorageString(ByVal s As String) As ReportDefinition
        Dim def As New ReportDefinition()
        ' Null or unversioned input returns an empty definition rather than failing.
        If s Is Nothing OrElse Not s.StartsWith(VER) Then Return def
        For Each line In s.Split(CChar(vbLf))
            Dim p = line.Split("|"c)
            Select Case p(0)
                Case "COL" : If p.Length > 1 Then def.Columns.AddRange(p(1).Split("~"c).Where(Function(x) x <> ""))
                Case "GRP" : If p.Length > 1 Then def.GroupByKey = p(1)
                ' Only "D" means descending; any other marker reads as ascending.
                Case "SORT" : If p.Length > 2 Then def.SortKeys.Add(New SortKey(p(1), p(2) = "D"))
                Case "FILT"
                    If p.Length > 2 Then
                        Dim op As FilterOperator
                        ' A filter whose operator name does not parse is dropped entirely.
                        If [Enum].TryParse(p(2), op) Then
                            Dim vals As New List(Of String)
                            ' An empty value field gives no values, so a filter saved with a
                            ' single "" value reads back with none.
                            If p.Length > 3 AndAlso p(3) <> "" Then vals.AddRange(p(3).Split("~"c).Select(AddressOf Unesc))
                            def.Filters.Add(New FieldFilter(p(1), op, vals))
                        End If
                    End If
            End Select
        Next
        Return def
    End Function

    ''' <summary>
    ''' Backslash is escaped first so the backslashes added by later replacements are not doubled,
    ''' and Unesc reverses the steps in the opposite order: "a|b" becomes "a\pb" and back.
    ''' </summary>
    Private Shared Function Esc(ByVal v As String) As String
        Return If(v, "").Replace("\", "\b").Replace("~", "\t").Replace("|", "\p").Replace(vbLf, "\n")
    End Function

    Private Shared Function Unesc(ByVal v As String) As String
        Return If(v, "").Replace("\n", vbLf).Replace("\p", "|").Replace("\t", "~").Replace("\b", "\")
    End Function
End Class
End Namespace
