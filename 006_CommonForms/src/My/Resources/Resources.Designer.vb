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
                    resourceMan = New Global.System.Resources.ResourceManager("CommonForms.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Pen_Tool() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pen_Tool", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Back() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Back", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Books() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Books", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_DB_Next() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_DB_Next", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_DB_Previous() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_DB_Previous", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Delete_Red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Delete_Red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Document_Red__1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Document_Red__1_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Document_Search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Document_Search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Exit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Flag_Green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Flag_Green", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Flag_Red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Flag_Red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Item_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Item_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Site_Map() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Site_Map", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Tab_Sheet_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Tab_Sheet_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Tab_Sheet_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Tab_Sheet_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Write_Letter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Write_Letter", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aaShadedBackground() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aaShadedBackground", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
