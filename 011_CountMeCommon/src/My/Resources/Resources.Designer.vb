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
                    resourceMan = New Global.System.Resources.ResourceManager("CountMeCommon.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Plus() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Plus", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Alarm() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Alarm", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Books() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Books", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Delete_Red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Delete_Red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Document_Purple() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Document_Purple", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Exit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Forward() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Forward", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Pen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Pen", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Save", resourceCulture), System.Drawing.Bitmap)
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
