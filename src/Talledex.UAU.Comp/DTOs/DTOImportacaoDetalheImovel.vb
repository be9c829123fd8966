' Carries the options for one import run: the path of the file to read, whether details of units
' that already exist are overwritten, the company and product codes, and the name of the user
' running it.
Namespace DTOs
<ComClass()>
Public Class DTOImportacaoDetalheImovel

    Private _caminhoArquivo As String
    Private _sobreporDetalhesUnidadesExistentes As Boolean

    ''' <summary>
    ''' Company and product are plain Integers, so when a caller never sets them they read as 0
    ''' rather than as an absent value.
    ''' </summary>
    Private _empresa As Integer
    Private _produto As Integer

    Private _usuarioLogado As String

    Public Sub New()
    End Sub

    Property CaminhoArquivo() As String
        Get
            Return _caminhoArquivo
        End Get
        Set(ByVal value As String)
            _caminhoArquivo = value
        End Set
    End Property

    Property SobreporDetalhesUnidadesExistentes() As Boolean
        Get
            Return _sobreporDetalhesUnidadesExistentes
        End Get
        Set(ByVal value As Boolean)
            _sobreporDetalhesUnidadesExistentes = value
        End Set
    End Property

    Property Empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property

    Property Produto() As Integer
        Get
            Return _produto
        End Get
        Set(ByVal value As Integer)
            _produto = value
        End Set
    End Property

    Property UsuarioLogado() As String
        Get
            Return _usuarioLogado
        End Get
        Set(ByVal value As String)
            _usuarioLogado = value
        End Set
    End Property


End Class
End Namespace
