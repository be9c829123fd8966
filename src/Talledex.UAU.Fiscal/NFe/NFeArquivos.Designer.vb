Option Strict On
Option Explicit On

Imports System

Namespace NFe
    
    '''<summary>
    '''  Uma classe de recurso de tipo de alta segurança, para pesquisar cadeias de caracteres localizadas etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class NFeArquivos
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Retorna a instância de ResourceManager armazenada em cache usada por essa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.NFeArquivos", GetType(NFeArquivos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Substitui a propriedade CurrentUICulture do thread atual para todas as
        '''  pesquisas de recursos que usam essa classe de recurso de tipo de alta segurança.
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
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property consReciNFe_v2_00() As String
            Get
                Return ResourceManager.GetString("consReciNFe_v2_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property consReciNFe_v3_10() As String
            Get
                Return ResourceManager.GetString("consReciNFe_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property consSitNFe_v2_01() As String
            Get
                Return ResourceManager.GetString("consSitNFe_v2_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property consSitNFe_v3_10() As String
            Get
                Return ResourceManager.GetString("consSitNFe_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property downloadNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("downloadNFe_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property envCCe_v1_00() As String
            Get
                Return ResourceManager.GetString("envCCe_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property envConfRecebto_v1_00() As String
            Get
                Return ResourceManager.GetString("envConfRecebto_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property envEventoCancNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("envEventoCancNFe_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property enviNFe_v2_00() As String
            Get
                Return ResourceManager.GetString("enviNFe_v2_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property enviNFe_v3_10() As String
            Get
                Return ResourceManager.GetString("enviNFe_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema targetNamespace=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3. [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property eventoCancNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("eventoCancNFe_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteCCe_v1_00() As String
            Get
                Return ResourceManager.GetString("leiauteCCe_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteConfRecebto_v1_00() As String
            Get
                Return ResourceManager.GetString("leiauteConfRecebto_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteConsSitNFe_v2_01() As String
            Get
                Return ResourceManager.GetString("leiauteConsSitNFe_v2_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteConsSitNFe_v3_10() As String
            Get
                Return ResourceManager.GetString("leiauteConsSitNFe_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteDownloadNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("leiauteDownloadNFe_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema targetNamespace=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www. [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteEventoCancNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("leiauteEventoCancNFe_v1_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteNFe_v2_00() As String
            Get
                Return ResourceManager.GetString("leiauteNFe_v2_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property leiauteNFe_v3_10() As String
            Get
                Return ResourceManager.GetString("leiauteNFe_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property nfe_v2_00() As String
            Get
                Return ResourceManager.GetString("nfe_v2_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property nfe_v3_10() As String
            Get
                Return ResourceManager.GetString("nfe_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property procNFe_v2_00() As String
            Get
                Return ResourceManager.GetString("procNFe_v2_00", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:ds=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property procNFe_v3_10() As String
            Get
                Return ResourceManager.GetString("procNFe_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property tiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("tiposBasico_v1_03", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '''&lt;xs:schema xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; xmlns:xs=&quot;http://www.w3.org/20 [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property tiposBasico_v3_10() As String
            Get
                Return ResourceManager.GetString("tiposBasico_v3_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Consulta uma cadeia de caracteres localizada semelhante a &lt;?xml version=&quot;1.0&quot; encoding=&quot;iso-8859-1&quot;?&gt;
        '''&lt;!--W3C Schema for xmldsig-core--&gt;
        '''&lt;!--Id: xmldsig-core-schema.xsd,v 1. [o restante da cadeia de caracteres foi truncado].
        '''</summary>
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
