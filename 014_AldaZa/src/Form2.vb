Imports CodeEx.UIControls
Imports DORMERIX
Imports DORMERIX.FormBuild.SearchandList
Imports CodeEx.STypes
Imports CodeEx.SQL
Imports CodeEx.UX
Imports CodeEx.Data
Imports CodeEx.Tools
Imports CR
Imports GP

''' <summary>
''' Holds only the checked list box built in the designer part.
''' </summary>
Public Class Form2
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

End Class
