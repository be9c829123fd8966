Option Strict On
Option Explicit On


Namespace Utilitarios.Excel
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class RecursosExcel
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Comp.RecursosExcel", GetType(RecursosExcel).Assembly)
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
        '''  Looks up a localized string similar to &lt;xsl:stylesheet version=&quot;1.0&quot; xmlns:xsl=&quot;http://www.w3.org/1999/XSL/Transform&quot; xmlns:ss=&quot;urn:schemas-microsoft-com:office:spreadsheet&quot;
        '''    xmlns:o=&quot;urn:schemas-microsoft-com:office:office&quot; xmlns:x=&quot;urn:schemas-microsoft-com:office:excel&quot;&gt;
        '''    &lt;!-- (First, last N digits) e.g. 1, 6 means show first digit, then replace
        '''    all digits after the 6th one with # in the value.--&gt;
        '''    &lt;xsl:param name=&quot;StringMaskShowFirstLast1&quot;&gt;1&lt;/xsl:param&gt;
        '''    &lt;xsl:param name=&quot;StringMaskShowFirstLast2&quot;&gt;1&lt;/xsl:param&gt;
        '''    &lt;xsl:template match=&quot;/&quot;&gt;
        '''        &lt;!--This creates the header required f [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property XsltExcel() As String
            Get
                Return ResourceManager.GetString("XsltExcel", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
