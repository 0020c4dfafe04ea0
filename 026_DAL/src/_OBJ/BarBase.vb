' Empty class with only a parameterless constructor.
Imports NMApp
Imports GPI.UI.WinForms.Ext
Imports GPI.Strings
Imports GPI.Strings.EmailStr
Imports GPI
Imports DAL.OBJ

Namespace OBJ
Public Class BarBase
    Sub New()

    End Sub
End Class

End Namespace
