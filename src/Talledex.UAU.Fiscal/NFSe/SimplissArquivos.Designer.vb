Option Strict On
Option Explicit On

Namespace NFSe
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class SimplissArquivos
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.SimplissArquivos", GetType(SimplissArquivos).Assembly)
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
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property nfse_3() As String
            Get
                Return ResourceManager.GetString("nfse_3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SimplissXSLT() As String
            Get
                Return ResourceManager.GetString("SimplissXSLT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CNC_v1_00() As String
            Get
                Return ResourceManager.GetString("CNC_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DPS_v1_00() As String
            Get
                Return ResourceManager.GetString("DPS_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DPS_v1_01() As String
            Get
                Return ResourceManager.GetString("DPS_v1.01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property evento_v1_00() As String
            Get
                Return ResourceManager.GetString("evento_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property evento_v1_01() As String
            Get
                Return ResourceManager.GetString("evento_v1.01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NFSe_v1_00() As String
            Get
                Return ResourceManager.GetString("NFSe_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NFSe_v1_01() As String
            Get
                Return ResourceManager.GetString("NFSe_v1.01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property pedRegEvento_v1_00() As String
            Get
                Return ResourceManager.GetString("pedRegEvento_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property pedRegEvento_v1_01() As String
            Get
                Return ResourceManager.GetString("pedRegEvento_v1.01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tiposCnc_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposCnc_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tiposComplexos_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposComplexos_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tiposComplexos_v1_01() As String
            Get
                Return ResourceManager.GetString("tiposComplexos_v1.01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tiposEventos_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposEventos_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tiposEventos_v1_01() As String
            Get
                Return ResourceManager.GetString("tiposEventos_v1.01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tiposSimples_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposSimples_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tiposSimples_v1_01() As String
            Get
                Return ResourceManager.GetString("tiposSimples_v1.01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_00() As String
            Get
                Return ResourceManager.GetString("xmldsig-core-schema_v1.00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig-core-schema_v1.01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
