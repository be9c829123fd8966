' Holds the options of a sales import: the paths of the sale, boleto and person files, flags for
' taking Caps and accounting history from the file, the Cap codes and accounting history texts,
' the importing user, and the Excel and rights-assignment switches. It carries data only.
Namespace DTOs

''' <summary>
''' ComClass exposes the class to COM clients, which can only create it through a public constructor
''' without parameters.
''' </summary>
<ComClass()>
Public Class DTOImportacaoVenda
    Public Property UtilizarCapsDoArquivo As Boolean
    Public Property UtilizarHistoricoContabilDoArquivo As Boolean
    Public Property AlterarNumeracaoDasVendas As Boolean
    Public Property CaminhoArquivoVenda As String
    Public Property CaminhoArquivoBoleto As String
    Public Property CaminhoArquivoPessoa As String
    Public Property CapPrincipal As String
    Public Property CapJurosContratual As String
    Public Property CapCorrecao As String
    Public Property CapMultaPorAtraso As String
    Public Property CapJurosPorAtraso As String
    Public Property CapCorrecaoPorAtraso As String
    Public Property CapAcrescimo As String
    Public Property CapDesconto As String
    Public Property CapDescontoPorAntecipacao As String
    Public Property CapTaxaBoleto As String
    Public Property CapDescontoCusta As String
    Public Property CapProvisaoCurtoPrazo As String
    Public Property CapProvisaoLongoPrazo As String
    Public Property CapRepasse As String
    Public Property CapSeguro As String
    Public Property CapDescontoCondicional As String
    Public Property HistoricoLancamentoContabilParaVenda As String
    Public Property HistoricoLancamentoContabilParaParcelasRecebidas As String
    Public Property HistoricoLancamentoContabilParaProvisaoDeJurosCorrecaoVenda As String
    Public Property UsuarioDaImportacao As String
    Public Property ImportarExcelSemDriver As Boolean
    Public Property ImportarCessaoDireito As Boolean

    ''' <summary>
    ''' This empty constructor is what COM uses to create the object, and every property starts at
    ''' its default of False or Nothing.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
End Namespace
