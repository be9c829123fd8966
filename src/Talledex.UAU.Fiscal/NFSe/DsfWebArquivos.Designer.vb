Option Strict On
Option Explicit On

Namespace NFSe
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class DsfWebArquivos
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.DsfWebArquivos", GetType(DsfWebArquivos).Assembly)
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
        
        Friend Shared ReadOnly Property ConsultaSeqRps() As String
            Get
                Return ResourceManager.GetString("ConsultaSeqRps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DsfWeb() As String
            Get
                Return ResourceManager.GetString("DsfWeb", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReqCancelamentoNFSe() As String
            Get
                Return ResourceManager.GetString("ReqCancelamentoNFSe", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReqConsultaLote() As String
            Get
                Return ResourceManager.GetString("ReqConsultaLote", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReqConsultaNFSeRPS() As String
            Get
                Return ResourceManager.GetString("ReqConsultaNFSeRPS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReqConsultaNotas() As String
            Get
                Return ResourceManager.GetString("ReqConsultaNotas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReqEnvioLoteRPS() As String
            Get
                Return ResourceManager.GetString("ReqEnvioLoteRPS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoCancelamentoNFSe() As String
            Get
                Return ResourceManager.GetString("RetornoCancelamentoNFSe", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoConsultaLote() As String
            Get
                Return ResourceManager.GetString("RetornoConsultaLote", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoConsultaNFSeRPS() As String
            Get
                Return ResourceManager.GetString("RetornoConsultaNFSeRPS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoConsultaNotas() As String
            Get
                Return ResourceManager.GetString("RetornoConsultaNotas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoConsultaSeqRps() As String
            Get
                Return ResourceManager.GetString("RetornoConsultaSeqRps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoEnvioLoteRPS() As String
            Get
                Return ResourceManager.GetString("RetornoEnvioLoteRPS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Tipos() As String
            Get
                Return ResourceManager.GetString("Tipos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
