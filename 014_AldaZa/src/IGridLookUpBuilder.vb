''' <summary>
''' Base of the builders that fill a grid view's lookup columns, such as DefaultLookupBuilder.
''' </summary>
Public MustInherit Class IGridLookUpBuilder
End Class
