' Lists interest-on-construction financial control entries for the banks and accounts a user may
' see, and deletes the sale installments generated when those entries were recognized.
' ConsultarControleFinanceiroJurosObraPorConta builds a single SQL string and loads its rows into
' an EntSaiEmpAplic view. ExcluirParcelaReconhecimentoJurosObra walks the class field
' _listaReconhecimentoFinanceiro, so that list must be filled before the call. Each item passes
' through ExcluirParcelaReconhecimento and ValidarExclusaoParcelaJurosObra. Each rejection in
' ValidarExclusaoParcelaJurosObra, and each deletion or refusal in ExcluirParcelaReconhecimento,
' writes a numeric reason code through GravarLogReconhecimentoControleFinanceiro. The query later
' shows the latest of these codes as Motivo_es.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Gerenciadores
    Partial Public Class GerGestaoDebitoFinanciamento

        ''' <summary>
        ''' Returns the query result, with no rows when limpar is True. Otherwise it keeps only
        ''' control type 11 entries, filtered by the optional account list, date range and the two
        ''' display flags. listaBancoConta is passed to fn_ListEmpBancoConta with ';' as the
        ''' separator. When that list is empty, only bank 104 is queried.
        ''' </summary>
        Public Function ConsultarControleFinanceiroJurosObraPorConta(listaBancoConta As String, dataInicial As String, dataFinal As String,
                                                                    exibeControlesNaoReconhecidos As Boolean, exibeControlesSemVendasLancadas As Boolean,
                                                                    limpar As Boolean, usuario As String) As EntSaiEmpAplic
            Try
                Dim entSaiEmpAplic As New EntSaiEmpAplic
                Dim sql As New System.Text.StringBuilder

                ' The derived table sets ControleJaFoiProcessado_es to 1 when a recognition row
                ' exists. The Motivo subquery keeps, for each entry key, the log row with the
                ' highest Num_lrcf. Motivo_es and DescMotivo_es are blanked when the control is
                ' recognized with code 1 to 5, or when an installment was generated and the code
                ' is outside 1 to 5. Example: recognized, no installment generated, latest code 7
                ' gives Motivo_es 7 and also shows obs_lrcf. The EmpObr join limits rows to
                ' companies linked to the user in ObrUsr. Apostrophes in usuario are doubled
                ' before it is embedded.
                sql.Append(String.Format("SELECT * FROM ( Select EntSaiEmpAplic.Empresa_es, EntSaiEmpAplic.Banco_es, EntSaiEmpAplic.Conta_es, EntSaiEmpAplic.Num_es,
                                           EntSaiEmpAplic.EntSai_es, EntSaiEmpAplic.Data_es, EntSaiEmpAplic.Valor_es, EntSaiEmpAplic.TipoControle_es, Empresas.CGC_emp,
                                           CASE WHEN ReconhecimentoControleFinanceiro.EmpresaEs_rcf Is NULL THEN 0 ELSE 1 END AS ControleJaFoiProcessado_es,
                                           COALESCE(ReconhecimentoControleFinanceiro.ControleFinanceiroReconhecido_rcf, 0) As ControleFinanceiroReconhecido_rcf,
                                           COALESCE(ReconhecimentoControleFinanceiro.VendaParcelaGerada_rcf, 0) AS VendaParcelaGerada_rcf,
                                           ReconhecimentoControleFinanceiro.EmpVendaOrigem_rcf, ReconhecimentoControleFinanceiro.ObraVendaOrigem_rcf,
                                           ReconhecimentoControleFinanceiro.NumVendaOrigem_rcf, ReconhecimentoControleFinanceiro.EmpVendaGerada_rcf,
                                           ReconhecimentoControleFinanceiro.ObraVendaGerada_rcf, ReconhecimentoControleFinanceiro.NumVendaGerada_rcf,
                                           ReconhecimentoControleFinanceiro.TipoParcVendaGerada_rcf, ReconhecimentoControleFinanceiro.NumParcVendaGerada_rcf,
                                           ReconhecimentoControleFinanceiro.NumParcGerVendaGerada, ReconhecimentoControleFinanceiro.UsrCad_rcf,
                                           ReconhecimentoControleFinanceiro.DataCad_rcf, tabObOrig.descr_obr AS descObOrig , tabEmpOrig.Desc_emp AS descEmpOrig,
                                           tabObGerada.descr_obr AS descObGerada, tabEmpGerada.Desc_emp AS descEmpGerada, tabEmpOrig.CGC_emp AS CNPJEmpOrig, 
                                           ReconhecimentoJurosObra.NU_CONTRATO_RJO, EntSaiEmpAplic.ClienteVenda_es, Pessoas.nome_pes, ReconhecimentoJurosObra.Num_RJO, 
                                           CASE WHEN ((ControleFinanceiroReconhecido_rcf = 1 AND (VendaParcelaGerada_rcf = 0 OR VendaParcelaGerada_rcf IS NULL) AND CodMotivo_lrcf IN(7,16,17,18,19,20,21)) OR CodMotivo_lrcf = 21) THEN obs_lrcf ELSE NULL END AS obs_lrcf,
                                           CASE WHEN (ControleFinanceiroReconhecido_rcf = 1 AND CodMotivo_lrcf IN(1,2,3,4,5)) OR (VendaParcelaGerada_rcf = 1 AND CodMotivo_lrcf NOT IN(1,2,3,4,5)) THEN NULL ELSE CodMotivo_lrcf END AS Motivo_es, 
                                           CASE WHEN (ControleFinanceiroReconhecido_rcf = 1 AND CodMotivo_lrcf IN(1,2,3,4,5)) OR (VendaParcelaGerada_rcf = 1 AND CodMotivo_lrcf NOT IN(1,2,3,4,5)) THEN NULL ELSE DescMotivo_lmr END AS DescMotivo_es
                                    FROM EntSaiEmpAplic
                                    INNER JOIN Empresas ON EntSaiEmpAplic.Empresa_es = Empresas.Codigo_emp
                                    LEFT JOIN ReconhecimentoControleFinanceiro
	                                    ON ReconhecimentoControleFinanceiro.EntSaiEs_rcf = EntSaiEmpAplic.EntSai_es 
	                                    AND ReconhecimentoControleFinanceiro.NumEs_rcf = EntSaiEmpAplic.Num_es 
	                                    AND ReconhecimentoControleFinanceiro.ContaEs_rcf = EntSaiEmpAplic.Conta_es 
	                                    AND ReconhecimentoControleFinanceiro.BancoEs_rcf = EntSaiEmpAplic.Banco_es 
	                                    AND ReconhecimentoControleFinanceiro.EmpresaEs_rcf = EntSaiEmpAplic.Empresa_es
                                    LEFT JOIN (SELECT LogReconhecimentoControleFinanceiro.EmpresaEs_lrcf,
					                                    LogReconhecimentoControleFinanceiro.BancoEs_lrcf,
					                                    LogReconhecimentoControleFinanceiro.ContaEs_lrcf,
					                                    LogReconhecimentoControleFinanceiro.NumEs_lrcf,
					                                    LogReconhecimentoControleFinanceiro.EntSaiEs_lrcf,
					                                    LogReconhecimentoControleFinanceiro.CodMotivo_lrcf,
					                                    LogReconhecimentoControleFinanceiro.UsrCad_lrcf,
					                                    LogReconhecimentoControleFinanceiro.DataCad_lrcf,
					                                    LogMotivoReconhecimentoJurosObra.DescMotivo_lmr,
                                                        LogReconhecimentoControleFinanceiro.obs_lrcf
			                                    FROM LogReconhecimentoControleFinanceiro
			                                    INNER JOIN (SELECT MAX(Num_lrcf) AS MaxNum_lrcf
						                                    FROM LogReconhecimentoControleFinanceiro
						                                    GROUP BY EmpresaEs_lrcf, BancoEs_lrcf, ContaEs_lrcf, NumEs_lrcf, EntSaiEs_lrcf) AS MaxNum
			                                    ON Num_lrcf = MaxNum_lrcf
			                                    INNER JOIN LogMotivoReconhecimentoJurosObra
						                                    ON CodMotivo_lmr = CodMotivo_lrcf) AS Motivo
	                                    ON EntSaiEmpAplic.Empresa_es = Motivo.EmpresaEs_lrcf
	                                    AND EntSaiEmpAplic.Banco_es = Motivo.BancoEs_lrcf
	                                    AND EntSaiEmpAplic.Conta_es = Motivo.ContaEs_lrcf
	                                    AND ReconhecimentoControleFinanceiro.NumEs_rcf = Motivo.NumEs_lrcf
	                                    AND ReconhecimentoControleFinanceiro.EntSaiEs_rcf = Motivo.EntSaiEs_lrcf
                                    LEFT JOIN Obras AS tabObOrig
	                                    ON ReconhecimentoControleFinanceiro.EmpVendaOrigem_rcf = tabObOrig.Empresa_obr
	                                    AND ReconhecimentoControleFinanceiro.ObraVendaOrigem_rcf = tabObOrig.cod_obr
                                    LEFT JOIN empresas AS tabEmpOrig
	                                    ON tabEmpOrig.Codigo_emp = tabObOrig.Empresa_obr
                                    LEFT JOIN Obras AS tabObGerada
	                                    ON ReconhecimentoControleFinanceiro.EmpVendaGerada_rcf = tabObGerada.Empresa_obr
	                                    AND ReconhecimentoControleFinanceiro.ObraVendaGerada_rcf = tabObGerada.cod_obr
                                    LEFT JOIN empresas AS tabEmpGerada
	                                    ON tabEmpGerada.Codigo_emp = tabObGerada.Empresa_obr
                                    LEFT JOIN ReconhecimentoJurosObra 
	                                    ON Num_RJO = ReconhecimentoControleFinanceiro.NumRJO_rcf
                                    LEFT JOIN Pessoas ON cod_pes = EntSaiEmpAplic.ClienteVenda_es
                                    INNER JOIN (
												SELECT DISTINCT Emp_uo
												FROM   ObrUsr
												WHERE  ObrUsr.Usr_uo = '{0}'
											    )          AS EmpObr
										ON EntSaiEmpAplic.Empresa_es = EmpObr.Emp_uo", Replace(usuario, "'", "''")))

                ' Appending WHERE 1 = 2 still runs the query, so the caller gets an empty view
                ' with the same columns. Every filter is appended inside the derived table, before
                ' the closing parenthesis added at the end.
                If limpar = True Then
                    sql.Append(" WHERE 1 = 2 ")
                Else

                    If Not String.IsNullOrEmpty(listaBancoConta) Then
                        ' The account join has to come before the WHERE. WHERE 1 = 1, like the
                        ' bank 104 branch, gives the later clauses a WHERE to follow, so each of
                        ' them can start with AND.
                        sql.Append(String.Format(" INNER JOIN fn_ListEmpBancoConta('{0}',';') AS BancoConta
	                                    ON Empresa_es = BancoConta.Empresa
	                                    AND Banco_es = BancoConta.Banco
	                                    AND Conta_es = BancoConta.Conta
                                        WHERE 1 = 1", Replace(listaBancoConta, "'", "''")))
                    Else
                        sql.Append(" WHERE Banco_es = 104 ")
                    End If

                    sql.Append(" AND TipoControle_es = 11")

                    If Not String.IsNullOrEmpty(dataInicial) Then
                        ' DateTime.Parse reads the text with the current culture and throws on
                        ' input it cannot parse. The value is then written month first into the
                        ' SQL literal.
                        sql.Append(String.Format(" AND  Data_es >= '{0}'", DateTime.Parse(dataInicial).ToString("MM/dd/yyyy")))
                    End If

                    If Not String.IsNullOrEmpty(dataFinal) Then
                        sql.Append(String.Format(" AND  Data_es <= '{0}'", DateTime.Parse(dataFinal).ToString("MM/dd/yyyy")))
                    End If

                    ' Because of COALESCE, entries with no recognition row at all also count as
                    ' not recognized.
                    If exibeControlesNaoReconhecidos Then sql.Append(" AND COALESCE(ReconhecimentoControleFinanceiro.ControleFinanceiroReconhecido_rcf, 0) = 0")

                    ' Keeps entries with no generated installment, or whose recognition has no
                    ' generated sale number. Entries with no recognition row also pass.
                    If exibeControlesSemVendasLancadas Then sql.Append(" AND (COALESCE(ReconhecimentoControleFinanceiro.VendaParcelaGerada_rcf, 0) = 0 OR NumVendaGerada_rcf IS NULL) ")

                    ' Hides any entry whose company, bank and account are listed for this user in
                    ' BancoContaUsuarios. Being present in that table excludes the account. NOLOCK
                    ' reads the table without taking shared locks.
                    sql.Append(String.Format(" AND (
                                               NOT EXISTS (
                                                   SELECT BancoContaUsuarios.Banco_BcoCont
                                                   FROM   BancoContaUsuarios WITH(NOLOCK)
                                                   WHERE  Usuario_BcoCont = '{0}'
                                                          AND EntSaiEmpAplic.Empresa_es = BancoContaUsuarios.Empresa_BcoCont
                                                          AND EntSaiEmpAplic.Banco_es = BancoContaUsuarios.Banco_BcoCont
                                                          AND EntSaiEmpAplic.Conta_es = BancoContaUsuarios.Conta_BcoCont
                                               )
                                           ) ", Replace(usuario, "'", "''")))

                End If

                ' Closes the derived table, which SQL Server requires to have an alias. Rows are
                ' sorted by company and account, then by newest date first, then by highest number
                ' first.
                sql.Append(") AS ReconhecimentoJurosObra ORDER BY Empresa_es, Conta_es, Data_es DESC, Num_es DESC ")
                entSaiEmpAplic.loadDefaultView(sql.ToString)

                Return entSaiEmpAplic


            Catch ex As Exception
                ' A bare Throw rethrows the exception with its original stack trace.
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Replaces the field with a copy sorted by Data ascending, so installments are handled
        ''' oldest first. OrderBy keeps the original order for equal dates. An exception on one item
        ''' stops the loop, and items already handled keep their deletions and logs.
        ''' </summary>
        Public Sub ExcluirParcelaReconhecimentoJurosObra()
            _listaReconhecimentoFinanceiro = _listaReconhecimentoFinanceiro.OrderBy(Function(x) x.Data).ToList

            For Each reconhecimentoFinanceiro As DTOReconhecimentoFinanceiro In _listaReconhecimentoFinanceiro
                ExcluirParcelaReconhecimento(reconhecimentoFinanceiro)
            Next
        End Sub
        ''' <summary>
        ''' The checks run in order. If BuscaControleFinanceiroDeSaida returns False, nothing is
        ''' logged here. If validation fails, that function has already logged its own code. After
        ''' that, a received installment logs 10, an installment still to be received is deleted and
        ''' logs 9, and any other case logs 11.
        ''' </summary>
        Private Sub ExcluirParcelaReconhecimento(paramsDto As DTOReconhecimentoFinanceiro)
            Try

                If BuscaControleFinanceiroDeSaida(paramsDto) Then

                    If ValidarExclusaoParcelaJurosObra(paramsDto) Then

                        If Not ParcelaEstaRecebidas(paramsDto) Then

                            If ParcelaEstaAReceber(paramsDto) Then

                                ExcluirParcelaJurosObra(paramsDto)
                                ' The log is written only after ExcluirParcelaJurosObra returns.
                                ' If the deletion throws, no code 9 is recorded.
                                GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 9, ""))

                            Else
                                GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 11, ""))
                            End If

                        Else
                            GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 10, ""))
                        End If
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Runs five checks against the destination sale in a fixed order. The first check that
        ''' fails logs its code, from 16 to 20, and returns False. The installment description is
        ''' saved as the log observation. Codes 16 to 20 are in the list for which the query shows
        ''' obs_lrcf, so this text appears there.
        ''' </summary>
        Private Function ValidarExclusaoParcelaJurosObra(paramsDto As DTOReconhecimentoFinanceiro) As Boolean
            Try

                ' The description is built once and reused as the observation for every rejection
                ' below.
                Dim parcela As New StringBuilder

                parcela.AppendLine("Parcela identificada para exclusão")
                parcela.AppendLine("__________________________________")
                parcela.AppendLine(String.Format("Empresa : {0}", paramsDto.EmpresaVendaDestino))
                parcela.AppendLine(String.Format("Obra : {0}", paramsDto.ObraVendaDestino))
                parcela.AppendLine(String.Format("Venda : {0}", paramsDto.NumeroVendaDestino))
                parcela.AppendLine(String.Format("Tipo da parcela : {0}", paramsDto.TipoParcDestino))
                parcela.AppendLine(String.Format("Nº da parcela : {0}", paramsDto.NumParcDestino))
                parcela.AppendLine(String.Format("Nº geral da parcela : {0}", paramsDto.NumParcGerDestino))
                parcela.AppendLine("__________________________________")

                Dim paramsValidacao As New Talledex.UAU.Comp.DTOParmsVendaHistPendente
                Dim gerVenda As New GerVenda

                paramsValidacao.Empresa = paramsDto.EmpresaVendaDestino
                paramsValidacao.Obra = paramsDto.ObraVendaDestino
                paramsValidacao.NumeroVenda = paramsDto.NumeroVendaDestino
                ' Asks GerVenda for pending history on the destination sale, with TipoValidacao
                ' set to Tudo.
                paramsValidacao.TipoValidacao = Talledex.UAU.Comp.EnTipoValidacao.Tudo

                Dim resultadoValidacao = gerVenda.VendaHistPendente(paramsValidacao)

                ' Pending history blocks deletion unless TipoManutencao is 10, 11 or 12. Example:
                ' Pendente True with TipoManutencao 12 continues to the next check. Pendente True
                ' with TipoManutencao 3 logs 16 and returns False.
                If resultadoValidacao.Pendente AndAlso resultadoValidacao.TipoManutencao <> 12 AndAlso resultadoValidacao.TipoManutencao <> 10 AndAlso resultadoValidacao.TipoManutencao <> 11 Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 16, parcela.ToString))
                    Return False
                End If

                ' This instance is used both for the in-receipt check and for the maintenance
                ' block check.
                Dim gerVendaParcelas As New GerVenda

                If gerVendaParcelas.ConsultarParcelasEmRecebimento(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino) Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 17, parcela.ToString))
                    Return False
                End If

                Dim gerSPC As New GerIntegracaoSPC

                ' An installment of this sale already sent to SPC rejects the deletion with code
                ' 18.
                If gerSPC.ExisteParcelaEnviadaSPC(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino, 0, 0, "", 0) Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 18, parcela.ToString))
                    Return False
                End If

                ' A sale blocked in maintenance rejects the deletion with code 19.
                If gerVendaParcelas.VendaBloqueadaEmManutencao(paramsDto.EmpresaVendaDestino, paramsDto.ObraVendaDestino, paramsDto.NumeroVendaDestino) Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 19, parcela.ToString))
                    Return False
                End If

                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                Dim gerFechamFiscal As New GerFechamFiscal

                ' The closing check uses the current date and paramsDto.Empresa, which is the
                ' control's company and not the destination sale company. Its result replaces the
                ' instance created above. An unsuccessful result logs 20.
                resultado = gerFechamFiscal.FechouCaixaContabil(Date.Now, 1, paramsDto.Empresa, Date.Now, 0, 0, "", True)

                If Not resultado.Sucesso Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsDto, 20, parcela.ToString))
                    Return False
                End If

                ' Reached only when all five checks pass, and no log is written on this path.
                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
