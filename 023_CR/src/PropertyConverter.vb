' Converts between comma-separated text and lists of numbers, keyed objects or enum values. Joined
' output uses commas with no trailing comma. Parsing splits on commas and skips entries that
' IsNumeric rejects, except in GetEnumValues, which converts every entry. The dictionary lookups
' turn an id string into display names, a list, a de-duplicated list or a dictionary, skipping ids
' the dictionary lacks. The enum readers also report through allchosen whether every enum value
' was named.
Imports DORMERIX
Imports GPI
Public Class PropertyConverter
    ''' <summary>
    ''' {3,7,9} gives "3,7,9". An empty list gives an empty string, and the Length check keeps the
    ''' trim of the last comma from running on it.
    ''' </summary>
    Public Shared Function GetStringFromIntList(ByVal value As List(Of Integer)) As Object
        Dim str As String = ""
        For Each i As Integer In value
            str &= i & ","
        Next
        If str.Length > 0 Then
            str = str.Remove(str.Length - 1)
        End If
        Return str
    End Function
    ''' <summary>
    ''' An entry such as "x" is skipped, so "1,x,3" gives {1,3}. A numeric entry outside the Short
    ''' range makes CShort throw OverflowException.
    ''' </summary>
    Public Shared Function GetShortlistFromString(ByVal strvalue As String) As List(Of Short)
        Dim lst As New List(Of Short)
        If strvalue <> "" Then
            Dim strs() As String = strvalue.Split(",")
            For Each s As String In strs
                If IsNumeric(s) Then
                    lst.Add(CShort(s))
                End If
            Next
        End If
        Return lst
    End Function
    Public Shared Function GetIntlistFromString(ByVal strvalue As String) As List(Of Integer)
        Dim lst As New List(Of Integer)
        If strvalue <> "" Then
            Dim strs() As String = strvalue.Split(",")
            For Each s As String In strs
                If IsNumeric(s) Then
                    lst.Add(CInt(s))
                End If
            Next
        End If
        Return lst
    End Function
    Public Shared Function GetPkStringFromList(lst As IList) As String
        Dim str As String = ""
        ' Each element is cast to IPK as it is read.
        For Each obj As IPK In lst
            str &= obj.PrimaryKey & ","
        Next
        If str.Length > 0 Then
            str = str.Remove(str.Length - 1)
        End If
        Return str
    End Function
    ''' <summary>
    ''' The input is always split on commas; delimiter only joins the output. With ids "2,5,9", only
    ''' 2 and 9 in dict, and delimiter "; ", the result is those two display names joined by "; ". A
    ''' repeated id repeats its name.
    ''' </summary>
    Public Shared Function GetNameStrings(Of t As {IPK, IDisplayFieldObject})(ByVal dict As Dictionary(Of Integer, t), ByVal strvalue As String, Optional delimiter As String = ",") As String
        Dim strs() As String = strvalue.Split(",")
        Dim i As Integer
        Dim result As String = ""
        Dim obj As t
        For Each s As String In strs
            If IsNumeric(s) Then
                i = CInt(s)
                If dict.ContainsKey(i) Then
                    obj = dict(i)
                    If result = "" Then
                        result = obj.DisplayName
                    Else
                        result &= delimiter & obj.DisplayName
                    End If
                End If
            End If
        Next
        Return result
    End Function
    Public Shared Function GetObjectList(Of t As IPK)(ByVal dict As Dictionary(Of Integer, t), ByVal strvalue As String) As List(Of t)
        Dim result As New List(Of t)
        Dim strs() As String = strvalue.Split(",")
        Dim i As Integer
        For Each s As String In strs
            If IsNumeric(s) Then
                i = CInt(s)
                If dict.ContainsKey(i) Then
                    ' Contains compares by the item's equality, so a repeated id adds its object
                    ' only once, and items keep the order in which they were first seen.
                    If Not result.Contains(dict(i)) Then
                        result.Add(dict(i))
                    End If
                End If
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' The result is keyed by id and holds each id at most once. When dict is Nothing, no entry is
    ''' added and the result is empty.
    ''' </summary>
    Public Shared Function GetChosenObjectDict(Of t As IPK)(dict As Dictionary(Of Integer, t), strvalue As String) As Dictionary(Of Integer, t)
        Dim result As New Dictionary(Of Integer, t)
        Dim strs() As String = strvalue.Split(",")
        Dim i As Integer
        For Each s As String In strs
            If IsNumeric(s) Then
                i = CInt(s)
                If dict IsNot Nothing Then
                    If dict.ContainsKey(i) Then
                        If Not result.ContainsKey(i) Then
                            result.Add(i, dict(i))
                        End If
                    End If
                Else
                    If dict IsNot Nothing Then
                        result.Add(i, dict(i))
                    End If
                End If
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Unlike GetObjectList, this keeps repeated ids: "1,1,2" yields three items.
    ''' </summary>
    Public Shared Function GetList(Of t As IPK)(ByVal dict As Dictionary(Of Integer, t), ByVal strvalue As String) As List(Of t)
        Dim result As New List(Of t)
        Dim strs() As String = strvalue.Split(",")
        Dim i As Integer
        For Each s As String In strs
            If IsNumeric(s) Then
                i = CInt(s)
                If dict.ContainsKey(i) Then
                    result.Add(dict(i))
                End If
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' uars holds each enum value as an Integer at the same index as in ar, so IndexOf maps a
    ''' number back to its enum value. With Month, "1,3,1" gives January, March, January, and
    ''' allchosen is False because only two of the twelve values were found. A non-numeric entry
    ''' makes CInt throw. If strvalue is empty, the list is empty and allchosen keeps the caller's
    ''' value.
    ''' </summary>
    Public Shared Function GetEnumValues(Of t)(ByVal strvalue As String, ByRef allchosen As Boolean) As List(Of t)
        Dim lst As New List(Of t)
        If strvalue <> "" Then
            Dim ar() As t = System.Enum.GetValues(GetType(t))
            Dim uars As New List(Of Integer)   'convert all to int32
            For Each ep As Object In ar
                uars.Add(CInt(ep))
            Next
            Dim strs() As String = strvalue.Split(",")
            Dim ind As Integer = 0
            Dim found As New List(Of Integer)
            For Each s As String In strs
                ind = uars.IndexOf(CInt(s))
                If ind >= 0 Then
                    lst.Add(ar(ind))
                    If Not found.Contains(ind) Then
                        found.Add(ind)
                    End If
                End If
            Next
            If found.Count = ar.Length Then
                allchosen = True
            Else
                allchosen = False
            End If
        End If
        Return lst
    End Function
    Public Shared Function GetEnumValuesNames(Of t)(ByVal strvalue As String, ByRef allchosen As Boolean) As String
        Dim result As String = ""
        If strvalue <> "" Then
            Dim ar() As t = System.Enum.GetValues(GetType(t))
            Dim strs() As String = strvalue.Split(",")
            Dim cor As Integer = 0
            Dim seen As New List(Of Integer)
            Dim i As Integer
            For Each s As String In strs
                If IsNumeric(s) Then
                    i = CInt(s)
                    Try
                        ' ToObject accepts numbers that have no enum member, and their ToString is
                        ' just the number, so with Month "2,13" gives "February,13". Only defined
                        ' numbers not seen before raise cor, so allchosen needs every value named
                        ' at least once.
                        result &= System.Enum.ToObject(GetType(t), i).ToString & ","
                        If System.Enum.IsDefined(GetType(t), System.Enum.ToObject(GetType(t), i)) AndAlso Not seen.Contains(i) Then
                            seen.Add(i)
                            cor += 1
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next
            If cor = System.Enum.GetValues(GetType(t)).Length Then
                allchosen = True
            Else
                allchosen = False
            End If
        End If
        If result.Length > 0 Then
            Return result.Remove(result.Length - 1)
        Else
            Return result
        End If
    End Function
    ''' <summary>
    ''' Split always returns at least one element, so an empty string counts as 1 and "1,2,3" counts
    ''' as 3.
    ''' </summary>
    Public Shared Function GetCount(ByVal strvalue As String) As Integer
        Dim strs() As String = strvalue.Split(",")
        Return strs.Length
    End Function
    ''' <summary>
    ''' A Nothing list or an empty list gives an empty string.
    ''' </summary>
    Public Shared Function GetNamesFromList(Of t As GPI.IDisplayFieldObject)(lst As List(Of t)) As String
        Dim res As String = ""
        If Not lst Is Nothing Then
            For Each itm As t In lst
                res &= itm.DisplayName & ","
            Next
        End If
        If res.Length > 0 Then
            Return res.Remove(res.Length - 1)
        Else
            Return res
        End If
    End Function
End Class
