' Holds fixed values shared by the sales code: numeric bounds, sentinel values, comment sizes,
' date formats, configuration keys, file extensions, indentation strings, separators, table names
' and messages. Public constants are not part of the COM interface that ComClass generates. The
' two read-only properties at the end return two of the messages as instance members.
Namespace Utilitarios

	<ComClass()>
	Public Class Constantes

		''' <summary>
		''' Range of an unsigned byte, 0 through 255.
		''' </summary>
		Public Const TinyIntMin As Integer = 0
		Public Const TinyIntMax As Integer = 255

		''' <summary>
		''' For a numeric(18,15) column, 18 − 15 leaves 3 integer digits, so ±1000 is the first
		''' magnitude that no longer fits. In the same way, 18 − 6 = 12 digits give ±10^12 for
		''' Numeric1806.
		''' </summary>
		Public Const Numeric1815Max As Double = 1000
		Public Const Numeric1815Min As Double = -1000

		Public Const SmallIntMin As Integer = -32768
		Public Const SmallIntMax As Integer = 32767

		''' <summary>
		''' The literal 2147483648 is too large for Integer, so the negated value is a Long and the
		''' constant has to be declared Long.
		''' </summary>
		Public Const IntMin As Long = -2147483648
		Public Const IntMax As Integer = 2147483647

		''' <summary>
		''' One greater than Long.MinValue, which ends in ...808.
		''' </summary>
		Public Const BigIntMin As Long = -9223372036854775807
		Public Const BigIntMax As Long = 9223372036854775807

		Public Const Numeric1806Max As Double = 1000000000000
		Public Const Numeric1806Min As Double = -1000000000000

		Public Const ITEM_SEM_PERSONALIZACAO As Integer = -1
		Public Const ITEM_VAI_SER_GRAVADO As Integer = -99

		''' <summary>
		''' 65535 is 2^16 − 1.
		''' </summary>
		Public Const TAMANHO_COMENTARIO As Integer = 65535
		Public Const TAMANHO_DESCRICAO_COMENTARIO As Integer = 500
		''' <summary>
		''' The trailing space is part of the prefix.
		''' </summary>
		Public Const PREFIXO_IDENTIFICADOR_COMENTARIO_VENDA As String = "VENDAS "

		Public Const VENDA_SEM_CONTRATO_DE_MEDICAO As Integer = -1

		''' <summary>
		''' In .NET format strings, MM is the month and mm the minutes, so the case of these letters
		''' matters.
		''' </summary>
		Public Const DATA_MES_DIA_ANO As String = "MM/dd/yyyy"
		Public Const DATA_DIA_MES_ANO As String = "dd/MM/yyyy"

		''' <summary>
		''' Each key below is this prefix followed by an index from 0 to 18; prefix &amp; 5 gives
		''' "wcapvenda5".
		''' </summary>
		Public Const PREFIXO_CONFIGURACAO_CAP_PARCELA_CATEGORIZADA As String = "wcapvenda"

		Public Const CONFIGURACAO_CAP_PRINCIPAL As String = "wcapvenda0"
		Public Const CONFIGURACAO_CAP_JUROS_CONTRATUAL As String = "wcapvenda1"
		Public Const CONFIGURACAO_CAP_CORRECAO As String = "wcapvenda2"
		Public Const CONFIGURACAO_CAP_MULTA_POR_ATRASO As String = "wcapvenda3"
		Public Const CONFIGURACAO_CAP_JUROS_POR_ATRASO As String = "wcapvenda4"
		Public Const CONFIGURACAO_CAP_ACRESCIMO As String = "wcapvenda5"
		Public Const CONFIGURACAO_CAP_DESCONTO As String = "wcapvenda6"
		Public Const CONFIGURACAO_CAP_CORRECAO_POR_ATRASO As String = "wcapvenda7"
		Public Const CONFIGURACAO_CAP_DESCONTO_POR_ANTECIPACAO As String = "wcapvenda8"
		Public Const CONFIGURACAO_CAP_TAXA_DE_BOLETO As String = "wcapvenda9"
		Public Const CONFIGURACAO_CAP_ALMOXARIFADO_CENTRAL As String = "wcapvenda10"
		Public Const CONFIGURACAO_CAP_CUSTAS_ADMINISTRACAO As String = "wcapvenda11"
		Public Const CONFIGURACAO_CAP_DESCONTO_CUSTAS As String = "wcapvenda12"
		Public Const CONFIGURACAO_CAP_PROVISAO_CURTO_PRAZO As String = "wcapvenda13"
		Public Const CONFIGURACAO_CAP_PROVISAO_LONGO_PRAZO As String = "wcapvenda14"
		Public Const CONFIGURACAO_CAP_REPASSE As String = "wcapvenda15"
		Public Const CONFIGURACAO_CAP_BAIXA_PROVISAO_CURTO_PRAZO As String = "wcapvenda16"
		Public Const CONFIGURACAO_CAP_BAIXA_PROVISAO_LONGO_PRAZO As String = "wcapvenda17"
		Public Const CONFIGURACAO_CAP_DESCONTO_CONDICIONAL As String = "wcapvenda18"

		Public Const EXTENSAO_ARQUIVO_EXCEL As String = ".xls"
		Public Const EXTENSAO_ARQUIVO_EXCEL_2010 As String = ".xlsx"
		Public Const EXTENSAO_ARQUIVO_XML As String = ".xml"

		''' <summary>
		''' Each level is a longer run of spaces, and level 0 is empty.
		''' </summary>
		Public Const TABULACAO_INCONSISTENCIA_0 As String = ""
		Public Const TABULACAO_INCONSISTENCIA_1 As String = "    "
		Public Const TABULACAO_INCONSISTENCIA_2 As String = "         "
		Public Const TABULACAO_INCONSISTENCIA_3 As String = "              "

		Public Const CHAVE_NUMCONTROL_COBRANCA_TERCEIRIZADA As String = "1-DICOBWEB"

		Public Const MENSAGEM_PARCELAS_RESTRICAO_CONTA_CORRENTE As String = " *Visualizando apenas as parcelas da conta corrente que o usuário tenha permissão"

		Public Const MENSAGEM_EXCLUIR_BOLETOS_AO_GERAR_NOVO_BOLETO As String = "*Ao gerar um novo boleto para a parcela, os boletos já vinculados a ela serão excluídos"

		''' <summary>
		''' Declared Int16, so the value must stay within ±32767.
		''' </summary>
		Public Const QUANTIDADE_MAXIMA_VENDAS_XML As Int16 = 50
		Public Const TIPO_EMISSAO_TAXA_CARTAO As String = "Débito C/C"

		''' <summary>
		''' All four separators are "-" but are kept separate, so changing one affects only its own
		''' use. Funcoes.GerarChaveProrrogacaoDeParcela writes a literal "-" rather than
		''' SEPARADOR_CHAVE_PRORROGACAO_PARCELA, so changing that constant does not change the keys
		''' it builds.
		''' </summary>
		Public Const SEPARADOR_STATUS_DE_COBRANCA_VENDA As String = "-"
		Public Const SEPARADOR_STATUS_DA_ESCRITURA_VENDA As String = "-"
		Public Const SEPARADOR_CHAVE_PRORROGACAO_PARCELA As String = "-"
		Public Const SEPARADOR_COMENTARIO_VENDA As String = "-"

		Public Const TABELA_CABECALHO_VENDA As String = "Vendas"
		Public Const TABELA_CLIENTE_VENDA As String = "VendaClientes"
		Public Const TABELA_ITEM_VENDA As String = "ItensVenda"
		Public Const TABELA_CONTAS_RECEBER As String = "ContasReceber"
		Public Const TABELA_RECEBIDAS As String = "Recebidas"
		Public Const TABELA_COMENTARIO_VENDA As String = "Comentario"
		Public Const TABELA_COMISSAO_VENDA As String = "ControleComissao"
		Public Const TABELA_DESCONTO_CONDICIONAL_PARCELA_VENDA As String = "DescontoCondicionalVinculado"
		Public Const TABELA_DESCONTO_CUSTA_PARCELA_VENDA As String = "DescontoCustas"
		Public Const TABELA_DESCONTO_IMPOSTO_PARCELA_VENDA As String = "VendaDescontoImposto"
		Public Const TABELA_IMPOSTO_VENDA As String = "VendaImposto"
		Public Const TABELA_PLANO_INDEXADOR_VENDA As String = "PlanoIndexador"
		Public Const TABELA_PRORROGACAO_PARCELA_VENDA As String = "Prorrogacoes"
		Public Const TABELA_RECEBIMENTO_PARCELA_VENDA As String = "RecebePgtoDiv"
		Public Const TABELA_SEGURO_VENDA As String = "VendasSeguro"
		Public Const TABELA_VENDA_VINCULADA_VENDA As String = "VendasVinculo"
		Public Const TABELA_VENDA_FIANCA_VENDA As String = "VendasFiancas"


		'Cabecalho de boleto
		Public Const TABELA_CABECALHO_BOLETO As String = "Boleto"
		''' <summary>
		''' The two boleto tables stand apart from the sale tables above.
		''' </summary>
		Public Const TABELA_PARCELA_BOLETO As String = "RecebAuto"

		''' <summary>
		''' Returns the constant so that COM callers can read it as a property.
		''' </summary>
		Public ReadOnly Property MensagemParcelasRestricaoContaCorrente As String
			Get
				Return MENSAGEM_PARCELAS_RESTRICAO_CONTA_CORRENTE
			End Get
		End Property

		''' <summary>
		''' Same as the previous property, for the message about deleting existing boletos.
		''' </summary>
		Public ReadOnly Property MensagemExcluirBoletosAoGerarNovoBoleto As String
			Get
				Return MENSAGEM_EXCLUIR_BOLETOS_AO_GERAR_NOVO_BOLETO
			End Get
		End Property

	End Class

End Namespace
