Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("AP7Capture.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Blue_fullBg_noSideText() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Blue_fullBg_noSideText", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_smallBlue_search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("button_smallBlue_search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_magnifyingGlass() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_magnifyingGlass", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property panel_dvdInfo_noTxt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("panel_dvdInfo_noTxt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PanelBG_Tile() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PanelBG_Tile", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
