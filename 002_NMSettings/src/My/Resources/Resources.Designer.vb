Namespace My.Resources

    ''' <summary>
    ''' The images of My\Resources\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("NMSettings.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Database_Open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Database_Open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_Drafts() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_Drafts", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_Information() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_Information", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_Share() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_Share", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Invoice_Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Invoice_Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sale_Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sale_Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Exit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
