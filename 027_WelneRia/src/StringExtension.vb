''' <summary>
''' Extension helpers for comma-separated key strings split the string on commas without trimming
''' the pieces, so CSVcount of an empty string is 1. The list functions keep only the pieces that
''' parse as numbers and drop the rest. The contains checks compare each piece as exact text, so "1,
''' 2" contains 1 but not 2, because its second piece is " 2". CSVOfnames walks the given list
''' rather than the string. It joins with commas the display name of each item whose primary key
''' text equals a piece, so the names follow list order, and an empty result means nothing matched.
''' </summary>
Module StringExtension
  <Runtime.CompilerServices.Extension()> _
  Function CSVOfnames(Of t As {GPI.IDisplayFieldObject, GPI.IPK})(ByVal mystr As String, lst As List(Of t)) As String
    Dim strRET As String = ""
    Dim lstCSVOfnames As String() = mystr.Split(CChar(","))
    For Each item As t In lst
      If lstCSVOfnames.Contains(item.PrimaryKey.ToString) Then
        If strRET = "" Then strRET = item.DisplayName Else strRET &= "," & item.DisplayName

      End If
    Next
    Return strRET
  End Function

  <System.Runtime.CompilerServices.Extension()> _
  Public Function CSVcount(ByVal mystr As String) As Integer
    Return mystr.Split(CChar(",")).Length
  End Function

  <System.Runtime.CompilerServices.Extension()> _
  Public Function GetCSVIntList(ByVal mystr As String) As List(Of Integer)
    Dim retVal As Integer
    Dim lstCSVstrings As String() = mystr.Split(CChar(","))
    Dim lst As New List(Of Integer)
    For Each s In lstCSVstrings
      If Integer.TryParse(s, retVal) Then lst.Add(retVal)
    Next
    Return lst
  End Function


  ''' <summary>
  '''   Turns the CSV string into a list og objects that can be used for searching.
  ''' </summary>
  ''' <param name="mystr">CSV string.</param>
  ''' <returns>List of the short values found in the string.</returns>
  <System.Runtime.CompilerServices.Extension()> _
  Public Function GetCSVShortList(ByVal mystr As String) As List(Of Short)
    Dim lstCSVstrings As String() = mystr.Split(CChar(","))
    Dim retVal As Integer
    Dim lst As New List(Of Short)
    For Each s In lstCSVstrings
      If Short.TryParse(s, retVal) Then lst.Add(CShort(retVal))
    Next
    Return lst
  End Function

  <System.Runtime.CompilerServices.Extension()> _
    Public Function ContainsShort(ByVal mystr As String, ByVal ival As Short) As Boolean
    Dim lstCSVstrings As String() = mystr.Split(CChar(","))
    Dim lst As New List(Of Short)
    For Each s In lstCSVstrings
      If s = ival.ToString Then Return True
    Next
    Return False
  End Function


  <System.Runtime.CompilerServices.Extension()> _
  Public Function ContainsInt(ByVal mystr As String, ByVal ival As Integer) As Boolean
    Dim lstCSVstrings As String() = mystr.Split(CChar(","))
    For Each s In lstCSVstrings
      If s = ival.ToString Then Return True
    Next
    Return False
  End Function
End Module
