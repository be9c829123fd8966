Namespace NFSe.Importacao
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "18.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class NFSeImportacao
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '<summary>
        '  Retorna a instância de ResourceManager armazenada em cache usada por essa classe.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.NFSeImportacao", GetType(NFSeImportacao).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Substitui a propriedade CurrentUICulture do thread atual para todas as
        '  pesquisas de recursos que usam essa classe de recurso de tipo de alta segurança.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property CNC_v1_00() As String
            Get
                Return ResourceManager.GetString("CNC_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property ConversorNfseNacional() As String
            Get
                Return ResourceManager.GetString("ConversorNfseNacional", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property DPS_v1_00() As String
            Get
                Return ResourceManager.GetString("DPS_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property DPS_v1_01() As String
            Get
                Return ResourceManager.GetString("DPS_v1_01", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property evento_v1_00() As String
            Get
                Return ResourceManager.GetString("evento_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property evento_v1_01() As String
            Get
                Return ResourceManager.GetString("evento_v1_01", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property nfse_uau_v1_2() As String
            Get
                Return ResourceManager.GetString("nfse_uau_v1_2", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property NFSe_v1_00() As String
            Get
                Return ResourceManager.GetString("NFSe_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property NFSe_v1_01() As String
            Get
                Return ResourceManager.GetString("NFSe_v1_01", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property pedRegEvento_v1_00() As String
            Get
                Return ResourceManager.GetString("pedRegEvento_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property pedRegEvento_v1_01() As String
            Get
                Return ResourceManager.GetString("pedRegEvento_v1_01", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property tiposCnc_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposCnc_v1.00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property tiposComplexos_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposComplexos_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property tiposComplexos_v1_01() As String
            Get
                Return ResourceManager.GetString("tiposComplexos_v1_01", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property tiposEventos_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposEventos_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property tiposEventos_v1_01() As String
            Get
                Return ResourceManager.GetString("tiposEventos_v1_01", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property tiposSimples_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposSimples_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property tiposSimples_v1_01() As String
            Get
                Return ResourceManager.GetString("tiposSimples_v1_01", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_00() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta um recurso localizado do tipo System.String.
        '</summary>
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
