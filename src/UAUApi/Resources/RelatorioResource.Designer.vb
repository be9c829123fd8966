Option Strict On
Option Explicit On


Namespace Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.Application.StronglyTypedResourceProxyBuilder", "14.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class RelatorioResource
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '<summary>
        '  Retorna a instância de ResourceManager armazenada em cache usada por essa classe.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources.RelatorioResource", Global.System.Reflection.Assembly.Load("App_GlobalResources"))
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Substitui a propriedade CurrentUICulture do thread atual para todas as
        '  pesquisas de recursos que usam essa classe de recurso fortemente tipada.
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
        '  Consulta uma cadeia de caracteres localizada semelhante a MM/dd/yyyy.
        '</summary>
        Friend Shared ReadOnly Property FormataData() As String
            Get
                Return ResourceManager.GetString("FormataData", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta uma cadeia de caracteres localizada semelhante a HH:mm.
        '</summary>
        Friend Shared ReadOnly Property FormataHorasMinutos() As String
            Get
                Return ResourceManager.GetString("FormataHorasMinutos", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Consulta uma cadeia de caracteres localizada semelhante a ###,###,###,##0.00.
        '</summary>
        Friend Shared ReadOnly Property FormataValorDuasCasas() As String
            Get
                Return ResourceManager.GetString("FormataValorDuasCasas", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
