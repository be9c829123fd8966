Option Strict On
Option Explicit On

Imports System

Namespace Importacao
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class ArquivosImportacao
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.ArquivosImportacao", GetType(ArquivosImportacao).Assembly)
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
        '''  Looks up a localized string similar to &lt;xs:schema id=&quot;UAU_LANCAMENTO&quot; xmlns:xs=&quot;http://www.w3.org/2001/XMLSchema&quot; xmlns:msdata=&quot;urn:schemas-microsoft-com:xml-msdata&quot; targetNamespace=&quot;http://tempuri.org/UAU_LANCAMENTO.xsd&quot;
        '''    xmlns:mstns=&quot;http://tempuri.org/UAU_LANCAMENTO.xsd&quot;
        '''    xmlns=&quot;http://tempuri.org/UAU_LANCAMENTO.xsd&quot;
        '''    elementFormDefault=&quot;qualified&quot;
        '''    attributeFormDefault=&quot;unqualified&quot;
        '''    xmlns:sql=&quot;urn:schemas-microsoft-com:mapping-schema&quot;
        '''  &gt;
        '''  &lt;xs:element name=&quot;UAU_LANCAMENTO&quot;&gt;
        '''    &lt;xs:key name=&quot;CODEMPRSDCLIE&quot;&gt;
        '''      &lt;xs:selector xpath=&quot;.//mstns:row&quot; sql:relation=&quot;CLIENTE&quot;/&gt;
        '''      &lt;xs:field xpath=&quot;mstns:CODCLIE&quot; /&gt;
        '''    [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property LancFiscal_XSD() As String
            Get
                Return ResourceManager.GetString("LancFiscal_XSD", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
