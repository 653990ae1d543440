Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("player.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property devexpress_libs() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("devexpress_libs", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property managed_libs() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("managed_libs", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property native_libs() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("native_libs", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property res_fMask() As String
            Get
                Return ResourceManager.GetString("res_fMask", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fATSPlayer() As String
            Get
                Return ResourceManager.GetString("res_fATSPlayer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fCert() As String
            Get
                Return ResourceManager.GetString("res_fCert", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fExport() As String
            Get
                Return ResourceManager.GetString("res_fExport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fInputBox() As String
            Get
                Return ResourceManager.GetString("res_fInputBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fLegend() As String
            Get
                Return ResourceManager.GetString("res_fLegend", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fMessageBox() As String
            Get
                Return ResourceManager.GetString("res_fMessageBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fMP4Export() As String
            Get
                Return ResourceManager.GetString("res_fMP4Export", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fNote() As String
            Get
                Return ResourceManager.GetString("res_fNote", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fPrint() As String
            Get
                Return ResourceManager.GetString("res_fPrint", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fProperties() As String
            Get
                Return ResourceManager.GetString("res_fProperties", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fShot() As String
            Get
                Return ResourceManager.GetString("res_fShot", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fSign() As String
            Get
                Return ResourceManager.GetString("res_fSign", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fSnapshot() As String
            Get
                Return ResourceManager.GetString("res_fSnapshot", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fSpanSetup() As String
            Get
                Return ResourceManager.GetString("res_fSpanSetup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_fTransaction() As String
            Get
                Return ResourceManager.GetString("res_fTransaction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property res_LiveViewer() As String
            Get
                Return ResourceManager.GetString("res_LiveViewer", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
