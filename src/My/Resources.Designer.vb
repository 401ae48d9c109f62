Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("OnlineVideos_SiteManager.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
        
        Friend ReadOnly Property select_all() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("select_all"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property select_inv() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("select_inv"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property select_non() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("select_non"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
