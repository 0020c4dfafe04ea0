' Contract for the icon and image name lists of notify groups, user groups and zones, plus a
' colour and a string for each name.
Imports System.Drawing
Namespace Users

    Public Interface IUsericonNames
        Function GetNEGroupIconNames(ByVal dict As IDictionary) As List(Of String)
        Function GetUsergroupIconNames() As List(Of String)
        Function GetZoneImageNames() As List(Of String)
        ReadOnly Property Colour() As Color
        Function GetBoolString(ByVal sname As String) As String
    End Interface

End Namespace
