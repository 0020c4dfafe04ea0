''' <summary>
''' Declares one generic call that opens a form of type t and returns it, taking an optional
''' instance and a ribbon-hiding flag.
''' </summary>
Public Interface IShowFromMDI
    Function Openchild(Of t As {New, Form})(Optional ByVal frm As t = Nothing, Optional ByVal hideribbon As Boolean = False) As t


End Interface
