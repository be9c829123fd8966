Namespace CTe
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class DFeDistribuicaoCTe
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.DFeDistribuicaoCTe", GetType(DFeDistribuicaoCTe).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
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
        '  Looks up a localized string similar to &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '&lt;!-- Created with Liquid XML Studio 1.0.13.0 (http://www.liquid-technologies.com) --&gt;
        '&lt;!-- Schema para validação de layout do arquivo distDFeInt --&gt;
        '&lt;xs:schema xmlns:xs=&quot;http://www.w3.org/2001/XMLSchema&quot; xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; targetNamespace=&quot;http://www.portalfiscal.inf.br/nfe&quot; elementFormDefault=&quot;qualified&quot; attributeFormDefault=&quot;unqualified&quot; version=&quot;1.00&quot;&gt;
        '	&lt;xs:include schemaLocation=&quot;tiposBasico_v4.00.xsd&quot;/&gt;
        '	&lt;xs:simpleType name=&quot;Tversao&quot;&gt;
        '		&lt;xs:restr [rest of string was truncated]&quot;;.
        '</summary>
        Friend Shared ReadOnly Property distDFeInt_v1_00() As String
            Get
                Return ResourceManager.GetString("distDFeInt_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '&lt;!-- Created with Liquid XML Studio 1.0.13.0 (http://www.liquid-technologies.com) --&gt;
        '&lt;!-- Schema para validação de layout do arquivo retDistDFeInt --&gt;
        '&lt;xs:schema xmlns:xs=&quot;http://www.w3.org/2001/XMLSchema&quot; xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; targetNamespace=&quot;http://www.portalfiscal.inf.br/nfe&quot; elementFormDefault=&quot;qualified&quot; attributeFormDefault=&quot;unqualified&quot; version=&quot;1.00&quot;&gt;
        '	&lt;xs:include schemaLocation=&quot;tiposBasico_v4.00.xsd&quot;/&gt;
        '	&lt;xs:simpleType name=&quot;Tversao&quot;&gt;
        '		&lt;xs:restr [rest of string was truncated]&quot;;.
        '</summary>
        Friend Shared ReadOnly Property retDistDFeInt_v1_00() As String
            Get
                Return ResourceManager.GetString("retDistDFeInt_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to &lt;?xml version=&quot;1.0&quot; encoding=&quot;UTF-8&quot;?&gt;
        '&lt;!-- Created with Liquid XML Studio 1.0.13.0 (http://www.liquid-technologies.com) --&gt;
        '&lt;xs:schema xmlns:xs=&quot;http://www.w3.org/2001/XMLSchema&quot; xmlns=&quot;http://www.portalfiscal.inf.br/nfe&quot; targetNamespace=&quot;http://www.portalfiscal.inf.br/nfe&quot; elementFormDefault=&quot;qualified&quot; version=&quot;1.00&quot;&gt;
        '	&lt;xs:simpleType name=&quot;TVerDistDFe&quot;&gt;
        '		&lt;xs:restriction base=&quot;TVerDistDFeList&quot;&gt;
        '			&lt;xs:enumeration value=&quot;1.00&quot;/&gt;
        '		&lt;/xs:restriction&gt;
        '	&lt;/xs:simpleTy [rest of string was truncated]&quot;;.
        '</summary>
        Friend Shared ReadOnly Property tiposDistDFe_v1_00() As String
            Get
                Return ResourceManager.GetString("tiposDistDFe_v1_00", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to &lt;?xml version=&quot;1.0&quot; encoding=&quot;utf-8&quot;?&gt;
        '&lt;!-- Created with Liquid XML Studio 1.1.5.0 (http://www.liquid-technologies.com) --&gt;
        '&lt;xsd:schema xmlns:xsd=&quot;http://www.w3.org/2001/XMLSchema&quot; xmlns:ds=&quot;http://www.w3.org/2000/09/xmldsig#&quot; targetNamespace=&quot;http://www.w3.org/2000/09/xmldsig#&quot; elementFormDefault=&quot;qualified&quot; version=&quot;1.01&quot;&gt;
        '  &lt;xsd:element name=&quot;Signature&quot; type=&quot;ds:SignatureType&quot;/&gt;
        '  &lt;xsd:complexType name=&quot;SignatureType&quot;&gt;
        '    &lt;xsd:sequence&gt; [rest of string was truncated]&quot;;.
        '</summary>
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
