' Builds lookup tables that translate the column headers of a sale-import spreadsheet into
' descriptors of database columns, one table per imported sheet: received installments, sale
' items, sale clients, conditional discounts linked to an installment, and cost discounts of an
' installment. Each function creates a new Dictionary keyed by header text, fills it entry by
' entry, and returns it, so the functions share no state and can be called in any order.
' Identifying columns are keyed by their database column names, while most other columns use
' descriptive headers mapped to names from the column-name classes. Two functions take
' UtilizarCapsDoArquivo, which sets the third descriptor argument of their Cap entries, and the
' private constants supply type names to the longer descriptor constructor.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio

Namespace Importacao
Partial Public Class ImportacaoVenda

#Region " Private Const "

    ''' <summary>
    ''' Database type names passed as the third argument of the nine-argument descriptor
    ''' constructor; in the entries below a nonzero sixth argument appears only with
    ''' TIPO_DADOS_BD_VARCHAR (5, 3 and 14), while every int, smallint and tinyint entry passes zero
    ''' there.
    ''' </summary>
    Private Const TIPO_DADOS_BD_VARCHAR As String = "varchar"
    Private Const TIPO_DADOS_BD_INT As String = "int"
    Private Const TIPO_DADOS_BD_SMALLINT As String = "smallint"
    Private Const TIPO_DADOS_BD_TINYINT As String = "tinyint"

#End Region
#Region " Private functions "

#Region " Tradução das colunas da planilha "

    ''' <summary>
    ''' Keys must be unique within the map, because Dictionary.Add throws ArgumentException on a
    ''' repeated key; this also applies to the strings returned by cn, so a column-name property
    ''' equal to one of the literal headers would make construction fail.
    ''' </summary>
    Private Function RetornarDicionarioTraducaoExcelParaParcelasRecebidas(ByVal UtilizarCapsDoArquivo As Boolean) As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
        Dim Parcela As New ObjetosDeNegocio.Venda.Parcela()

        ' Supplies the database column names of the received-installment table; the returned
        ' strings become descriptor column names and, for the three leading entries, the
        ' dictionary keys as well.
        Dim cn As New _Recebidas.RecebidasColumnNames

        Dim DicionarioTraducao As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

        Try

            ' The first three entries use the database column name itself as the key, so the
            ' spreadsheet headers for company, Obra and sale number must match those column names
            ' exactly.
            DicionarioTraducao.Add(cn.Empresa_rec, New DTOColunaExcelImportacaoVenda(cn.Empresa_rec, True, True))
            DicionarioTraducao.Add(cn.Obra_Rec, New DTOColunaExcelImportacaoVenda(cn.Obra_Rec, True, True))
            DicionarioTraducao.Add(cn.NumVend_Rec, New DTOColunaExcelImportacaoVenda(cn.NumVend_Rec, True, True))
            ' These installment identifiers use descriptive headers yet still pass True as the
            ' second argument, so that flag does not depend on whether the key equals the column
            ' name; no entry after these six passes True there.
            DicionarioTraducao.Add("NumeroParcela", New DTOColunaExcelImportacaoVenda(cn.NumParc_Rec, True, True))
            DicionarioTraducao.Add("NumeroParcelaGeral", New DTOColunaExcelImportacaoVenda(cn.NumParcGer_Rec, True, True))
            DicionarioTraducao.Add("TipoParcela", New DTOColunaExcelImportacaoVenda(cn.Tipo_Rec, True, True))
            ' From here on each key is a descriptive header translated to a different database
            ' column; a sheet column headed ValorPrincipal, for example, is looked up and resolved
            ' to cn.Valor_Rec.
            DicionarioTraducao.Add("DataRecebimento", New DTOColunaExcelImportacaoVenda(cn.Data_Rec, False, False))
            DicionarioTraducao.Add("ValorPrincipal", New DTOColunaExcelImportacaoVenda(cn.Valor_Rec, False, True))
            DicionarioTraducao.Add("ValorJurosContrato", New DTOColunaExcelImportacaoVenda(cn.VlJurosParc_Rec, False, False))
            DicionarioTraducao.Add("ValorCorrecao", New DTOColunaExcelImportacaoVenda(cn.VlCorrecao_Rec, False, False))
            DicionarioTraducao.Add("ValorMulta", New DTOColunaExcelImportacaoVenda(cn.VlMulta_Rec, False, False))
            DicionarioTraducao.Add("ValorCorrecaoAtraso", New DTOColunaExcelImportacaoVenda(cn.VlCorrecaoAtr_Rec, False, False))
            DicionarioTraducao.Add("ValorJurosAtraso", New DTOColunaExcelImportacaoVenda(cn.VlJuros_Rec, False, False))
            DicionarioTraducao.Add("ValorDesconto", New DTOColunaExcelImportacaoVenda(cn.VlDesconto_Rec, False, False))
            DicionarioTraducao.Add("ValorAcrescimo", New DTOColunaExcelImportacaoVenda(cn.VlAcres_Rec, False, False))
            DicionarioTraducao.Add("DataVencimento", New DTOColunaExcelImportacaoVenda(cn.DataVenci_Rec, False, True))
            DicionarioTraducao.Add("TaxaPrimeiroJuros", New DTOColunaExcelImportacaoVenda(cn.JurosParc_Rec, False, True))
            DicionarioTraducao.Add("FrequenciaVencimento", New DTOColunaExcelImportacaoVenda(cn.ComoParc_Rec, False, True))
            DicionarioTraducao.Add("IndiceReajuste", New DTOColunaExcelImportacaoVenda(cn.IdxReaj_Rec, False, True))
            DicionarioTraducao.Add("Amortizacao", New DTOColunaExcelImportacaoVenda(cn.AmortParc_Rec, False, True))
            DicionarioTraducao.Add("BeginEndPrice", New DTOColunaExcelImportacaoVenda(cn.BegEndParc_Rec, False, True))
            DicionarioTraducao.Add("DataInicioReajuste", New DTOColunaExcelImportacaoVenda(cn.DtIdxParc_Rec, False, True))
            DicionarioTraducao.Add("DataInicioPrimeiroJuros", New DTOColunaExcelImportacaoVenda(cn.DtJurParc_Rec, False, True))
            DicionarioTraducao.Add("TotalParcelasDoGrupoInformado", New DTOColunaExcelImportacaoVenda(cn.TotParcGrupo_rec, False, True))
            DicionarioTraducao.Add("TotalParcelasDoGrupo", New DTOColunaExcelImportacaoVenda(cn.TotParc_Rec, False, False))
            DicionarioTraducao.Add("DataPrimeiraParcelaGrupo", New DTOColunaExcelImportacaoVenda(cn.DtParc_Rec, False, False))
            DicionarioTraducao.Add("GrupoPlanoIndexador", New DTOColunaExcelImportacaoVenda(cn.GrupoIdx_Rec, False, True))
            DicionarioTraducao.Add("CobrarJurosPrimeiroPeriodo", New DTOColunaExcelImportacaoVenda(cn.DtJurosComJuros_Rec, False, True))
            DicionarioTraducao.Add("DataCalculoReajuste", New DTOColunaExcelImportacaoVenda(cn.DtCalReaj_Rec, False, False))
            DicionarioTraducao.Add("PadraoCobranca", New DTOColunaExcelImportacaoVenda(cn.NumPcb_rec, False, True))
            DicionarioTraducao.Add("ValorResiduo", New DTOColunaExcelImportacaoVenda(cn.ValorResiduo_Rec, False, True))
            DicionarioTraducao.Add("DataInicioSegundoJuros", New DTOColunaExcelImportacaoVenda(cn.DataSegJuros_rec, False, False))
            DicionarioTraducao.Add("TaxaSegundoJuros", New DTOColunaExcelImportacaoVenda(cn.PorcSegJuros_rec, False, False))

            ' The entries ending in Custa map to columns of this same received-installment table
            ' and are distinct from the separate cost-discount map built further down.
            DicionarioTraducao.Add("CobrarCorrecaoCusta", New DTOColunaExcelImportacaoVenda(cn.CobrarCorrecao_rec, False, False))
            DicionarioTraducao.Add("CobrarImpostoCusta", New DTOColunaExcelImportacaoVenda(cn.CobrarImposto_rec, False, False))
            DicionarioTraducao.Add("CobrarJurosAtrasoCusta", New DTOColunaExcelImportacaoVenda(cn.CobrarJurosAtr_rec, False, False))
            DicionarioTraducao.Add("CobrarMultaCusta", New DTOColunaExcelImportacaoVenda(cn.CobrarMulta_rec, False, False))
            DicionarioTraducao.Add("CobrarTaxaAdministracaoCusta", New DTOColunaExcelImportacaoVenda(cn.CobrarTxAdm_rec, False, False))
            DicionarioTraducao.Add("TipoDaCusta", New DTOColunaExcelImportacaoVenda(cn.NumCtp_Rec, False, False))
            DicionarioTraducao.Add("ObservacaoCusta", New DTOColunaExcelImportacaoVenda(cn.Obs_rec, False, False))
            DicionarioTraducao.Add("OrigemCusta", New DTOColunaExcelImportacaoVenda(cn.OrigemCusta_Rec, False, False))
            DicionarioTraducao.Add("RepassarValorLocadorCusta", New DTOColunaExcelImportacaoVenda(cn.RepassarLocador_rec, False, False))
            DicionarioTraducao.Add("DiasCarenciaMultaJurosAtraso", New DTOColunaExcelImportacaoVenda(cn.CarenciaAtraso_rec, False, True))
            DicionarioTraducao.Add("DiasCarenciaCorrecaoAtraso", New DTOColunaExcelImportacaoVenda(cn.CarenciaAtrasoCorrecao_rec, False, True))
            DicionarioTraducao.Add("CobrarJurosProRata", New DTOColunaExcelImportacaoVenda(cn.CobrarJurosProRata_rec, False, True))
            DicionarioTraducao.Add("TipoSeguro", New DTOColunaExcelImportacaoVenda(cn.TipoSeguro_rec, False, False))
            DicionarioTraducao.Add("CobrarJurosProRataPrimeiroMes", New DTOColunaExcelImportacaoVenda(cn.CobrarJurosProRataPrimeiroMes_rec, False, True))

            'COLUMNS LIBERADAS PELO CHAMADO OPUS 2073
            DicionarioTraducao.Add("ValorDescontoCondicional", New DTOColunaExcelImportacaoVenda(cn.ValDescontoCondicional_rec, False, False))
            DicionarioTraducao.Add("ValorDescontoCondicionalConfirmado", New DTOColunaExcelImportacaoVenda(cn.ValDescontoCondicionalConf_rec, False, False))
            DicionarioTraducao.Add("UsuarioRecebeu", New DTOColunaExcelImportacaoVenda(cn.User_Rec, False, False))
            DicionarioTraducao.Add("UsuarioCedeuDesconto", New DTOColunaExcelImportacaoVenda(cn.UserDesc_Rec, False, False))
            ' These thirteen Cap entries take their third argument from UtilizarCapsDoArquivo:
            ' with True each is built like DataVencimento (False, True), and with False like
            ' ValorJurosContrato (False, False).
            DicionarioTraducao.Add("CapPrincipal", New DTOColunaExcelImportacaoVenda(cn.Cap_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapAcrescimo", New DTOColunaExcelImportacaoVenda(cn.CapAcrescimo_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapCorrecao", New DTOColunaExcelImportacaoVenda(cn.CapCorrecao_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapCorrecaoAtraso", New DTOColunaExcelImportacaoVenda(cn.CapCorrecaoAtr_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapDesconto", New DTOColunaExcelImportacaoVenda(cn.CapDesconto_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapDescontoAntecipacao", New DTOColunaExcelImportacaoVenda(cn.CapDescontoAntec_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapDescontoCondicional", New DTOColunaExcelImportacaoVenda(cn.CapDescontoCondicional_rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapDescontoCusta", New DTOColunaExcelImportacaoVenda(cn.CapDescontoCusta_rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapJuros", New DTOColunaExcelImportacaoVenda(cn.CapJuros_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapJurosAtraso", New DTOColunaExcelImportacaoVenda(cn.CapJurosAtr_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapMulta", New DTOColunaExcelImportacaoVenda(cn.CapMulta_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapRepasse", New DTOColunaExcelImportacaoVenda(cn.CapRepasse_Rec, False, UtilizarCapsDoArquivo))
            DicionarioTraducao.Add("CapTaxaBoleto", New DTOColunaExcelImportacaoVenda(cn.CapTaxaBol_Rec, False, UtilizarCapsDoArquivo))

            'columns revisadas Sprint chamado OPUS 58627
            DicionarioTraducao.Add("ValorDescontoCustaConfirmado", New DTOColunaExcelImportacaoVenda(cn.ValDescontoCustaConf_rec, False, True))
            DicionarioTraducao.Add("ValorDescontoCusta", New DTOColunaExcelImportacaoVenda(cn.ValDescontoCusta_rec, False, True))
            DicionarioTraducao.Add("ValorDescontoImpostoConfirmado", New DTOColunaExcelImportacaoVenda(cn.ValDescontoImpostoConf_rec, False, True))
            DicionarioTraducao.Add("ValorDescontoImposto", New DTOColunaExcelImportacaoVenda(cn.ValDescontoImposto_rec, False, True))
            ' These entries pass Nothing as the third argument; Visual Basic converts Nothing to
            ' the default value of the parameter's type, so the resulting flag follows that type
            ' rather than an explicit True or False.
            DicionarioTraducao.Add("ValorAcrescimoConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlAcresConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorCorrecaoAtrasoConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlCorrecaoAtrConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorCorrecaoConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlCorrecaoConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorPrincipalConfirmado", New DTOColunaExcelImportacaoVenda(cn.ValorConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorCorrecaoEmbutidaConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlCorrecaoEmbConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorCorrecaoEmbutida", New DTOColunaExcelImportacaoVenda(cn.VlCorrecaoEmb_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorDescontoConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlDescontoConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorJurosAtrasoConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlJurosConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorJurosContratoConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlJurosParcConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorJurosContratoEmbutidoConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlJurosParcEmbConf_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorJurosContratoEmbutido", New DTOColunaExcelImportacaoVenda(cn.VlJurosParcEmb_Rec, False, Nothing))
            DicionarioTraducao.Add("ValorMultaConfirmado", New DTOColunaExcelImportacaoVenda(cn.VlMultaConf_Rec, False, Nothing))
            DicionarioTraducao.Add("OrigemParcela", New DTOColunaExcelImportacaoVenda(cn.OrigParc_Rec, False, Nothing))
            DicionarioTraducao.Add("DataInicioPeriodoAluguel", New DTOColunaExcelImportacaoVenda(cn.DataIniPeriodoAluguel_rec, False, Nothing))

            'PC11172-Campanha de Desconto Condicional
            DicionarioTraducao.Add("GrupoDescontoPontuacao", New DTOColunaExcelImportacaoVenda("GrupoDesconto_rpd", False, TIPO_DADOS_BD_INT, True, False, 0, 0, 0, False))
            DicionarioTraducao.Add("RecebimentoPontuacao", New DTOColunaExcelImportacaoVenda("Recebimento_rpd", False, TIPO_DADOS_BD_TINYINT, True, False, 0, 0, 0, False))

            'MeioRecebimentoPreferencial
            DicionarioTraducao.Add("MeioRecebimentoPreferencial", New DTOColunaExcelImportacaoVenda(cn.NumMdrPreferencial_rec, False, TIPO_DADOS_BD_INT, True, False, 0, 0, 0, True))
            ' A fresh dictionary is returned on every call, so a caller can add or remove entries
            ' without affecting later calls.
            Return DicionarioTraducao

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so a failing Add reaches the caller exactly as raised and no partly filled
            ' dictionary is returned.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the sale-item map: three identifying entries with True as the second argument, then
    ''' six product and commission headers built with False, True, and one long-form entry.
    ''' </summary>
    Private Function RetornarDicionarioTraducaoExcelParaItensDaVenda() As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
        Dim Parcela As New ObjetosDeNegocio.Venda.ItemDaVenda()

        Dim cn As New _ItensVenda.ItensVendaColumnNames

        Dim DicionarioTraducao As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

        Try

            ' As in the other maps, the identifying headers must equal the item table's column
            ' names returned by cn.
            DicionarioTraducao.Add(cn.Empresa_itv, New DTOColunaExcelImportacaoVenda(cn.Empresa_itv, True, True))
            DicionarioTraducao.Add(cn.Obra_Itv, New DTOColunaExcelImportacaoVenda(cn.Obra_Itv, True, True))
            DicionarioTraducao.Add(cn.NumVend_Itv, New DTOColunaExcelImportacaoVenda(cn.NumVend_Itv, True, True))
            DicionarioTraducao.Add("CodigoProduto", New DTOColunaExcelImportacaoVenda(cn.Produto_Itv, False, True))
            DicionarioTraducao.Add("CodigoPersonalizacao", New DTOColunaExcelImportacaoVenda(cn.CodPerson_Itv, False, True))
            DicionarioTraducao.Add("Preco", New DTOColunaExcelImportacaoVenda(cn.PrecoProc_Itv, False, True))
            DicionarioTraducao.Add("Quantidade", New DTOColunaExcelImportacaoVenda(cn.Qtde_Itv, False, True))
            DicionarioTraducao.Add("ValorComissaoDireta", New DTOColunaExcelImportacaoVenda(cn.ValComissaoDir_Itv, False, True))
            DicionarioTraducao.Add("PercentualComissao", New DTOColunaExcelImportacaoVenda(cn.PorcentComissao_itv, False, True))
            ' UnicoItemDimob is the only entry in this map built with the nine-argument form,
            ' declaring int with zero in the three numeric slots, False as the fourth argument and
            ' True as the fifth.
            DicionarioTraducao.Add("UnicoItemDimob", New DTOColunaExcelImportacaoVenda(cn.UnicoItemDimob_itv, False, TIPO_DADOS_BD_INT, False, True, 0, 0, 0, True))

            Return DicionarioTraducao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the sale-client map; its identifying columns use the long constructor with explicit
    ''' database types, the Obra column being varchar with 5 in the sixth argument.
    ''' </summary>
    Private Function RetornarDicionarioTraducaoExcelParaClientesDaVenda() As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
        Dim Parcela As New ObjetosDeNegocio.Venda.ClienteDaVenda()

        Dim cn As New _VendaClientes.VendaClientesColumnNames

        Dim DicionarioTraducao As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

        Try

            DicionarioTraducao.Add(cn.Empresa_cven, New DTOColunaExcelImportacaoVenda(cn.Empresa_cven, True, TIPO_DADOS_BD_SMALLINT, False, True, 0, 0, 0, True))
            DicionarioTraducao.Add(cn.Obra_CVen, New DTOColunaExcelImportacaoVenda(cn.Obra_CVen, True, TIPO_DADOS_BD_VARCHAR, False, True, 5, 0, 0, True))
            DicionarioTraducao.Add(cn.Num_CVen, New DTOColunaExcelImportacaoVenda(cn.Num_CVen, True, TIPO_DADOS_BD_INT, False, True, 0, 0, 0, True))

            ' Ordinary client fields use the short form, and PercentualDoTitular is the only one
            ' of them that passes False as its third argument.
            DicionarioTraducao.Add("CodigoCliente", New DTOColunaExcelImportacaoVenda(cn.Cliente_CVen, False, True))
            DicionarioTraducao.Add("TipoDeCliente", New DTOColunaExcelImportacaoVenda(cn.Tipo_Cven, False, True))
            DicionarioTraducao.Add("PercentualDoTitular", New DTOColunaExcelImportacaoVenda(cn.PorcTitular_Cven, False, False))
            DicionarioTraducao.Add("EmitirBoleto", New DTOColunaExcelImportacaoVenda(cn.EmiteBoleto_CVen, False, True))
            ' The CpfCnpjDoCliente header maps to a literal column name not taken from cn,
            ' declared varchar with 14 in the sixth argument and True in both the fourth and fifth
            ' arguments.
            DicionarioTraducao.Add("CpfCnpjDoCliente", New DTOColunaExcelImportacaoVenda("CpfCnpjCliente_cven", False, TIPO_DADOS_BD_VARCHAR, True, True, 14, 0, 0, True))
            Return DicionarioTraducao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the map for conditional discounts linked to an installment; unlike the
    ''' received-installment map, all six identifying entries, including installment number, general
    ''' number and type, are keyed by their own database column names.
    ''' </summary>
    Private Function RetornarDicionarioTraducaoExcelDescontoCondicionalDaParcela() As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
        Dim Parcela As New ObjetosDeNegocio.Venda.DescontoCondicional()
        Dim cn As New _DescontoCondicionalVinculado.DescontoCondicionalVinculadoColumnNames

        Dim DicionarioTraducao As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

        Try

            DicionarioTraducao.Add(cn.Empresa_dcv, New DTOColunaExcelImportacaoVenda(cn.Empresa_dcv, True, True))
            DicionarioTraducao.Add(cn.Obra_dcv, New DTOColunaExcelImportacaoVenda(cn.Obra_dcv, True, True))
            DicionarioTraducao.Add(cn.NumVend_dcv, New DTOColunaExcelImportacaoVenda(cn.NumVend_dcv, True, True))
            DicionarioTraducao.Add(cn.NumParc_dcv, New DTOColunaExcelImportacaoVenda(cn.NumParc_dcv, True, True))
            DicionarioTraducao.Add(cn.NumParcGer_dcv, New DTOColunaExcelImportacaoVenda(cn.NumParcGer_dcv, True, True))
            DicionarioTraducao.Add(cn.Tipo_dcv, New DTOColunaExcelImportacaoVenda(cn.Tipo_dcv, True, True))

            ' Descriptive headers follow, and only DataCadastro and Usuario pass False as the
            ' third argument.
            DicionarioTraducao.Add("TipoDeValor", New DTOColunaExcelImportacaoVenda(cn.TipoValor_dcv, False, True))
            DicionarioTraducao.Add("Valor", New DTOColunaExcelImportacaoVenda(cn.Valor_dcv, False, True))
            DicionarioTraducao.Add("ReferenciaDiaLimite", New DTOColunaExcelImportacaoVenda(cn.ReferenciaDataLimite_dcv, False, True))
            DicionarioTraducao.Add("DiaLimite", New DTOColunaExcelImportacaoVenda(cn.Dia_dcv, False, True))
            DicionarioTraducao.Add("DataCadastro", New DTOColunaExcelImportacaoVenda(cn.DataCad_dcv, False, False))
            DicionarioTraducao.Add("Usuario", New DTOColunaExcelImportacaoVenda(cn.UsrCad_dcv, False, False))

            Return DicionarioTraducao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the installment cost-discount map; here UtilizarCapsDoArquivo affects only the
    ''' CapRepasse entry.
    ''' </summary>
    Private Function RetornarDicionarioTraducaoExcelDescontosDeCustasDaParcela(ByVal UtilizarCapsDoArquivo As Boolean) As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
        Dim Parcela As New ObjetosDeNegocio.Venda.DescontoDeCustas()
        Dim cn As New _DescontoCustas.DescontoCustasColumnNames

        Dim DicionarioTraducao As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

        Try

            ' Identifying columns use the long form with explicit types: the Obra and Tipo columns
            ' are varchar with 5 and 3 in the sixth argument, and the company, sale and
            ' installment numbers pass zero.
            DicionarioTraducao.Add(cn.Empresa_Dct, New DTOColunaExcelImportacaoVenda(cn.Empresa_Dct, True, TIPO_DADOS_BD_SMALLINT, False, True, 0, 0, 0, True))
            DicionarioTraducao.Add(cn.Obra_Dct, New DTOColunaExcelImportacaoVenda(cn.Obra_Dct, True, TIPO_DADOS_BD_VARCHAR, False, True, 5, 0, 0, True))
            DicionarioTraducao.Add(cn.NumVend_Dct, New DTOColunaExcelImportacaoVenda(cn.NumVend_Dct, True, TIPO_DADOS_BD_INT, False, True, 0, 0, 0, True))

            DicionarioTraducao.Add(cn.NumParc_Dct, New DTOColunaExcelImportacaoVenda(cn.NumParc_Dct, True, TIPO_DADOS_BD_INT, False, True, 0, 0, 0, True))
            DicionarioTraducao.Add(cn.NumParcGer_Dct, New DTOColunaExcelImportacaoVenda(cn.NumParcGer_Dct, True, TIPO_DADOS_BD_INT, False, True, 0, 0, 0, True))
            DicionarioTraducao.Add(cn.Tipo_Dct, New DTOColunaExcelImportacaoVenda(cn.Tipo_Dct, True, TIPO_DADOS_BD_VARCHAR, False, True, 3, 0, 0, True))

            ' The header Valor maps to cn.ValCustas_Dct here, while the same header in the
            ' conditional-discount map resolves to cn.Valor_dcv; keys are unique only within one
            ' dictionary, so the caller must use the map that matches the sheet being read.
            DicionarioTraducao.Add("Valor", New DTOColunaExcelImportacaoVenda(cn.ValCustas_Dct, False, True))
            DicionarioTraducao.Add("UsuarioCadastro", New DTOColunaExcelImportacaoVenda(cn.UsrCad_Dct, False, True))
            DicionarioTraducao.Add("DataDeCadastro", New DTOColunaExcelImportacaoVenda(cn.DataCad_Dct, False, True))
            DicionarioTraducao.Add("Tipo", New DTOColunaExcelImportacaoVenda(cn.NumCtp_Dct, False, True))
            DicionarioTraducao.Add("CobrarTaxaAdministracaoCusta", New DTOColunaExcelImportacaoVenda(cn.CobrarTxAdm_Dct, False, True))
            DicionarioTraducao.Add("RepassarValorParaLocador", New DTOColunaExcelImportacaoVenda(cn.RepassarLocador_Dct, False, True))
            DicionarioTraducao.Add("CobrarCPMF", New DTOColunaExcelImportacaoVenda(cn.CobrarCPMF_Dct, False, True))
            ' Observacao is the only descriptive entry in this map that passes a literal False as
            ' its third argument.
            DicionarioTraducao.Add("Observacao", New DTOColunaExcelImportacaoVenda(cn.Obs_Dct, False, False))
            ' With UtilizarCapsDoArquivo set to False this entry gets the same flags as
            ' Observacao; with True it matches the other descriptive entries.
            DicionarioTraducao.Add("CapRepasse", New DTOColunaExcelImportacaoVenda(cn.CapRepasse_dct, False, UtilizarCapsDoArquivo))


            Return DicionarioTraducao

        Catch ex As Exception
            ' Rethrows unchanged, so a duplicate key or a failing column-name lookup surfaces to
            ' the caller as the original exception.
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
End Namespace
