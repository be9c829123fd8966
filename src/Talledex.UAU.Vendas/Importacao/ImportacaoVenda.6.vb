' Builds one dictionary per kind of child record that a sale import can carry. The kinds are tax
' discounts per installment, installment extensions, insurance, sale taxes, installment receipts,
' linked sales and comments. Each dictionary maps a readable spreadsheet name or a database column
' name to a DTOColunaExcelImportacaoVenda that names the target column. Each builder starts from
' an empty Dictionary, adds entries in a fixed order and returns it through the function-name
' variable, without reading or writing fields of the class, so they can be called in any order and
' every call yields a new dictionary. Entries flagged True in the second constructor argument are
' the columns that tie the record to its sale (the existing comments call them the primary key),
' and in most builders they are keyed by database name. The UtilizarCapsDoArquivo Boolean taken by
' three of the builders reaches only their CAP entry.
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.DTOs

Imports Talledex.UAU.Repositorio

Imports Talledex.UAU.Comp.InstallerManager
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices

Namespace Importacao

    Partial Public Class ImportacaoVenda

        ''' <summary>
        ''' String names of SQL Server column types, passed as the type argument of
        ''' DTOColunaExcelImportacaoVenda for the datetime, numeric and ntext columns declared in
        ''' the builders below.
        ''' </summary>
        Private Const TIPO_DADOS_BD_DATETIME As String = "datetime"
        Private Const TIPO_DADOS_BD_NUMERIC As String = "numeric"
        Private Const TIPO_DADOS_BD_NTEXT As String = "ntext"

        ''' <summary>
        ''' Describes the tax discounts of each installment: six key columns identifying sale and
        ''' installment, then tax type, CAP, base value, rate and accounting history, eleven entries
        ''' in all, identical between calls except for the CAP flag.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelDescontoDeImpostosDaParcela(ByVal UtilizarCapsDoArquivo As Boolean) As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Dim objDescontoDeImposto As New ObjetosDeNegocio.Venda.DescontoDeImposto
            Dim ColunasBanco As New _VendaDescontoImposto.VendaDescontoImpostoColumnNames
            Dim ColunasExcel As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Try
                '//Adiciona a chave primária
                ColunasExcel.Add(ColunasBanco.Empresa_vdi, New DTOColunaExcelImportacaoVenda(ColunasBanco.Empresa_vdi, True, TIPO_DADOS_BD_SMALLINT))
                ' Key entries are looked up by the database column name itself, not a readable
                ' spreadsheet name; Obra and TipoParc also pass a sixth argument (5 and 3) after
                ' two skipped optional arguments.
                ColunasExcel.Add(ColunasBanco.Obra_vdi, New DTOColunaExcelImportacaoVenda(ColunasBanco.Obra_vdi, True, TIPO_DADOS_BD_VARCHAR, , , 5))
                ColunasExcel.Add(ColunasBanco.NumVend_vdi, New DTOColunaExcelImportacaoVenda(ColunasBanco.NumVend_vdi, True, TIPO_DADOS_BD_INT))
                ColunasExcel.Add(ColunasBanco.NumParc_vdi, New DTOColunaExcelImportacaoVenda(ColunasBanco.NumParc_vdi, True, TIPO_DADOS_BD_INT))
                ColunasExcel.Add(ColunasBanco.NumParcGer_vdi, New DTOColunaExcelImportacaoVenda(ColunasBanco.NumParcGer_vdi, True, TIPO_DADOS_BD_INT))
                ColunasExcel.Add(ColunasBanco.TipoParc_vdi, New DTOColunaExcelImportacaoVenda(ColunasBanco.TipoParc_vdi, True, TIPO_DADOS_BD_VARCHAR, , , 3))

                '//Adiciona os campos de preenchimento opcionais no Excel, tipsvenda, tiposconduta ou tiposconduta_retir
                ColunasExcel.Add("TipoImposto", New DTOColunaExcelImportacaoVenda(ColunasBanco.TipoImposto_vdi, False, TIPO_DADOS_BD_INT))
                ' CAP is the only entry whose third argument comes from the caller: with
                ' UtilizarCapsDoArquivo = False it gets False, while ValorBase and Aliquota below
                ' keep a fixed True.
                ColunasExcel.Add("CAP", New DTOColunaExcelImportacaoVenda(ColunasBanco.CAP_vdi, False, UtilizarCapsDoArquivo))

                '//Adiciona as colunas default que são opcionais no excel, e no select são populadas com valores default ou dos tiposcondutas.
                ColunasExcel.Add("ValorBase", New DTOColunaExcelImportacaoVenda(ColunasBanco.ValBase_vdi, False, True))
                ColunasExcel.Add("Aliquota", New DTOColunaExcelImportacaoVenda(ColunasBanco.PorcImposto_vdi, False, True))
                ' Accounting history is the only entry here given False as third argument; the
                ' history columns of the sale-tax and receipt dictionaries are given the same
                ' False.
                ColunasExcel.Add("HistoricoLancamentoContabil", New DTOColunaExcelImportacaoVenda(ColunasBanco.HistLanc_vdi, False, False))

                ' Assigning to the function name sets the return value; control then leaves the
                ' Try normally and the caller receives this dictionary.
                RetornarDicionarioTraducaoExcelDescontoDeImpostosDaParcela = ColunasExcel
            Catch ex As Exception
                ' Throw with no operand rethrows the caught exception with its original stack
                ' trace, so an ArgumentException from Dictionary.Add on a duplicate key, for
                ' example, reaches the caller unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Describes installment extensions with only two optional spreadsheet columns, date and
        ''' user, and no key entries, so which installment is extended is not expressed in this
        ''' dictionary.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelProrrogacoesDaParcela(ByVal dto As DTOImportacaoVenda) As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            '//Referencias apenas para o InstladorOrm identificar a classe e gerar .dll 
            Dim objProrrogacoesDaParcela As New ObjetosDeNegocio.Venda.ProrrogacaoDaParcela
            Dim ColunasBanco As New _Prorrogacoes.ProrrogacoesColumnNames
            Dim ColunasExcel As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Try
                ''//Adiciona ao dicionario, campos de preenchimento opcionais no Excel. O nome das propriedades do dto são os nomes das colunas do Excel para o correto preenchimento do comboboxColunasExcel em tela.
                With ColunasBanco
                    ' Inside the With block the dotted names such as .Data_ProR are members of
                    ' ColunasBanco, so the database names follow that column-name class rather
                    ' than literals.
                    ColunasExcel.Add("DataDeProrrogacao", New DTOColunaExcelImportacaoVenda(.Data_ProR, False, True))
                    ColunasExcel.Add("UsuarioProrrogacao", New DTOColunaExcelImportacaoVenda(.Usuario_ProR, False, True))
                End With

                RetornarDicionarioTraducaoExcelProrrogacoesDaParcela = ColunasExcel
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Describes sale insurance: three key columns tying the row to the sale, then insurance
        ''' type, value kind, value, CAP and the registering user and date, nine entries in all.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelParaSegurosDaVenda(ByVal UtilizarCapsDoArquivo As Boolean) As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Dim objSeguro As New ObjetosDeNegocio.Venda.Seguro
            Dim ColunasBanco As New _VendasSeguro.VendasSeguroColumnNames
            Dim ColunasExcel As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

            Try
                With ColunasBanco
                    ColunasExcel.Add(.Empresa_vseg, New DTOColunaExcelImportacaoVenda(.Empresa_vseg, True, True))
                    ColunasExcel.Add(.Obra_vseg, New DTOColunaExcelImportacaoVenda(.Obra_vseg, True, True))
                    ColunasExcel.Add(.NumVend_vseg, New DTOColunaExcelImportacaoVenda(.NumVend_vseg, True, True))

                    ColunasExcel.Add("TipoDeSeguro", New DTOColunaExcelImportacaoVenda(.Tipo_vseg, False, True))
                    ColunasExcel.Add("TipoDoValorDoSeguro", New DTOColunaExcelImportacaoVenda(.PorTaxa_vseg, False, True))
                    ColunasExcel.Add("ValorSeguro", New DTOColunaExcelImportacaoVenda(.Valor_vseg, False, True))
                    ' This key is spelled "Cap" while the tax builders use "CAP"; a string
                    ' Dictionary with no comparer given compares ordinally and case-sensitively,
                    ' so a lookup must match each builder's exact spelling.
                    ColunasExcel.Add("Cap", New DTOColunaExcelImportacaoVenda(.Cap_vseg, False, UtilizarCapsDoArquivo))

                    ColunasExcel.Add("UsuarioDeCadastro", New DTOColunaExcelImportacaoVenda(.UsrCad_vseg, False, True))
                    ColunasExcel.Add("DataDeCadastro", New DTOColunaExcelImportacaoVenda(.DataCad_vseg, False, True))
                End With

                RetornarDicionarioTraducaoExcelParaSegurosDaVenda = ColunasExcel
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Describes taxes charged on the sale as a whole rather than per installment: the key is
        ''' only Empresa, Obra and NumVend, followed by tax code, CAP, base value, rate and
        ''' accounting history.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelParaImpostosDaVenda(ByVal UtilizarCapsDoArquivo As Boolean) As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Dim objSeguro As New ObjetosDeNegocio.Venda.ImpostoDaVenda
            Dim ColunasBanco As New _VendaImposto.VendaImpostoColumnNames
            Dim ColunasExcel As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Try
                With ColunasBanco
                    ColunasExcel.Add(.Empresa_vimp, New DTOColunaExcelImportacaoVenda(.Empresa_vimp, True, True))
                    ColunasExcel.Add(.Obra_vimp, New DTOColunaExcelImportacaoVenda(.Obra_vimp, True, True))
                    ColunasExcel.Add(.NumVend_vimp, New DTOColunaExcelImportacaoVenda(.NumVend_vimp, True, True))

                    ' The readable key "Codigo" targets CodDescCon_vimp, so the spreadsheet header
                    ' and the database column share no name and each must be changed here if
                    ' renamed.
                    ColunasExcel.Add("Codigo", New DTOColunaExcelImportacaoVenda(.CodDescCon_vimp, False, True))

                    ColunasExcel.Add("CAP", New DTOColunaExcelImportacaoVenda(.CAP_vimp, False, UtilizarCapsDoArquivo))
                    ColunasExcel.Add("ValorBase", New DTOColunaExcelImportacaoVenda(.ValBase_vimp, False, True))
                    ColunasExcel.Add("Aliquota", New DTOColunaExcelImportacaoVenda(.PorcImposto_vimp, False, True))
                    ColunasExcel.Add("HistoricoLancamentoContabil", New DTOColunaExcelImportacaoVenda(.HistLanc_vimp, False, False))
                End With

                RetornarDicionarioTraducaoExcelParaImpostosDaVenda = ColunasExcel
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Describes receipts against installments, the largest dictionary here: the key spans
        ''' Empresa, Obra, sale, installment, NumParcGer and Tipo_Rpd, and the rest cover deposit,
        ''' cheque, percentage split, card, EntradaSaida data and the payment method.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelRecebimentosDaParcela() As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Dim objRecebimento As New ObjetosDeNegocio.Venda.Recebimento
            Dim ColunasBanco As New _RecebePgtoDiv.RecebePgtoDivColumnNames
            Dim ColunasExcel As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Try

                '1843: [Contratos] Importação de Vendas - Rotinas adicionais -  Inclusão de campos
                With ColunasBanco
                    ColunasExcel.Add(.Empresa_Rpd, New DTOColunaExcelImportacaoVenda(.Empresa_Rpd, True, True))
                    ColunasExcel.Add(.Obra_Rpd, New DTOColunaExcelImportacaoVenda(.Obra_Rpd, True, True))
                    ColunasExcel.Add(.NumVend_Rpd, New DTOColunaExcelImportacaoVenda(.NumVend_Rpd, True, True))


                    ColunasExcel.Add(.NumParc_Rpd, New DTOColunaExcelImportacaoVenda(.NumParc_Rpd, True, True))
                    ColunasExcel.Add(.NumParcGer_Rpd, New DTOColunaExcelImportacaoVenda(.NumParcGer_Rpd, True, True))

                    ' Tipo_Rpd is a key entry looked up by its database name, while the readable
                    ' "Tipo" entry right after targets a different column, TipoRpg_Rpd; both fit
                    ' because the two key strings differ.
                    ColunasExcel.Add(.Tipo_Rpd, New DTOColunaExcelImportacaoVenda(.Tipo_Rpd, True, True))
                    ColunasExcel.Add("Tipo", New DTOColunaExcelImportacaoVenda(.TipoRpg_Rpd, False, True))
                    ' From here many entries pass the database column as a string literal instead
                    ' of a ColunasBanco member, using the longer form with an explicit type and
                    ' two more Booleans, so these names must be kept in step with the table by
                    ' hand.
                    ColunasExcel.Add("Data", New DTOColunaExcelImportacaoVenda("ProrrogaChq_Rpd", False, TIPO_DADOS_BD_DATETIME, True, True))
                    ' The sixth argument differs per varchar column: 8000 for the description, 20
                    ' for agency and account fields, 15 for the cheque number and 8 for the user
                    ' fields.
                    ColunasExcel.Add("Descricao", New DTOColunaExcelImportacaoVenda("DescTit_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 8000))
                    ColunasExcel.Add("BancoDeposito", New DTOColunaExcelImportacaoVenda("BancoDep_Rpd", False, TIPO_DADOS_BD_SMALLINT, True, False))
                    ColunasExcel.Add("AgenciaDeposito", New DTOColunaExcelImportacaoVenda("AgenciaDep_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 20))
                    ColunasExcel.Add("ContaDeposito", New DTOColunaExcelImportacaoVenda("ContaDep_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 20))
                    ColunasExcel.Add("DataDeposito", New DTOColunaExcelImportacaoVenda("DataDep_Rpd", False, TIPO_DADOS_BD_DATETIME, True, False))
                    ColunasExcel.Add("Conciliado", New DTOColunaExcelImportacaoVenda("Conciliado_Rpd", False, TIPO_DADOS_BD_TINYINT, True, True))
                    ColunasExcel.Add("DataConciliacao", New DTOColunaExcelImportacaoVenda("DataConciliacao_Rpd", False, TIPO_DADOS_BD_DATETIME, True, False))

                    ColunasExcel.Add("ChequeNumero", New DTOColunaExcelImportacaoVenda("Cheque_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 15))
                    ColunasExcel.Add("ChequeBanco", New DTOColunaExcelImportacaoVenda("BancoChq_Rpd", False, TIPO_DADOS_BD_SMALLINT, True, False))
                    ColunasExcel.Add("ChequeAgencia", New DTOColunaExcelImportacaoVenda("AgenciaChq_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 20))
                    ColunasExcel.Add("ChequeConta", New DTOColunaExcelImportacaoVenda("ContaChq_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 20))

                    ColunasExcel.Add("DataCadastro", New DTOColunaExcelImportacaoVenda("DataCad_Rpd", False, TIPO_DADOS_BD_DATETIME, True, True))
                    ColunasExcel.Add("UsuarioResponsavel", New DTOColunaExcelImportacaoVenda("UserResp_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, True, 8))
                    ColunasExcel.Add("UsuarioCadastro", New DTOColunaExcelImportacaoVenda("User_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, True, 8))
                    ColunasExcel.Add("DataDevolucao", New DTOColunaExcelImportacaoVenda("DataDev_Rpd", False, TIPO_DADOS_BD_DATETIME, True, False))

                    'Tarefa: 983: [Contratos] Importação de Vendas – Gravar Novos Campos

                    ColunasExcel.Add("ValorPercentualDoPrincipal", New DTOColunaExcelImportacaoVenda(.PercentPrinc_Rpd, False, True))
                    ' The percentage-split columns go back to the short three-argument form with
                    ' True and take their names from ColunasBanco.
                    ColunasExcel.Add("ValorPercentualDeCorrecao", New DTOColunaExcelImportacaoVenda(.PercentCorr_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDeCorrecaoEmbutido", New DTOColunaExcelImportacaoVenda(.PercentCorrEmb_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDaCorrecaoPorAtraso", New DTOColunaExcelImportacaoVenda(.PercentCorrAtr_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoJuros", New DTOColunaExcelImportacaoVenda(.PercentJurComp_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoJurosEmbutido", New DTOColunaExcelImportacaoVenda(.PercentJurCompEmb_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoJurosAtraso", New DTOColunaExcelImportacaoVenda(.PercentJurAtr_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDaMultaPorAtraso", New DTOColunaExcelImportacaoVenda(.PercentMultaAtr_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoAcrescimo", New DTOColunaExcelImportacaoVenda(.PercentAcres_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoDesconto", New DTOColunaExcelImportacaoVenda(.PercentDesc_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoDescontoPorAntecipacao", New DTOColunaExcelImportacaoVenda(.PercentDescAntec_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoDescontoDeCustas", New DTOColunaExcelImportacaoVenda(.PercentDescontoCusta_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoDescontoDeImposto", New DTOColunaExcelImportacaoVenda(.PercentDescontoImposto_Rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDoDescontoCondicional", New DTOColunaExcelImportacaoVenda(.PercentDescontoCondicional_rpd, False, True))
                    ColunasExcel.Add("ValorPercentualDaTaxaBoleto", New DTOColunaExcelImportacaoVenda(.PercentTaxaBol_Rpd, False, True))
                    ColunasExcel.Add("HistoricoContabil", New DTOColunaExcelImportacaoVenda(.HistLancRec_Rpd, False, False))

                    ' The card and EntradaSaida entries add a ninth argument, False;
                    ' MeioRecebimento at the end passes True there, the only long-form receipt
                    ' entry that does.
                    ColunasExcel.Add("NumeroTerminal", New DTOColunaExcelImportacaoVenda("NumTerminal_Rpd", False, TIPO_DADOS_BD_INT, True, False, 0, , , False))
                    ColunasExcel.Add("NSU", New DTOColunaExcelImportacaoVenda("NSU_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 15, , , False))
                    ColunasExcel.Add("CodigoAutorizacao", New DTOColunaExcelImportacaoVenda("CodAutorizacao_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 15, , , False))
                    ' ValorTaxaCartao and ValorEntradaSaida are the only numeric entries and pass
                    ' 18 and 6 in the seventh and eighth positions, which every other entry leaves
                    ' empty.
                    ColunasExcel.Add("ValorTaxaCartao", New DTOColunaExcelImportacaoVenda("ValorTaxaCartao_Rpd", False, TIPO_DADOS_BD_NUMERIC, True, False, 0, 18, 6, False))
                    ColunasExcel.Add("Modalidade", New DTOColunaExcelImportacaoVenda("Modalidade_Rpd", False, TIPO_DADOS_BD_SMALLINT, True, False, 0, , , False))
                    ColunasExcel.Add("TotalParcelas", New DTOColunaExcelImportacaoVenda("TotalParcelas_Rpd", False, TIPO_DADOS_BD_SMALLINT, True, False, 0, , , False))
                    ColunasExcel.Add("NumeroResumoVendas", New DTOColunaExcelImportacaoVenda("NumResumoVenda_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 15, , , False))
                    ColunasExcel.Add("DataEntradaSaida", New DTOColunaExcelImportacaoVenda("DataEs_Rpd", False, TIPO_DADOS_BD_DATETIME, True, False, , , , False))
                    ColunasExcel.Add("UsuarioEntradaSaida", New DTOColunaExcelImportacaoVenda("UsuarioEs_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 8, , , False))
                    ColunasExcel.Add("ValorEntradaSaida", New DTOColunaExcelImportacaoVenda("ValorEs_Rpd", False, TIPO_DADOS_BD_NUMERIC, True, False, 0, 18, 6, False))
                    ColunasExcel.Add("NaturezaEntradaSaida", New DTOColunaExcelImportacaoVenda("NaturezaEs_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 30, , , False))
                    ' CapEntradaSaida is a fixed varchar column and is not tied to any CAP flag,
                    ' since this builder takes no UtilizarCapsDoArquivo parameter.
                    ColunasExcel.Add("CapEntradaSaida", New DTOColunaExcelImportacaoVenda("CapEs_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 30, , , False))
                    ColunasExcel.Add("MesPlEntradaSaida", New DTOColunaExcelImportacaoVenda("MesPlEs_Rpd", False, TIPO_DADOS_BD_DATETIME, True, False, , , , False))
                    ColunasExcel.Add("NumeroDocumentoEntradaSaida", New DTOColunaExcelImportacaoVenda("NumDocEs_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 50, , , False))
                    ColunasExcel.Add("HistoricoLancamentoEntradaSaida", New DTOColunaExcelImportacaoVenda("HistLancEs_Rpd", False, TIPO_DADOS_BD_VARCHAR, True, False, 500, , , False))
                    ColunasExcel.Add("DataCadastroEntradaSaida", New DTOColunaExcelImportacaoVenda("DataCadEs_Rpd", False, TIPO_DADOS_BD_DATETIME, True, False, , , , False))

                    '3078 [Contratos] Forma de Recebimento de Importação de Vendas não está sendo utilizado pela entidade VendasVinculo
                    ColunasExcel.Add("MeioRecebimento", New DTOColunaExcelImportacaoVenda(.NumMdr_Rpd, False, TIPO_DADOS_BD_INT, True, False, 0, , , True))

                End With

                '//Fim da atualização

                RetornarDicionarioTraducaoExcelRecebimentosDaParcela = ColunasExcel
            Catch ex As Exception
                ' A failure in any Add discards the partly built dictionary, because the
                ' assignment to the function name has not yet run.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Describes links between sales: the key is EmpresaLink_vvc, ObraLink_vvc and
        ''' NumVendLink_vvc, looked up by database name, while the readable Empresa, Obra and Numero
        ''' entries target Empresa_vvc, Obra_vvc and NumVend_vvc.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelParaVendasVinculadas() As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Dim objVendaVinculada As New ObjetosDeNegocio.Venda.VendaVinculada
            Dim ColunasBanco As New _VendasVinculo.VendasVinculoColumnNames
            Dim ColunasExcel As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            Try
                With ColunasBanco
                    ColunasExcel.Add(.EmpresaLink_vvc, New DTOColunaExcelImportacaoVenda(.EmpresaLink_vvc, True, True))
                    ColunasExcel.Add(.ObraLink_vvc, New DTOColunaExcelImportacaoVenda(.ObraLink_vvc, True, True))
                    ColunasExcel.Add(.NumVendLink_vvc, New DTOColunaExcelImportacaoVenda(.NumVendLink_vvc, True, True))

                    ColunasExcel.Add("Empresa", New DTOColunaExcelImportacaoVenda(.Empresa_vvc, False, True))
                    ColunasExcel.Add("Obra", New DTOColunaExcelImportacaoVenda(.Obra_vvc, False, True))
                    ColunasExcel.Add("Numero", New DTOColunaExcelImportacaoVenda(.NumVend_vvc, False, True))

                    '//Grava os dados do usuário no dicionario para que o modulo saiba onde é na hora de gravar registros com datas futuras(timeLine())
                    ColunasExcel.Add("UsuarioDeCadastro", New DTOColunaExcelImportacaoVenda(.UsrCad_vvc, False, True))
                    ColunasExcel.Add("DataDeCadastro", New DTOColunaExcelImportacaoVenda(.DataCad_vvc, False, True))

                End With

                RetornarDicionarioTraducaoExcelParaVendasVinculadas = ColunasExcel
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Describes sale comments; unlike the other builders most target names are plain strings,
        ''' and the three key entries each use a different constructor form.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelParaComentariosDaVenda() As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
            '//Referencias apenas para o InstladorOrm identificar a classe e gerar .dll 
            Dim objComentarioDaVenda As New ObjetosDeNegocio.Venda.ComentarioDaVenda
            Dim ColunasBanco As New _Comentario.ComentarioColumnNames
            Dim ColunasExcel As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

            Try
                '//Adiciona a chave primária
                ColunasExcel.Add(ColunasBanco.Empresa_Com, New DTOColunaExcelImportacaoVenda("Empresa", ColunasBanco.Empresa_Com, True, True))
                ColunasExcel.Add("Obra", New DTOColunaExcelImportacaoVenda("Obra", True, TIPO_DADOS_BD_VARCHAR, , , 5))
                ColunasExcel.Add("NumeroVenda", New DTOColunaExcelImportacaoVenda("NumeroVenda", True, TIPO_DADOS_BD_INT))

                '//Adiciona ao dicionario, campos de preenchimento opcionais no Excel. O nome das propriedades do dto são os nomes das colunas do Excel para o correto preenchimento do comboboxColunasExcel em telar.
                ColunasExcel.Add("Comentario", New DTOColunaExcelImportacaoVenda("Comentario", False, TIPO_DADOS_BD_NTEXT, True, False))
                ColunasExcel.Add("Usuario", New DTOColunaExcelImportacaoVenda("Usuario", False, TIPO_DADOS_BD_VARCHAR, True, True, 8))
                ' The key "Data" differs from the name "DataHoraCadastro" given to the DTO, and
                ' the skipped fourth argument takes its default where Comentario and Usuario pass
                ' True.
                ColunasExcel.Add("Data", New DTOColunaExcelImportacaoVenda("DataHoraCadastro", False, TIPO_DADOS_BD_DATETIME, , True))

                RetornarDicionarioTraducaoExcelParaComentariosDaVenda = ColunasExcel
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
