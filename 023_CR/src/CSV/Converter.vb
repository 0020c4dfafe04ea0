Namespace CSV
''' <summary>
''' The comma-list conversions under the names most callers use. The work is done by
''' PropertyConverter, which holds the same jobs under its own names.
''' </summary>
Public Class Converter
    Inherits PropertyConverter

    ''' <summary>
    ''' "3,x,7" gives {3, 7}: entries that are not numbers are skipped. Nothing or "" gives an
    ''' empty list.
    ''' </summary>
    Public Shared Function Getlist(strvalue As String) As List(Of Integer)
        Return GetIntlistFromString(strvalue)
    End Function

    ''' <summary>
    ''' {3, 7} gives "3,7".
    ''' </summary>
    Public Shared Function GetlistasString(lst As List(Of Integer)) As String
        Return CStr(GetStringFromIntList(lst))
    End Function

    ''' <summary>
    ''' The primary keys of the items, comma-joined.
    ''' </summary>
    Public Shared Function GetPropertyFromList(Of t As GPI.IPK)(lst As IList) As String
        Return GetPkStringFromList(lst)
    End Function

    ''' <summary>
    ''' alltext when as many ids are chosen as dict holds, else the chosen items' names, comma-joined.
    ''' </summary>
    Public Shared Function GetChosenStringFromDict(Of t As {GPI.IPK, GPI.IDisplayFieldObject})(strvalue As String, dict As Dictionary(Of Integer, t), alltext As String) As String
        If Getlist(strvalue).Count = dict.Count Then Return alltext
        Return GetNameStrings(dict, strvalue)
    End Function
End Class
End Namespace
