Namespace Hash

Public Class TwokeyHash
    ''' <summary>
    ''' Maps each first key to an inner Hashtable, which in turn maps second keys to items; every
    ''' member works through this two-level layout.
    ''' </summary>
    Protected _Hashtable As New Collections.Hashtable

    ''' <summary>
    ''' Nothing here means KeyA was never registered, as distinct from a registered key whose inner
    ''' table is empty.
    ''' </summary>
    Private Function GetHash(keya As Object) As Collections.Hashtable
        If _Hashtable.ContainsKey(keya) Then Return CType(_Hashtable(keya), Collections.Hashtable)
        Return Nothing
    End Function

    ''' <summary>
    ''' item is left unchanged when either key is missing.
    ''' </summary>
    Public Function TryGetValue(ByVal KeyA As Object, ByVal KeyB As Object,
          ByRef item As Object) As Boolean
        Dim ht As Collections.Hashtable = GetHash(KeyA)
        If ht IsNot Nothing Then
            If ht.ContainsKey(KeyB) Then
                item = ht(KeyB)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns whichever value the inner table enumerates first. Hashtable order follows hashing
    ''' rather than insertion, so this need not be the first item added.
    ''' </summary>
    Public Function TryGetFirstValue(ByVal KeyA As Object, ByRef ITEMC As Object) As Boolean
        Dim ht As Collections.Hashtable = GetHash(KeyA)
        If ht IsNot Nothing Then
            If ht.Count > 0 Then
                For Each itm As Object In ht.Values
                    ITEMC = itm
                    Return True
                Next
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The inner table is created on first use of KeyA. A repeated (KeyA, KeyB) pair is ignored, so
    ''' the first item stored is kept rather than replaced.
    ''' </summary>
    Public Sub AddItem(ByVal KeyA As Object, ByVal KeyB As Object, ByVal item As Object)
        Dim ht As Collections.Hashtable = GetHash(KeyA)
        If ht Is Nothing Then
            ht = New Collections.Hashtable
            _Hashtable.Add(KeyA, ht)
            ht.Add(KeyB, item)
        Else
            If Not ht.ContainsKey(KeyB) Then
                ht.Add(KeyB, item)
            End If
        End If
    End Sub

    Public Function ContainsKey(KeyA As Object, KeyB As Object) As Boolean
        Dim ht As Collections.Hashtable = GetHash(KeyA)
        If ht IsNot Nothing Then
            Return ht.ContainsKey(KeyB)
        End If

        Return False
    End Function
    ''' <summary>
    ''' True even when KeyA's inner table is empty, as it is right after AddDictionary.
    ''' </summary>
    Public Function ContainsKey(KeyA As Object) As Boolean
        Return _Hashtable.ContainsKey(KeyA)

    End Function

    Public Sub Clear()
        _Hashtable.Clear()
    End Sub

    ''' <summary>
    ''' Collects the KeyB item from every inner table and casts each to c; the order follows the
    ''' outer table's enumeration.
    ''' </summary>
    Public Function GetKeyBList(Of c)(KeyB As Object) As Generic.List(Of c)
        Dim res As New Generic.List(Of c)

        For Each ht As Collections.Hashtable In _Hashtable.Values
            If ht.ContainsKey(KeyB) Then
                res.Add(CType(ht(KeyB), c))
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Flattens all inner tables into one list. Every stored item must convert to c, or the loop
    ''' throws InvalidCastException.
    ''' </summary>
    Public Function Values(Of c)() As Generic.List(Of c)

        Dim res As New Generic.List(Of c)

        For Each ht As Collections.Hashtable In _Hashtable.Values
            For Each pifp As c In ht.Values
                res.Add(pifp)
            Next
        Next
        Return res

    End Function

    ''' <summary>
    ''' Registers KeyA with an empty inner table, so ContainsKey(KeyA) and TryGetdict succeed before
    ''' any item is added.
    ''' </summary>
    Public Sub AddDictionary(keya As Object)
        If Not _Hashtable.ContainsKey(keya) Then
            _Hashtable.Add(keya, New Collections.Hashtable)
        End If

    End Sub

    ''' <summary>
    ''' Hands back the inner table itself rather than a copy, so changes made through ht show up in
    ''' this object.
    ''' </summary>
    Public Function TryGetdict(keya As Object, ByRef ht As Collections.Hashtable) As Boolean

        If _Hashtable.ContainsKey(keya) Then
            ht = CType(_Hashtable(keya), Collections.Hashtable)
            Return True
        End If
        Return False
    End Function

End Class

End Namespace
