' Declares what a registration check returns: an icon, display text and whether it should show as
' red.
Imports System.Drawing

Namespace RegApp


    Public Interface IIconMessage
        ReadOnly Property Icon As Image
        ReadOnly Property Message As String
        ReadOnly Property isred As Boolean
    End Interface
End Namespace
