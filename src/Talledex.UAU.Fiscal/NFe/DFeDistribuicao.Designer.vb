Option Strict On
Option Explicit On

Imports System

Namespace NFe
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class DFeDistribuicao
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.DFeDistribuicao", GetType(DFeDistribuicao).Assembly)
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
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''<!-- 
        ''' ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! 
        ''' Arquivo Schema: distDFeInt_v1.01.xsd
        ''' Data/Hora    : 25/03/2013 15:15
        ''' Versao       : 1.00
        ''' Objetivo     : Schema XML de leiaute de solicitação de distribuição de Documentos Fiscais Eletrônicos na área de contribuintes de NF-e
        '''/> !
        '''/// Alterações ///////////////////////////////////////////////////////////
        ''' Data/Hora    : 31/01/2014 18:00
        ''' Versao       : 1.00
        ''' Objetivo     : Alterado campo de NSU de 10 para 15 dígitos
        '''/// !
        '''! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! 
        '''-->
        '''
        '''&lt;xsd:schema xmlns="http://www.pr [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property distDFeInt_v1_01() As String
            Get
                Return ResourceManager.GetString("distDFeInt_v1_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''&lt;!-- 
        ''' ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! !
        ''' Arquivo Schema: resEvento_v1.01.xsd 
        ''' Data/Hora    : 25/03/2013 15:25 
        ''' Versao       : 1.00 
        ''' Objetivo     : Schema XML de leiaute de Resumo de Eventos na área de contribuintes de NF-e 
        '''/>  !
        '''/// Alterações ///////////////////////////////////////////////////////////
        '''!  Data/Hora    :           
        '''!  Versao       :           
        '''! Objetivo     : 
        '''/// !
        '''! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! 
        '''-->
        '''
        '''&lt;xsd:schema xmlns="http://www.portalfiscal.inf.br/nfe" xmlns:xsd="http://www.w3.org/2001/ [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property resEvento_v1_01() As String
            Get
                Return ResourceManager.GetString("resEvento_v1_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''&lt;!-- 
        ''' ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! !
        ''' Arquivo Schema: resNFe_v1.01.xsd
        ''' Data/Hora    : 25/03/2013 15:40
        ''' Versao       : 1.00
        ''' Objetivo     : Schema XML de leiaute de Resumo de NF-e na área de contribuintes de NF-e
        '''/>
        '''
        '''&lt;xsd:schema xmlns="http://www.portalfiscal.inf.br/nfe" xmlns:xsd="http://www.w3.org/2001/xmlsch [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property resNFe_v1_01() As String
            Get
                Return ResourceManager.GetString("resNFe_v1_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''&lt;!-- 
        ''' ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! !
        ''' Arquivo Schema: retDistDFeInt_v1.01.xsd
        ''' Data/Hora    : 25/03/2013 15:55
        ''' Versao       : 1.00
        ''' Objetivo     : Schema XML de leiaute de resposta da solicitação de distribuição de Documentos Fiscais Eletrônicos na área de contribuintes de NF-e
        '''/>
        '''
        '''&lt;xsd:schema xmlns="http://www.portalfiscal.inf.br/nfe" xmlns:xsd="http://www.w3.org/2001/xmlsche [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property retDistDFeInt_v1_01() As String
            Get
                Return ResourceManager.GetString("retDistDFeInt_v1_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''&lt;!-- 
        ''' ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! ! !
        ''' Arquivo Schema: tiposDistDFe_v1.01.xsd
        ''' Data/Hora    : 25/03/2013 16:55
        ''' Versao       : 1.00
        ''' Objetivo     : Schema XML dos tipos básicos utilizados em distribuição de Documentos Fiscais Eletrônicos na área de contribuintes de NF-e
        '''/>
        '''
        '''&lt;xsd:schema xmlns="http://www.portalfiscal.inf.br/nfe" xmlns:xsd="http://www.w3.org/2001/xmlsche [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property tiposDistDFe_v1_01() As String
            Get
                Return ResourceManager.GetString("tiposDistDFe_v1_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''&lt;?xml version="1.0" encoding="UTF-8"?&gt;
        '''&lt;!--W3C Schema para Generic Signature using XML Signature incorporada em 2002.01.04--&gt;
        '''&lt;schema targetNamespace="http://www.w3.org/2000/09/xmldsig#" elementFormDefault="qualified" version="0.1" xmlns="http://www.w3.org/2001/XMLSchema" xmlns:ds="http://www.w3.org/2000/09/xmldsig#"&gt;
        '''	&lt;!-- Basetypes --&gt;
        '''	&lt;simpleType name="CryptoBinary"&gt;
        '''		&lt;restriction base="base64Binary"/&gt;
        '''	&lt;/simpleType&gt;
        '''  [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
