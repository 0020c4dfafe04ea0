Module StringExtension
    ''' <summary>
    ''' The whole numbers of a comma-separated list, such as NMUser.UserGroupPKs. Parts that do not
    ''' parse, such as empty ones, are skipped.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetCSVIntList(ByVal mystr As String) As List(Of Integer)
        Dim lst As New List(Of Integer)
        Dim value As Integer
        For Each s In mystr.Split(","c)
            If Integer.TryParse(s, value) Then lst.Add(value)
        Next
        Return lst
    End Function
End Module
