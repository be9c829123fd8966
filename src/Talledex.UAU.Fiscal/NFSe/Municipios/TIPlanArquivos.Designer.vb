Option Strict On
Option Explicit On

Namespace NFSe.Municipios

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class TIPlanArquivos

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.TIPlanArquivos", GetType(TIPlanArquivos).Assembly)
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
        '''  Looks up a localized string similar to the resource TIPlan.
        '''</summary>
        Friend Shared ReadOnly Property TIPlan() As String
            Get
                Return ResourceManager.GetString("TIPlan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to the resource Tipos_NFSe_v01.
        '''</summary>
        Friend Shared ReadOnly Property Tipos_NFSe_v01() As String
            Get
                Return ResourceManager.GetString("Tipos_NFSe_v01", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to the resource nfse_municipal_v01.
        '''</summary>
        Friend Shared ReadOnly Property nfse_municipal_v01() As String
            Get
                Return ResourceManager.GetString("nfse_municipal_v01", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to the resource xmldsig_core_schema_v01.
        '''</summary>
        Friend Shared ReadOnly Property xmldsig_core_schema_v01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
