Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo

Namespace CustomEditors
    ''' <summary>
    ''' The settings of CustomImageEdit: registers the editor under its own name with the thumbnail
    ''' painter, and turns stored image bytes back into an image.
    ''' </summary>
    <UserRepositoryItem("RegisterCustomEdit")>
    Public Class RepositoryItemCustomImageEdit
        Inherits RepositoryItemImageEdit

        Public Const CustomEditName As String = "CustomImageEdit"

        Shared Sub New()
            RegisterCustomEdit()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName() As String
            Get
                Return CustomEditName
            End Get
        End Property

        Public Shared Sub RegisterCustomEdit()
            If EditorRegistrationInfo.Default.Editors.Contains(CustomEditName) Then Return
            Dim img As Image = Nothing
            EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(CustomImageEdit), GetType(RepositoryItemCustomImageEdit), GetType(ImageEditViewInfo), New CustomBlobBaseEditPainter(), True, img))
        End Sub

        Public Shared Function GetImage(ByVal data As Byte()) As Image
            Return ToImage(data)
        End Function
    End Class
End Namespace
