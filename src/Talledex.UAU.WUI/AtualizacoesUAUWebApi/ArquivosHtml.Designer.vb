Namespace AtualizacoesUAUWebApi

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ArquivosHtml

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Talledex.UAU.WUI.ArquivosHtml", GetType(ArquivosHtml).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Pagina() As String
            Get
                Return ResourceManager.GetString("Pagina", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Paragrafo() As String
            Get
                Return ResourceManager.GetString("Paragrafo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tabela() As String
            Get
                Return ResourceManager.GetString("Tabela", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TabelaCol() As String
            Get
                Return ResourceManager.GetString("TabelaCol", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TabelaColCenter() As String
            Get
                Return ResourceManager.GetString("TabelaColCenter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TabelaColHeader() As String
            Get
                Return ResourceManager.GetString("TabelaColHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TabelaRow() As String
            Get
                Return ResourceManager.GetString("TabelaRow", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
