' An ImageEdit whose Properties are a RepositoryItemCustomImageEdit, registered under the type
' name "CustomImageEdit".
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Namespace CustomEditors
Public Class CustomImageEdit
    Inherits ImageEdit

    ''' <summary>
    ''' The shared constructor registers the editor once, before the first instance is created.
    ''' </summary>
    Shared Sub New()
        RepositoryItemCustomImageEdit.RegisterCustomEdit()
    End Sub

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return "CustomImageEdit"
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Shadows ReadOnly Property Properties() As RepositoryItemCustomImageEdit
        Get
            ' TryCast returns Nothing if the base Properties holds another repository item type.
            Return TryCast(MyBase.Properties, RepositoryItemCustomImageEdit)
        End Get
    End Property

End Class
End Namespace
