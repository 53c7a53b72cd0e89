Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The toolbar images in Resources.resx. The art is missing: each is a blank placeholder.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("STPT_3_GUI.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property new_database() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("new_database", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property load_database() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("load_database", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NewProfile() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NewProfile", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_new() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add_new", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_profile() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_profile", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_first_ver3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_first_ver3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property previous_ver3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("previous_ver3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property next_ver3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("next_ver3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_last_ver3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_last_ver3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property load() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("load", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Parse_VER2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Parse_VER2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Parse_VER21() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Parse_VER21", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Exit2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Exit2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open_folderver3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_folderver3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_end1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_end1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_end2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_end2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_end3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_end3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_end5() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_end5", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property relative_lines() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("relative_lines", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delimeter_ver3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delimeter_ver3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property find() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("find", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Go_to() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Go_to", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PageSetup() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PageSetup", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Print() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrintPreview() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrintPreview", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChangeFont() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChangeFont", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DefaultFont() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DefaultFont", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
