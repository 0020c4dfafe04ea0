Imports NMApp
Module StringExtension
    <System.Runtime.CompilerServices.Extension()>
    Public Function CSVBuildFromIntlist(Of t As GPI.IPK)(mystr As String, lst As List(Of t)) As String

        ' An empty or Nothing list gives an empty string, and the first key gets no leading comma,
        ' so keys 3 and 7 give "3,7".
        Dim rstr As String = ""
        If lst IsNot Nothing Then
            For Each d In lst
                ' Each key is tested as a Boolean, so any key that converts to False is left out
                ' of the list.
                If d.PrimaryKey Then
                    If rstr = "" Then
                        rstr = d.PrimaryKey.ToString
                    Else
                        rstr = rstr & "," & d.PrimaryKey.ToString
                    End If
                End If

            Next
        End If

        Return rstr
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetCSVIntList(mystr As String) As List(Of Integer)
        Dim arr = mystr.Split(","c)

        Dim i As Integer
        Dim lstI As New List(Of Integer)
        For Each d In arr
            ' Entries that fail to parse are dropped, and TryParse accepts surrounding spaces, so
            ' "1,x, 3" gives 1 and 3.
            If Integer.TryParse(d, i) Then
                lstI.Add(i)
            End If
        Next
        Return lstI
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetCSVShortList(mystr As String) As List(Of Short)
        Dim arr = mystr.Split(","c)

        Dim i As Integer
        Dim lstI As New List(Of Short)
        For Each d In arr
            ' Numbers outside the Short range fail the parse and are dropped like any other bad
            ' entry.
            If Short.TryParse(d, i) Then
                lstI.Add(i)
            End If
        Next
        Return lstI
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsShort(mystr As String, ival As Short) As Boolean
        Dim arr = mystr.Split(","c)


        For Each d In arr
            ' Entries are compared as exact strings, so " 5" or "05" does not match 5, unlike the
            ' parsing list methods.
            If d = ival.ToString Then Return True

        Next
        Return False
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsInt(mystr As String, ival As Integer) As Boolean
        Dim arr = mystr.Split(","c)


        For Each d In arr
            If d = ival.ToString Then Return True

        Next
        Return False
    End Function
End Module
