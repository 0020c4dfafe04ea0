' Filters, sorts and groups CallRecord lists according to a ReportDefinition. Apply runs
' ApplyFilters and then ApplySort, while GroupBy is separate and takes whatever records the caller
' passes. Each filter, sort key and group key is resolved through CallFieldRegistry.ByKey, and a
' key or operator that cannot be resolved lets records through rather than rejecting them.
' Equality, list and text filters compare trimmed text from Canonical. Range filters and sorting
' compare typed values where the runtime types allow it.
Namespace CallModel

    ''' <summary>
    ''' Evaluates a ReportDefinition against a list of CallRecords.
    ''' Pure-logic — no DB access, no UI dependency.
    ''' </summary>
    Public Class ReportEvaluator

        ''' <summary>
        ''' Apply all filters and sort keys from the definition to the records.
        ''' </summary>
        Public Shared Function Apply(def As ReportDefinition, records As IEnumerable(Of CallRecord)) As List(Of CallRecord)
            ' Filtering first means the sort only compares records that survive, and ApplySort
            ' receives a List it can copy.
            Dim filtered = ApplyFilters(def, records)
            Return ApplySort(def, filtered)
        End Function

        ''' <summary>
        ''' Filter records (AND logic — all filters must match).
        ''' </summary>
        Public Shared Function ApplyFilters(def As ReportDefinition, records As IEnumerable(Of CallRecord)) As List(Of CallRecord)
            ' Kept records retain their input order, and nothing is removed from the source
            ' sequence.
            Dim result As New List(Of CallRecord)

            For Each rec In records
                Dim passes As Boolean = True
                ' An empty Filters collection lets every record through; the first failing filter
                ' ends the check for that record.
                For Each f In def.Filters
                    If Not Matches(f, rec) Then
                        passes = False
                        Exit For
                    End If
                Next
                If passes Then result.Add(rec)
            Next

            Return result
        End Function

        ''' <summary>
        ''' Sort records using the definition's ordered sort keys.
        ''' Returns a new sorted list.  If no sort keys, returns the original list.
        ''' </summary>
        Public Shared Function ApplySort(def As ReportDefinition, records As List(Of CallRecord)) As List(Of CallRecord)
            ' With no keys the same list instance is returned, so changes to the result also
            ' change the caller's list.
            If def.SortKeys.Count = 0 Then Return records

            ' A copy is sorted so the caller's list keeps its order.
            Dim sorted As New List(Of CallRecord)(records)
            ' List.Sort is not stable, so records that are equal on every sort key may come out in
            ' any relative order.
            sorted.Sort(Function(a, b) CompareRecords(def, a, b))
            Return sorted
        End Function

        ''' <summary>
        ''' Group filtered records by the definition's GroupByKey field.
        ''' Returns a dictionary: group label → records in that group.
        ''' </summary>
        Public Shared Function GroupBy(def As ReportDefinition, records As IEnumerable(Of CallRecord)) _
            As Dictionary(Of String, List(Of CallRecord))

            Dim result As New Dictionary(Of String, List(Of CallRecord))
            ' Resolved once for all records; an unknown GroupByKey gives Nothing and puts every
            ' record under (none).
            Dim field = CallFieldRegistry.ByKey(def.GroupByKey)

            For Each rec In records
                Dim key = If(field Is Nothing, "", field.GetDisplayValue(rec))
                ' An empty display value is filed under (none) rather than under an empty key.
                If key = "" Then key = "(none)"
                Dim grp As List(Of CallRecord) = Nothing
                ' The first record with a given label creates its list and later ones append, so
                ' each group keeps input order.
                If Not result.TryGetValue(key, grp) Then
                    grp = New List(Of CallRecord)
                    result.Add(key, grp)
                End If
                grp.Add(rec)
            Next

            Return result
        End Function

        '--------------------------------------------------------------------------------
        ' Private: filter evaluation
        '--------------------------------------------------------------------------------

        Private Shared Function Matches(f As FieldFilter, rec As CallRecord) As Boolean
            ' The registry lookup is repeated for every record and filter pair.
            Dim field = CallFieldRegistry.ByKey(f.FieldKey)
            If field Is Nothing Then Return True   ' unknown field → pass through

            Dim rawVal = field.GetValue(rec)

            Select Case f.Operation
                Case FilterOperator.NotEmpty
                    Return HasValue(rawVal)

                Case FilterOperator.EqualsTo
                    ' Only the first value is used; a filter with no values matches nothing.
                    If f.Values.Count = 0 Then Return False
                    Return Canonical(rawVal) = f.Values(0).Trim()

                Case FilterOperator.NotEqualsTo
                    ' With no value there is nothing to differ from, so every record passes.
                    If f.Values.Count = 0 Then Return True
                    Return Canonical(rawVal) <> f.Values(0).Trim()

                Case FilterOperator.InList
                    ' Example: a ZoneId of 3 becomes "3", which matches a filter value " 3 " after
                    ' trimming; an empty value list matches nothing.
                    Dim strVal = Canonical(rawVal)
                    For Each v In f.Values
                        If strVal = v.Trim() Then Return True
                    Next
                    Return False

                Case FilterOperator.ContainsText
                    If f.Values.Count = 0 Then Return False
                    ' The substring search ignores case, so a filter value of call matches a
                    ' record whose text is Callback.
                    Return Canonical(rawVal).IndexOf(f.Values(0).Trim(), StringComparison.OrdinalIgnoreCase) >= 0

                Case FilterOperator.GreaterOrEqual
                    ' CompareToFilterValue returns 0 when it cannot compare, so such records pass
                    ' both GreaterOrEqual and LessOrEqual.
                    Return CompareToFilterValue(rawVal, f) >= 0

                Case FilterOperator.LessOrEqual
                    Return CompareToFilterValue(rawVal, f) <= 0
            End Select

            Return True  ' unknown operator → pass through
        End Function

        ''' <summary>
        ''' Compares by the record value's runtime type: a DateTime, TimeSpan or numeric value is
        ''' compared with the filter text parsed to the same kind, and anything else as text
        ''' ignoring case. Example: Integer 15 against filter 10 becomes 15.0 against 10.0, a
        ''' positive result. A missing value, missing filter, failed parse or exception all end at
        ''' 0.
        ''' </summary>
        Private Shared Function CompareToFilterValue(value As Object, f As FieldFilter) As Integer
            If f.Values.Count = 0 OrElse value Is Nothing Then Return 0
            Dim strFilterVal = f.Values(0).Trim()

            Try
                If TypeOf value Is DateTime Then
                    Dim dv As DateTime
                    If DateTime.TryParse(strFilterVal, dv) Then Return CType(value, DateTime).CompareTo(dv)
                ElseIf TypeOf value Is TimeSpan Then
                    Dim tv As TimeSpan
                    If TimeSpan.TryParse(strFilterVal, tv) Then Return CType(value, TimeSpan).CompareTo(tv)
                ElseIf TypeOf value Is Integer OrElse TypeOf value Is Long OrElse _
                       TypeOf value Is Double OrElse TypeOf value Is Single Then
                    Dim nv As Double
                    ' Integer, Long, Double and Single are all widened to Double, so a filter such
                    ' as 2.5 can be compared with an integer field.
                    If Double.TryParse(strFilterVal, nv) Then Return Convert.ToDouble(value).CompareTo(nv)
                Else
                    Return String.Compare(value.ToString(), strFilterVal, StringComparison.OrdinalIgnoreCase)
                End If
            Catch
            End Try

            Return 0   ' can't compare → equal (pass through)
        End Function

        ''' <summary>
        ''' A DateTime counts as present only if it differs from EMPTYDATE and falls in year 1900 or
        ''' later; other values need non-empty text.
        ''' </summary>
        Private Shared Function HasValue(value As Object) As Boolean
            If value Is Nothing Then Return False
            If TypeOf value Is DateTime Then
                Dim dt = CType(value, DateTime)
                Return dt <> GPI.Dates.Standard.EMPTYDATE AndAlso dt.Year >= 1900
            End If
            Return value.ToString() <> ""
        End Function

        Private Shared Function Canonical(value As Object) As String
            If value Is Nothing Then Return ""
            ' Booleans become yes or no, so a filter on a flag field uses those words; EqualsTo
            ' yes keeps records whose value is True.
            If TypeOf value Is Boolean Then Return If(CBool(value), "yes", "no")
            Return value.ToString().Trim()
        End Function

        '--------------------------------------------------------------------------------
        ' Private: sort comparison
        '--------------------------------------------------------------------------------

        Private Shared Function CompareRecords(def As ReportDefinition, a As CallRecord, b As CallRecord) As Integer
            ' Keys are tried in order and the first one that differs decides; unknown keys are
            ' skipped, and records equal on all keys compare as 0.
            For Each key In def.SortKeys
                Dim field = CallFieldRegistry.ByKey(key.FieldKey)
                If field Is Nothing Then Continue For

                Dim va = field.GetValue(a)
                Dim vb = field.GetValue(b)
                Dim cmp = CompareValues(va, vb)
                If cmp <> 0 Then
                    ' Negating for Descending also moves Nothing values, which sort first in
                    ' ascending order, to the end.
                    Return If(key.Descending, -cmp, cmp)
                End If
            Next
            Return 0
        End Function

        Private Shared Function CompareValues(va As Object, vb As Object) As Integer
            ' Nothing sorts before any value, and two Nothing values are equal.
            If va Is Nothing AndAlso vb Is Nothing Then Return 0
            If va Is Nothing Then Return -1
            If vb Is Nothing Then Return 1

            Dim ca = TryCast(va, IComparable)
            ' Typed comparison is used only when both values share a runtime type, so an Integer 5
            ' against a Long 5 falls through to text and compares equal.
            If ca IsNot Nothing AndAlso va.GetType() Is vb.GetType() Then
                Return ca.CompareTo(vb)
            End If

            ' Mixed types are compared as text ignoring case, so numbers order character by
            ' character here.
            Return String.Compare(va.ToString(), vb.ToString(), StringComparison.OrdinalIgnoreCase)
        End Function

    End Class

End Namespace
