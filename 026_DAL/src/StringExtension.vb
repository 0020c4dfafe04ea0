''' <summary>
''' Parses comma-separated text. GetCSVIntList and GetCSVShortList keep only the pieces that parse,
''' so "1,x,3" gives 1 and 3. ContainsShort, a String extension, matches a piece only when its text
''' equals the number's exactly, so " 5" does not match 5.
''' </summary>
Module StringExtension
    Public Function GetCSVIntList(ByVal mystr As String) As List(Of Integer)
        Dim parts As String() = mystr.Split(","c)
        Dim value As Integer
        Dim lst As New List(Of Integer)
        For Each part As String In parts
            If Integer.TryParse(part, value) Then lst.Add(value)
        Next
        Return lst
    End Function

    Public Function GetCSVShortList(ByVal mystr As String) As List(Of Short)
        Dim parts As String() = mystr.Split(","c)
        Dim value As Integer
        Dim lst As New List(Of Short)
        For Each part As String In parts
            If Short.TryParse(part, value) Then lst.Add(CShort(value))
        Next
        Return lst
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsShort(ByVal mystr As String, ByVal ival As Short) As Boolean
        Dim parts As String() = mystr.Split(","c)
        Dim lst As New List(Of Short)
        For Each part As String In parts
            If part = ival.ToString Then Return True
        Next
        Return False
    End Function
End Module
