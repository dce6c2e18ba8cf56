Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _Error() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_Error", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clone_off1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clone_off1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clone_on1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clone_on1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Done() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Done", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    
        Friend ReadOnly Property Processing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Processing", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REDBorders() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REDBorders", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REDBorders1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REDBorders1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property QualaZa() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("QualaZa", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property top_cog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cog", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_cone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cone", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_cube() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cube", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_cylinder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cylinder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_gem() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_gem", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_grid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_grid", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_para() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_para", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_pyramid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_pyramid", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_sphere() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_sphere", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_star() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_star", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus2l() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus2l", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus2n() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus2n", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus2s() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus2s", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VOBJToolHelp() As String
            Get
                Return ResourceManager.GetString("VOBJToolHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property vobjvwr() As String
            Get
                Return ResourceManager.GetString("vobjvwr", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
