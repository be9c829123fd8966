' Builds and runs the SQL for a work table of overdue receivable installments, which is then
' handed out in batches for calculation. PreencherParametros must run first: it stores the delay
' threshold, date choice, company/work list, user, name filter and return-table name that the
' query builders read. MontaTabelaTemporaria creates the work table NomeTabelaCriada, and
' CarregaTabelaTemporaria then fills it with one INSERT…SELECT per company/work entry, each row
' starting with the flag column CHAVEPARCELA at 0. BuscarParcelasDaVenda returns SQL that claims a
' batch by flipping the flag to 1. QuantidadeParcelasNaoCalculadas counts the rows still at 0, and
' ExcluirParcelasTemporariasJaCalculadas deletes the rows at 1.
Option Compare Text

Imports System.Text
Imports Talledex.UAU.Comp
Imports UAUADODB

''' <summary>
''' Exposes the class to COM, which needs the public parameterless constructor below; every public
''' member becomes part of the COM interface, so changing a public signature changes that interface.
''' </summary>
<ComClass()>
Public Class ConfiguracaoParcelasCobrancaTerceirizada

    Inherits UAU.VendasProxy.ConfiguracaoParcelas

    ''' <summary>
    ''' Name of the bit column in the work table that tracks each row: 0 is loaded and not yet
    ''' claimed, 1 is claimed by a batch. Loading, batching, counting, deleting and both indexes all
    ''' use this one name.
    ''' </summary>
    Protected Const CHAVEPARCELA As String = "StatusCalculoParcela_prc"

    ''' <summary>
    ''' The parameterless constructor is what COM clients call; all setup happens later in
    ''' PreencherParametros.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores the filters that MontaConsultaPreencherTabelaTemp and CarregaTabelaTemporaria read
    ''' later, so it must be called before loading. empresaObra is a comma-separated list of
    ''' "empresa|obra" pairs. The titulares value is not checked and becomes the optional name
    ''' filter.
    ''' </summary>
    Public Sub PreencherParametros(diasDeAtraso As Integer, dataVencimentoOuProrrogacao As Boolean,
        empresaObra As String, visualizarParcela As Boolean, usuarioLogado As String, titulares As String, tabelaRetorno As String)

        Try
            ExcecaoUtils.AssertNaoNulo(diasDeAtraso, "dias de atraso")
            ExcecaoUtils.AssertNaoNulo(dataVencimentoOuProrrogacao, "data de vencimento ou data de prorrogação")
            ExcecaoUtils.AssertNaoNulo(empresaObra, "Empresa e obra")
            ExcecaoUtils.AssertNaoNulo(visualizarParcela, "Permissão conta da parcela")
            ExcecaoUtils.AssertNaoNulo(usuarioLogado, "Usuário logado")
            ' Only the return-table name is checked for emptiness; an empty empresaObra passes
            ' here and fails later, when CarregaTabelaTemporaria converts the empty entry with
            ' CInt.
            ExcecaoUtils.AssertNaoVazio(tabelaRetorno, "tabela de retorno")

            Me.DiasDeAtraso = diasDeAtraso
            Me.UsarDataVencimento = dataVencimentoOuProrrogacao
            ' Splits the list into entries such as "1|A" and "2|B" for "1|A,2|B". Each entry is
            ' split again on "|" during loading, so an entry without "|" fails with an index error
            ' there.
            Me.vetorEmpresaObra = empresaObra.Split(CChar(","))
            Me.VisualizarParcela = visualizarParcela
            Me.UsuarioLogado = usuarioLogado
            ' Nothing is allowed here. VB's <> "" treats Nothing as equal to "", so a Nothing
            ' filter adds no name condition to the query.
            Me.FiltroComplementar = titulares

            ' Goes through an overridable hook so a subclass can change how the return-table name
            ' is stored.
            DefinirTabelaRetorno(tabelaRetorno)
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the SELECT half of the INSERT built in CarregaTabelaTemporaria for one company/work
    ''' pair. Its columns are matched by position to that INSERT list. The leading constant 0 fills
    ''' CHAVEPARCELA, so every loaded row starts unclaimed. Adding a column means editing this
    ''' SELECT, the INSERT list and MontaTabelaTemporaria in the same order. empresaObra is the raw
    ''' "empresa|obra" entry, which is passed to the pending-maintenance function.
    ''' </summary>
    Protected Overridable Function MontaConsultaPreencherTabelaTemp(empresa As Integer, obra As String, empresaObra As String) As String
        Dim strSQL As New StringBuilder

        Try
            ' ContasReceber.Valor_Prc lands in the INSERT column Valor_PrcVenda, which is the
            ' third argument given for Valor_Prc in MontaTabelaTemporaria and the name that
            ' BuscarParcelasDaVenda reads back.
            strSQL.Append("SELECT 0, ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.Tipo_Prc, ContasReceber.NumParc_Prc, ")
            strSQL.Append(" ContasReceber.Data_Prc, ContasReceber.DataPror_Prc, ContasReceber.Valor_Prc, ContasReceber.Cliente_Prc, ContasReceber.NumParcGer_Prc, ")
            strSQL.Append(" ContasReceber.TotParcGrupo_prc, Pessoas.nome_pes, Vendas.TipoVenda_Ven, Vendas.IntExt_Ven, CCorrente.Numero_banco, CCorrente.Agencia_banco, CCorrente.Conta_banco, SecuritizacaoContrato.Descricao_sec, ")
            strSQL.Append(" ContasReceber.Status_Prc, ContasReceber.EmBancoPrc, ContasReceber.Origem_Prc, ContasReceber.JurosParc_Prc, ContasReceber.ComoParc_Prc, ContasReceber.IdxReaj_Prc, ContasReceber.AmortParc_Prc, ContasReceber.BegEndParc_Prc, ")
            strSQL.Append(" ContasReceber.DtIdxParc_Prc, ContasReceber.DtJurParc_Prc , ContasReceber.Cap_Prc, ContasReceber.TotParc_Prc, ContasReceber.DtParc_Prc, ContasReceber.ValorResiduo_Prc, ContasReceber.GrupoIdx_Prc, ContasReceber.GrupoParc_Prc, ContasReceber.StatusCbr_Prc, ")
            strSQL.Append(" ContasReceber.CapCorrecaoAtr_Prc, ContasReceber.CapJuros_Prc, ContasReceber.CapCorrecao_Prc, ContasReceber.CapMulta_Prc, ContasReceber.CapJurosAtr_Prc, ContasReceber.CapAcrescimo_Prc, ContasReceber.CapDesconto_Prc, ContasReceber.Anexos_Prc, ")
            strSQL.Append(" ContasReceber.CapDescontoAntec_Prc, ContasReceber.CapTaxaBol_prc, ContasReceber.NumCtp_prc, ContasReceber.OrigemCusta_prc, ContasReceber.CobrarMulta_prc, ContasReceber.CobrarJurosAtr_prc, ContasReceber.CobrarTxAdm_prc, ContasReceber.CobrarImposto_prc, ")
            strSQL.Append(" ContasReceber.CobrarCorrecao_prc, ContasReceber.CobrarCPMF_prc, ContasReceber.RepassarLocador_prc, ContasReceber.ValDescontoCusta_prc, ContasReceber.CapDescontoCusta_prc, ContasReceber.ValDescontoImposto_prc, ContasReceber.DataCad_Prc, ContasReceber.DtJurosComJuros_Prc, ContasReceber.Obs_Prc, ContasReceber.DataIniPeriodoAluguel_prc, ")
            strSQL.Append(" ContasReceber.CapRepasse_Prc, ContasReceber.NumeroBanco_prc, ContasReceber.ContaBanco_prc, ContasReceber.NumPcb_prc, ContasReceber.DataSegJuros_prc, ContasReceber.PorcSegJuros_prc, ContasReceber.CarenciaAtraso_prc, ContasReceber.CarenciaAtrasoCorrecao_prc, ContasReceber.CobrarJurosProRata_prc, ContasReceber.TipoSeguro_prc, ")
            strSQL.Append(" ContasReceber.CobrarJurosProRataPrimeiroMes_prc, ContasReceber.CapDescontoCondicional_prc, ContasReceber.ValorTaxaBol_prc, Vendas.Adiantamento_Ven, Vendas.JurContrato_Ven, Vendas.Data_Ven, Vendas.Multa_Ven, Vendas.Juros_Ven, Vendas.GerarResiduo_Ven, Vendas.ReajusteAnual_Ven, Vendas.CarenciaAtraso_Ven, Vendas.RetroagirIdx_Ven, Vendas.DataBaseResiduo_Ven, ")
            strSQL.Append(" Vendas.CorrecaoAtr_Ven, Vendas.CorrecaoProRata_Ven, Vendas.CobrarTaxaBol_ven, Vendas.AniversarioContr_Ven, Vendas.CobrarJurosRecPosChave_Ven, Vendas.AntecipaCorrecao_Ven, Vendas.CarenciaAtrasoCorrecao_Ven, ")
            strSQL.Append(" Vendas.MultaFracionada_ven, Vendas.CorrecaoAtrasoPerson_ven, Vendas.AntecipaJurosLinear_ven, Vendas.PeriodoMesReajuste_ven, Vendas.HistLancRec_ven, Vendas.ZerarCorrecaoNegativa_ven, Vendas.JuroAtrasoMensal_ven, Vendas.CorrecaoCrescente_ven, Vendas.ObraFiscal_Ven, Vendas.JurosAnual_ven, ")
            strSQL.Append(" Vendas.PeriodoMesJuros_ven, Vendas.AnteciparCorrecaoProxPer_ven, TipoVenc.cod_tv, TipoVenc.descr_tv, TipoVenc.freq_tv, TipoVenc.fixo_tv, TipoVenc.dia_tv, TipoVenc.interv_tv, TipoVenc.TipoInt_tv, ")
            strSQL.Append(" TipoVenc.TipoCont_tv, TipoVenc.inicio_tv, TipoVenc.util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv, Obras.ValidaFeriado_Obr, Indices.Tipo_idx, Vendas.Empresa_ven, Vendas.Obra_Ven ")

            strSQL.Append(" FROM VwContasReceberBoleto AS ContasReceber ")
            strSQL.Append(" INNER JOIN Vendas On ContasReceber.Empresa_Prc = Vendas.Empresa_Ven And ContasReceber.Obra_Prc = Vendas.Obra_Ven And ContasReceber.NumVend_Prc = Vendas.Num_Ven ")
            strSQL.Append(" INNER JOIN Obras On ContasReceber.Empresa_prc = Obras.Empresa_obr And ContasReceber.Obra_Prc = Obras.cod_obr ")
            strSQL.Append(" INNER JOIN TipoVenc On ContasReceber.ComoParc_Prc = TipoVenc.cod_tv ")
            strSQL.Append(" INNER JOIN Indices On ContasReceber.IdxReaj_Prc = Indices.Cod_idx ")
            strSQL.Append(" INNER JOIN Pessoas On Pessoas.Cod_pes = Vendas.Cliente_ven ")
            strSQL.Append(" LEFT JOIN PesVenda On PesVenda.CodPes_pven = Vendas.Cliente_ven ")
            strSQL.Append(" LEFT JOIN ParametroCobranca As ParamCobBoletoAvulso On ParamCobBoletoAvulso.Empresa_pcb = Obras.Empresa_obr And ParamCobBoletoAvulso.Num_pcb = Obras.NumPcbAvulso_obr ")
            ' Only DicobWeb rows with no MotivoBaixaOcor_dcw are joined. Combined with the IS NULL
            ' test in the WHERE, this drops installments that already have such a record. An
            ' installment whose only DicobWeb row has a MotivoBaixaOcor_dcw value still qualifies,
            ' because that row is filtered out inside the subquery.
            strSQL.Append(" LEFT JOIN ( Select Empresa_dcw, NumVen_dcw, NumParc_dcw, Obra_dcw, TipoParc_dcw, NumParcGer_dcw FROM DicobWeb WHERE DicobWeb.MotivoBaixaOcor_dcw Is NULL ) As DicobWeb ")
            strSQL.Append("     On DicobWeb.Empresa_dcw = ContasReceber.Empresa_prc And DicobWeb.Obra_dcw = ContasReceber.Obra_Prc And DicobWeb.NumVen_dcw = ContasReceber.NumVend_prc And DicobWeb.TipoParc_dcw = ContasReceber.Tipo_Prc  And DicobWeb.NumParc_dcw = ContasReceber.NumParc_Prc And DicobWeb.NumParcGer_dcw = ContasReceber.NumParcGer_Prc ")
            ' The entry string is embedded in the function call with single quotes doubled. The IS
            ' NULL test added later turns this join into an exclusion of every sale the function
            ' returns for that entry.
            strSQL.Append(" LEFT JOIN fn_VendasManutencaoPendente('" + Replace(empresaObra, "'", "''") + "') AS VendasManutencaoPendente ON ContasReceber.Empresa_prc = VendasManutencaoPendente.Empresa_vhist AND ContasReceber.Obra_Prc = VendasManutencaoPendente.Obra_vhist AND ContasReceber.NumVend_prc = VendasManutencaoPendente.NumVend_vhist ")
            ' The bank account is reached through the installment's ParametroCobranca row. When no
            ' parameter or account matches, Numero_banco, Agencia_banco and Conta_banco come
            ' through as NULL instead of dropping the installment.
            strSQL.Append(" LEFT JOIN ParametroCobranca ON ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc AND ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc ")
            strSQL.Append(" LEFT JOIN CCorrente ON CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb ")
            ' The chain SecuritizacaoParcelaVenda, SecuritizacaoObra, SecuritizacaoContrato only
            ' supplies Descricao_sec. It stays NULL for installments that are not linked along the
            ' whole chain.
            strSQL.Append(" LEFT JOIN SecuritizacaoParcelaVenda ON ContasReceber.Empresa_prc = SecuritizacaoParcelaVenda.Empresa_parven AND ContasReceber.Obra_Prc = SecuritizacaoParcelaVenda.Obra_parven AND ContasReceber.NumVend_prc = SecuritizacaoParcelaVenda.NumVend_parven AND ContasReceber.Tipo_Prc = SecuritizacaoParcelaVenda.TipoParc_parven AND ContasReceber.NumParc_Prc = SecuritizacaoParcelaVenda.NumParc_parven AND ContasReceber.NumParcGer_Prc = SecuritizacaoParcelaVenda.NumParcGer_parven ")
            strSQL.Append(" LEFT JOIN SecuritizacaoObra ON SecuritizacaoObra.NumSec_secobr = SecuritizacaoParcelaVenda.NumSec_parven AND SecuritizacaoObra.Empresa_secobr = SecuritizacaoParcelaVenda.Empresa_parven AND SecuritizacaoObra.Obra_secobr = SecuritizacaoParcelaVenda.Obra_parven ")
            strSQL.Append(" LEFT JOIN SecuritizacaoContrato ON SecuritizacaoContrato.Num_sec = SecuritizacaoObra.NumSec_secobr ")

            ' This join only exists when VisualizarParcela is set; the matching IS NULL filter
            ' below is added under the same condition, so the two must change together.
            If Me.VisualizarParcela Then
                ' Matches the installment's bank account against the logged user's account links.
                ' The user name is quoted with single quotes doubled.
                strSQL.Append(" LEFT JOIN BancoContaUsuarios ON  BancoContaUsuarios.Empresa_BcoCont = CCorrente.Empresa_banco AND BancoContaUsuarios.Conta_BcoCont = CCorrente.Conta_banco AND BancoContaUsuarios.Banco_BcoCont = CCorrente.Numero_banco AND BancoContaUsuarios.Usuario_BcoCont = '" + Replace(Me.UsuarioLogado, "'", "''") + "'")
            End If

            ' The delay is counted from the original due date when UsarDataVencimento is true,
            ' otherwise from the extended date. DATEDIFF with DAY counts midnight crossings, so
            ' the time of day is ignored. For example, with DiasDeAtraso 30, an installment due 40
            ' days ago gives 40 >= 30 and is kept, while one due 29 days ago is left out. A NULL
            ' date makes DATEDIFF NULL and the row is excluded. A threshold of 0 keeps everything
            ' due today or earlier.
            If Me.UsarDataVencimento Then
                strSQL.Append(" WHERE DATEDIFF(DAY, ContasReceber.Data_Prc, GETDATE()) >= " & Me.DiasDeAtraso)
            Else
                strSQL.Append(" WHERE DATEDIFF(DAY, ContasReceber.DataPror_Prc, GETDATE()) >= " & Me.DiasDeAtraso)
            End If

            ' These two IS NULL tests complete the exclusions set up by the DicobWeb and
            ' VendasManutencaoPendente left joins.
            strSQL.Append(" AND DicobWeb.Empresa_dcw IS NULL AND VendasManutencaoPendente.Empresa_vhist IS NULL")
            ' The company code is written as a number and the work code as a quoted literal with
            ' its quotes doubled. The set of rows returned depends on this pair and on the filters
            ' above.
            strSQL.AppendFormat(" AND ContasReceber.Empresa_Prc = {0} AND ContasReceber.Obra_Prc = '{1}' ", empresa, Replace(obra, "'", "''"))

            ' Keeps only installments whose account has no BancoContaUsuarios row for the logged
            ' user. Installments with no bank account at all also pass, since their join columns
            ' are NULL.
            If Me.VisualizarParcela Then
                strSQL.Append(" AND BancoContaUsuarios.Conta_BcoCont IS NULL")
            End If


            ' The filter goes into LIKE unchanged apart from quote doubling. No wildcards are
            ' added: "Ana%" matches names starting with Ana, while "Ana" matches only names equal
            ' to it, under the database collation.
            If Me.FiltroComplementar <> "" Then
                strSQL.Append("   AND Pessoas.Nome_Pes LIKE '" + Replace(Me.FiltroComplementar, "'", "''") + "'")
            End If

            Return strSQL.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps the given return-table name in the inherited field. Subclasses can override this to
    ''' change or validate it.
    ''' </summary>
    Protected Overridable Sub DefinirTabelaRetorno(TabelaRetono As String)
        Me.nomeTabelaRetorno = TabelaRetono
    End Sub

    ''' <summary>
    ''' Returns, without running it, an UPDATE that claims the next batch. The inner SELECT
    ''' TOP(QuantidadeParcelasBuscar) reads unclaimed rows with UPDLOCK and READPAST, so rows locked
    ''' by another session are skipped instead of waited on. The outer UPDATE sets CHAVEPARCELA to 1
    ''' on the same rows and OUTPUT returns them. For example, with a batch size of 500 and 1200
    ''' unclaimed rows, successive runs return 500, 500, 200 and then nothing.
    ''' </summary>
    Public Overrides Function BuscarParcelasDaVenda() As String
        Dim strSQL As New StringBuilder

        Try
            strSQL.AppendFormat("UPDATE TOP({0}) {1} SET {2} = 1 ", Me.QuantidadeParcelasBuscar, Me.NomeTabelaCriada, CHAVEPARCELA)
            ' The key columns come out twice, once from INSERTED and once inside parcelas.*, so a
            ' reader of this result sees duplicate column names.
            strSQL.Append("OUTPUT INSERTED.Empresa_prc, INSERTED.Obra_Prc, INSERTED.NumVend_prc,  INSERTED.NumParc_Prc, INSERTED.Tipo_Prc, INSERTED.NumParcGer_Prc, parcelas.* ")
            strSQL.AppendFormat("FROM {0} AS cr WITH(ROWLOCK, UPDLOCK, READPAST) INNER JOIN ( ", Me.NomeTabelaCriada)
            ' TOP has no ORDER BY, so which unclaimed rows form a batch is up to the database.
            strSQL.AppendFormat("SELECT TOP({0}) Empresa_prc, Obra_Prc, NumVend_prc, Tipo_Prc, NumParc_Prc, ", Me.QuantidadeParcelasBuscar)
            strSQL.Append(" Data_Prc, DataPror_Prc, Valor_PrcVenda, Cliente_Prc, NumParcGer_Prc, ")
            strSQL.Append(" TotParcGrupo_prc, nome_pes, TipoVenda_Ven, IntExt_Ven, Numero_banco, Agencia_banco, Conta_banco, Descricao_sec, ")
            strSQL.Append(" Status_Prc, EmBancoPrc, Origem_Prc, JurosParc_Prc, ComoParc_Prc, IdxReaj_Prc, AmortParc_Prc, BegEndParc_Prc, ")
            strSQL.Append(" DtIdxParc_Prc, DtJurParc_Prc , Cap_Prc, TotParc_Prc, DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, ")
            strSQL.Append(" CapCorrecaoAtr_Prc, CapJuros_Prc, CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, Anexos_Prc, ")
            strSQL.Append(" CapDescontoAntec_Prc, CapTaxaBol_prc, NumCtp_prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, CobrarTxAdm_prc, CobrarImposto_prc, ")
            strSQL.Append(" CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, ValDescontoCusta_prc, CapDescontoCusta_prc, ValDescontoImposto_prc, DataCad_Prc, DtJurosComJuros_Prc, Obs_Prc, DataIniPeriodoAluguel_prc, ")
            strSQL.Append(" CapRepasse_Prc, NumeroBanco_prc, ContaBanco_prc, NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc, ")
            strSQL.Append(" CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_prc, ValorTaxaBol_prc, Adiantamento_Ven, JurContrato_Ven, Data_Ven, Multa_Ven, Juros_Ven, GerarResiduo_Ven, ReajusteAnual_Ven, CarenciaAtraso_Ven, RetroagirIdx_Ven, DataBaseResiduo_Ven, ")
            strSQL.Append(" CorrecaoAtr_Ven, CorrecaoProRata_Ven, CobrarTaxaBol_ven, AniversarioContr_Ven, CobrarJurosRecPosChave_Ven, AntecipaCorrecao_Ven, CarenciaAtrasoCorrecao_Ven, ")
            strSQL.Append(" MultaFracionada_ven, CorrecaoAtrasoPerson_ven, AntecipaJurosLinear_ven, PeriodoMesReajuste_ven, HistLancRec_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CorrecaoCrescente_ven, ObraFiscal_Ven, JurosAnual_ven, ")
            strSQL.Append(" PeriodoMesJuros_ven, AnteciparCorrecaoProxPer_ven, cod_tv, descr_tv, freq_tv, fixo_tv, dia_tv, interv_tv, TipoInt_tv, ")
            strSQL.Append(" TipoCont_tv, inicio_tv, util_tv, AtInat_tv, Anexos_Tv, AntProrr_tv, ValidaFeriado_Obr, Tipo_idx, Empresa_ven, Obra_Ven ")
            strSQL.AppendFormat(" FROM {0} As ContasReceber WITH(ROWLOCK, UPDLOCK, READPAST) ", Me.NomeTabelaCriada)
            ' The flag is tested both inside the subquery and on the updated alias cr. The outer
            ' test means the UPDATE only touches rows that still read 0 at that point.
            strSQL.AppendFormat(" WHERE {0} = 0) AS Parcelas ON cr.Empresa_prc = Parcelas.Empresa_prc AND cr.Obra_Prc = Parcelas.Obra_Prc AND cr.NumVend_prc = Parcelas.NumVend_prc AND cr.NumParc_Prc = Parcelas.NumParc_Prc AND cr.Tipo_Prc = Parcelas.Tipo_Prc AND cr.NumParcGer_Prc = Parcelas.NumParcGer_Prc WHERE cr.{1} = 0 ", CHAVEPARCELA, CHAVEPARCELA)
            Return strSQL.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates the work table and its two indexes. The columns defined here must carry the names
    ''' used by the INSERT in CarregaTabelaTemporaria and by the SELECT in BuscarParcelasDaVenda.
    ''' </summary>
    Public Overrides Sub MontaTabelaTemporaria()

        Dim strSQL As New StringBuilder
        Dim tabelaTemp As New GerTabelaTemporaria

        Try

            ' The flag column is a non-null bit, so every insert must supply it; the loading
            ' SELECT does this with its leading 0.
            tabelaTemp.AddColuna(CHAVEPARCELA, TipoColunaSQL.bit, -1, AceiteColunaSQL.NaoNulo, -1, -1)
            ' The three sale key columns are declared non-null. The later index definitions and
            ' batch joins rely on these key columns.
            tabelaTemp.AddColunaExiste("Empresa_prc", "ContasReceber", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaTemp.AddColunaExiste("Obra_Prc", "ContasReceber", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaTemp.AddColunaExiste("NumVend_prc", "ContasReceber", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaTemp.AddColunaExiste("Tipo_Prc", "ContasReceber", "Tipo_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("NumParc_Prc", "ContasReceber", "NumParc_prc", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("Data_Prc", "ContasReceber", "Data_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DataPror_prc", "ContasReceber", "DataPror_prc", AceiteColunaSQL.Nulo, -1)

            ' Here the third argument differs from the first. The INSERT, the batch SELECT and the
            ' loading query's target all use Valor_PrcVenda, so the third argument is the name
            ' that has to match them.
            tabelaTemp.AddColunaExiste("Valor_Prc", "ContasReceber", "Valor_PrcVenda", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("Cliente_Prc", "ContasReceber", "Cliente_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("NumParcGer_Prc", "ContasReceber", "NumParcGer_prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("TotParcGrupo_prc", "ContasReceber", "TotParcGrupo_prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("nome_pes", "Pessoas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("TipoVenda_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("IntExt_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Numero_banco", "CCorrente", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Agencia_banco", "CCorrente", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Conta_banco", "CCorrente", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Descricao_sec", "SecuritizacaoContrato", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("Status_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("EmBancoPrc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Origem_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("JurosParc_Prc", "ContasReceber", "JurosParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ComoParc_Prc", "ContasReceber", "ComoParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("IdxReaj_Prc", "ContasReceber", "IdxReaj_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("AmortParc_Prc", "ContasReceber", "AmortParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("BegEndParc_Prc", "ContasReceber", "BegEndParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DtIdxParc_Prc", "ContasReceber", "DtIdxParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DtJurParc_Prc", "ContasReceber", "DtJurParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Cap_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("TotParc_Prc", "ContasReceber", "TotParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DtParc_Prc", "ContasReceber", "DtParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ValorResiduo_Prc", "ContasReceber", "ValorResiduo_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("GrupoIdx_Prc", "ContasReceber", "GrupoIdx_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("GrupoParc_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("StatusCbr_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapCorrecaoAtr_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapJuros_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapCorrecao_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapMulta_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapJurosAtr_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapAcrescimo_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapDesconto_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Anexos_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapDescontoAntec_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapTaxaBol_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("NumCtp_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("OrigemCusta_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("CobrarMulta_prc", "ContasReceber", "CobrarMulta_prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarJurosAtr_prc", "ContasReceber", "CobrarJurosAtr_prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarTxAdm_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarImposto_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarCorrecao_prc", "ContasReceber", "CobrarCorrecao_prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarCPMF_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("RepassarLocador_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ValDescontoCusta_prc", "ContasReceber", "ValDescontoCusta_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapDescontoCusta_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ValDescontoImposto_prc", "ContasReceber", "ValDescontoImposto_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DataCad_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DtJurosComJuros_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Obs_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DataIniPeriodoAluguel_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapRepasse_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("NumeroBanco_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ContaBanco_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("NumPcb_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DataSegJuros_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("PorcSegJuros_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CarenciaAtraso_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CarenciaAtrasoCorrecao_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarJurosProRata_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("TipoSeguro_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarJurosProRataPrimeiroMes_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CapDescontoCondicional_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ValorTaxaBol_prc", "ContasReceber", "ValorTaxaBol_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Adiantamento_Ven", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("JurContrato_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Data_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Multa_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Juros_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("GerarResiduo_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ReajusteAnual_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CarenciaAtraso_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("RetroagirIdx_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("DataBaseResiduo_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("CorrecaoAtr_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CorrecaoProRata_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarTaxaBol_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("AniversarioContr_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CobrarJurosRecPosChave_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("AntecipaCorrecao_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CarenciaAtrasoCorrecao_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("MultaFracionada_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CorrecaoAtrasoPerson_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("AntecipaJurosLinear_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("PeriodoMesReajuste_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("HistLancRec_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ZerarCorrecaoNegativa_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("JuroAtrasoMensal_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("CorrecaoCrescente_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("ObraFiscal_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("JurosAnual_ven", "Vendas", "JurosAnual_ven", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("PeriodoMesJuros_ven", "Vendas", "PeriodoMesJuros_ven", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("AnteciparCorrecaoProxPer_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("cod_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("descr_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("freq_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("fixo_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("dia_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("interv_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("TipoInt_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("TipoCont_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("inicio_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("util_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("AtInat_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Anexos_Tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("AntProrr_tv", "TipoVenc", "", AceiteColunaSQL.Nulo, -1)

            tabelaTemp.AddColunaExiste("ValidaFeriado_Obr", "Obras", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Tipo_idx", "Indices", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Empresa_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaTemp.AddColunaExiste("Obra_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)

            ' The table is created before any index. A failure here propagates and the index
            ' statements are never run.
            strSQL.AppendFormat("CREATE TABLE {0}({1})", Me.NomeTabelaCriada, tabelaTemp.RetornaSintaxeSQL())

            Me.Ambiente.ExecuteSQL(strSQL.ToString, 0, 0, True, Nothing)

            strSQL = New StringBuilder
            ' The index name is the table name with "#" removed, so "#Parcelas" gives index
            ' "Parcelas". It is keyed on the flag and includes the sale keys, matching the flag
            ' filters used in counting, deleting and batching.
            strSQL.AppendFormat("CREATE NONCLUSTERED INDEX [{0}] ON [{1}] ", Me.NomeTabelaCriada.Replace("#", ""), Me.NomeTabelaCriada)
            strSQL.AppendFormat("([{0}]) INCLUDE (Empresa_prc, Obra_Prc, NumVend_prc) ", CHAVEPARCELA)
            Me.Ambiente.ExecuteSQL(strSQL.ToString, 0, 0, True, Nothing)

            strSQL = New StringBuilder
            ' The second index appends "2" to the same name so the two cannot collide. It is keyed
            ' on the flag plus the sale keys and includes the other installment keys and both
            ' dates.
            strSQL.AppendFormat("CREATE NONCLUSTERED INDEX [{0}2] ON [{1}] ", Me.NomeTabelaCriada.Replace("#", ""), Me.NomeTabelaCriada)
            strSQL.AppendFormat("([{0}],[Empresa_prc],[Obra_Prc],[NumVend_prc]) ", CHAVEPARCELA)
            strSQL.Append("INCLUDE ([Tipo_Prc],[NumParc_prc],[NumParcGer_prc], ")
            strSQL.Append("         [Data_Prc], [DataPror_prc]) ")
            Me.Ambiente.ExecuteSQL(strSQL.ToString, 0, 0, True, Nothing)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the work table. It runs one INSERT…SELECT per company/work entry stored by
    ''' PreencherParametros, with the shared column list followed by the query from
    ''' MontaConsultaPreencherTabelaTemp. MontaTabelaTemporaria must already have created the table.
    ''' </summary>
    Public Overrides Sub CarregaTabelaTemporaria()
        Dim strSQL As New StringBuilder
        Dim vetorTemp As String()

        Try

            strSQL.AppendFormat("INSERT INTO {0} ", Me.NomeTabelaCriada)
            ' Column order here is the contract with MontaConsultaPreencherTabelaTemp; the first
            ' target is the flag, fed by that query's constant 0.
            strSQL.AppendFormat("({0}, Empresa_prc, Obra_Prc, NumVend_prc, Tipo_Prc, NumParc_Prc, Data_Prc, DataPror_prc, Valor_PrcVenda, ", CHAVEPARCELA)
            strSQL.Append("Cliente_Prc, NumParcGer_Prc, TotParcGrupo_prc, nome_pes, TipoVenda_Ven, IntExt_Ven, Numero_banco, Agencia_banco, ")
            strSQL.Append("Conta_banco, Descricao_sec, Status_Prc, EmBancoPrc, Origem_Prc, JurosParc_Prc, ComoParc_Prc, IdxReaj_Prc, AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, ")
            strSQL.Append("DtJurParc_Prc, Cap_Prc, TotParc_Prc, DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, Anexos_Prc, ")
            strSQL.Append("CapDescontoAntec_Prc, CapTaxaBol_prc, NumCtp_Prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, ValDescontoCusta_prc, ")
            strSQL.Append("CapDescontoCusta_prc, ValDescontoImposto_prc, DataCad_Prc, DtJurosComJuros_Prc, Obs_Prc, DataIniPeriodoAluguel_Prc, CapRepasse_Prc, NumeroBanco_prc, ContaBanco_prc, NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, ")
            strSQL.Append("CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc, CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_Prc, ValorTaxaBol_prc, Adiantamento_Ven, JurContrato_Ven, ")
            strSQL.Append("Data_Ven, Multa_Ven, Juros_Ven, GerarResiduo_Ven, ReajusteAnual_Ven, CarenciaAtraso_Ven, RetroagirIdx_Ven, DataBaseResiduo_Ven, CorrecaoAtr_Ven, CorrecaoProRata_Ven, CobrarTaxaBol_ven, AniversarioContr_Ven, ")
            strSQL.Append("CobrarJurosRecPosChave_ven, AntecipaCorrecao_ven, CarenciaAtrasoCorrecao_ven, MultaFracionada_ven, CorrecaoAtrasoPerson_ven, AntecipaJurosLinear_ven, PeriodoMesReajuste_ven, HistLancRec_ven, ZerarCorrecaoNegativa_ven, ")
            strSQL.Append("JuroAtrasoMensal_ven, CorrecaoCrescente_ven, ObraFiscal_Ven, JurosAnual_ven, PeriodoMesJuros_ven, AnteciparCorrecaoProxPer_ven, cod_tv, descr_tv, freq_tv, fixo_tv, dia_tv, interv_tv, TipoInt_tv, TipoCont_tv, inicio_tv, ")
            strSQL.Append("util_tv, AtInat_tv, Anexos_Tv, AntProrr_tv, ValidaFeriado_Obr, Tipo_idx, Empresa_ven, Obra_ven ) ")

            ' Entries run one after another. If one fails, the exception propagates and the
            ' entries after it are not loaded.
            For Each Empresa_Obra As String In Me.vetorEmpresaObra
                ' "3|OBR" splits into "3" and "OBR". CInt turns "3" into the company code, and the
                ' whole "3|OBR" is also passed on for the pending-maintenance function.
                vetorTemp = Empresa_Obra.Split(CChar("|"))
                Me.Ambiente.ExecuteSQL(strSQL.ToString() + " " + MontaConsultaPreencherTabelaTemp(CInt(vetorTemp(0)), vetorTemp(1), Empresa_Obra), 3600, 0, True, Nothing)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only creates the destination table NomeTabelaDestino; nothing here inserts into it. Several
    ''' columns take their names from calculated-value fields, given as the third argument.
    ''' Cliente_Prc, nome_pes and CorrecaoAtrasoPerson_ven are declared non-null, so whatever fills
    ''' the table must supply them.
    ''' </summary>
    Public Overrides Sub MontaTabelaRetorno()
        Dim strSQL As New StringBuilder
        Dim tabelaDestino As New GerTabelaTemporaria

        Try
            tabelaDestino.AddColunaExiste("Empresa_prc", "ContasReceber", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaDestino.AddColunaExiste("Obra_Prc", "ContasReceber", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaDestino.AddColunaExiste("NumVend_prc", "ContasReceber", "", AceiteColunaSQL.NaoNulo, -1)

            ' These ContasReceberCalc-based columns use the names given as the third argument, as
            ' do ValPrincipal_crc, ValJuroAtraso_crc and Valor_Prc further down.
            tabelaDestino.AddColunaExiste("ValParcela_crc", "ContasReceberCalc", "VlrDescAdiant_prcVenda", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("ValCorrecao_crc", "ContasReceberCalc", "VlCorrecaoEmb_prcVenda", AceiteColunaSQL.Nulo, -1)

            tabelaDestino.AddColunaExiste("Tipo_Prc", "ContasReceber", "Tipo_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("NumParc_Prc", "ContasReceber", "NumParc_prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("NumParcGer_Prc", "ContasReceber", "NumParcGer_prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("TotParc_Prc", "ContasReceber", "TotParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("AmortParc_Prc", "ContasReceber", "AmortParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("GrupoIdx_Prc", "ContasReceber", "GrupoIdx_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("Data_Prc", "ContasReceber", "Data_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("DataPror_Prc", "ContasReceber", "DataPror_prc", AceiteColunaSQL.Nulo, -1)

            tabelaDestino.AddColunaExiste("BegEndParc_Prc", "ContasReceber", "BegEndParc_Prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CobrarMulta_prc", "ContasReceber", "CobrarMulta_prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CobrarCorrecao_prc", "ContasReceber", "CobrarCorrecao_prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CobrarJurosAtr_prc", "ContasReceber", "CobrarJurosAtr_prc", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("ValPrincipal_crc", "ContasReceberCalc", "ValPrincipalReal_PrcVenda", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("ValJuroAtraso_crc", "ContasReceberCalc", "ValJurosReal_PrcVenda", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("Cliente_Prc", "ContasReceber", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaDestino.AddColunaExiste("nome_pes", "Pessoas", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaDestino.AddColunaExiste("Cap_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapCorrecaoAtr_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapJuros_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapCorrecao_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapMulta_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapJurosAtr_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapAcrescimo_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapDesconto_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapDescontoCondicional_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapDescontoAntec_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapTaxaBol_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapDescontoCusta_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("TipoVenda_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("IntExt_Ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("AntecipaJurosLinear_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("PeriodoMesReajuste_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("ZerarCorrecaoNegativa_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("JuroAtrasoMensal_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CapRepasse_Prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)

            tabelaDestino.AddColunaExiste("CorrecaoCrescente_ven", "Vendas", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("TotParcGrupo_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CorrecaoAtrasoPerson_ven", "Vendas", "", AceiteColunaSQL.NaoNulo, -1)
            tabelaDestino.AddColunaExiste("PorcSegJuros_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("DataSegJuros_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CarenciaAtraso_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CarenciaAtrasoCorrecao_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CobrarJurosProRata_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("CobrarJurosProRataPrimeiroMes_prc", "ContasReceber", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("JurosAnual_ven", "Vendas", "JurosAnual_ven", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("PeriodoMesJuros_ven", "Vendas", "PeriodoMesJuros_ven", AceiteColunaSQL.Nulo, -1)


            tabelaDestino.AddColunaExiste("Valor_Prc", "ContasReceber", "VlrDistDescAntecipAVP", AceiteColunaSQL.Nulo, -1)

            tabelaDestino.AddColunaExiste("Numero_banco", "CCorrente", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("Agencia_banco", "CCorrente", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("Conta_banco", "CCorrente", "", AceiteColunaSQL.Nulo, -1)
            tabelaDestino.AddColunaExiste("Descricao_sec", "SecuritizacaoContrato", "", AceiteColunaSQL.Nulo, -1)


            strSQL.AppendFormat("CREATE TABLE {0}({1})", Me.NomeTabelaDestino, tabelaDestino.RetornaSintaxeSQL())

            Me.Ambiente.ExecuteSQL(strSQL.ToString, 0, 0, True, Nothing)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows still at 0, meaning loaded but not yet claimed by any batch. Claimed rows are
    ''' not counted, whether or not their calculation has finished.
    ''' </summary>
    Public Overrides Function QuantidadeParcelasNaoCalculadas() As Integer
        Dim strSql As StringBuilder
        Try
            strSql = New StringBuilder()
            strSql.AppendFormat("Select COUNT(*) As Total FROM {0} WHERE {1} = 0", Me.NomeTabelaCriada, CHAVEPARCELA)

            Dim rs As Recordset = Me.Ambiente.LoadSQL(strSql.ToString, 0, True, Nothing)

            ' COUNT(*) returns one row even for an empty table, so the 0 fallback below only
            ' covers an empty recordset. The value passes through MetodosGerais.Dbl before CInt.
            If Not rs.EOF Then
                Return CInt(MetodosGerais.Dbl(rs.Fields("Total").Value))
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes every claimed row, so only unclaimed rows remain for the next batches and counts.
    ''' The DELETE is retried in a loop, and only failures that are not recognised as deadlocks
    ''' count toward the limit.
    ''' </summary>
    Public Overrides Sub ExcluirParcelasTemporariasJaCalculadas()
        Try
            Dim strSQL As New StringBuilder
            strSQL.AppendFormat("DELETE FROM {0} WHERE {1} = 1", Me.NomeTabelaCriada, CHAVEPARCELA)

            Dim numeroLoop As Integer = 0
            Dim continuarLoop As Boolean = True
            While continuarLoop
                Try
                    Me.Ambiente.ExecuteSQL(strSQL.ToString, 0, 0, True, Nothing)
                    continuarLoop = False
                Catch ex As Exception
                    ' IndexOf returns -1 when "deadlocked" is absent and 0 when the lowercased
                    ' message starts with it; both count as ordinary failures. A message
                    ' containing the word further in leaves the counter unchanged, so such
                    ' failures are retried with no limit.
                    If ex.Message.ToLower().IndexOf("deadlocked") <= 0 Then
                        numeroLoop += 1
                    End If
                    ' The counter passes 3 on the fourth counted failure. For example, four
                    ' non-deadlock errors in a row give counts 1, 2, 3 and 4, and the fourth is
                    ' rethrown to the outer handler.
                    If numeroLoop > 3 Then
                        Throw
                    End If
                End Try
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Factory hook that returns the executor used for this configuration. It passes on the
    ''' calculation controller and the table meant for calculated installments unchanged.
    ''' </summary>
    Public Overrides Function GetExecutorCalculo(_ControladorThreads As CalculoParcela.CalculadorParcela, DtParcelasCalculadas As DataTable) As IExecutorCalculoParcela
        Return New ExecutorCalcCobrancaTercerizada(_ControladorThreads, DtParcelasCalculadas)
    End Function

    ''' <summary>
    ''' Fixed key naming the receivable/received calculation mode used with this configuration.
    ''' </summary>
    Public Overrides Function TipoCalculoReceberRecebida() As String
        Return "ReceberRecebidaSemPilha"
    End Function

    ''' <summary>
    ''' This configuration supplies no DataTable of installments and always returns Nothing; the
    ''' only batch source defined in this class is the SQL text from BuscarParcelasDaVenda.
    ''' </summary>
    Public Overrides Function BuscarDataSetParcelasDaVenda() As DataTable
        Return Nothing
    End Function

    ''' <summary>
    ''' Intentionally does nothing; the count passed in is ignored.
    ''' </summary>
    Public Overrides Sub PreencheQuantidadeTotalParcelasCalculadas(quantidadeParcelasNaoCalculadas As Integer)
        Return
    End Sub

End Class
