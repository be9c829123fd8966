' Builds and runs SQL for payment processes, each query filtered by company, obra and process
' number, with single quotes in the obra text doubled before they are concatenated. Several
' queries read installments from two sources and join them with UNION: Parc_Proc with Dados_Proc,
' and ContasPagas. One routine spreads an invoice's value across its linked installments in two
' UPDATE passes that must run in order. Other members read configuration and process-parameter
' flags, map assistant options to permission programs and check user access, and load debit
' installments through a shared SELECT prefix. Most methods rethrow exceptions unchanged.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento
    Implements IDisposable

    ''' <summary>
    ''' sqlWhere is appended verbatim after the table name, so the caller must pass the whole clause
    ''' including the WHERE keyword; an empty string deletes every row of ItemProcSi.
    ''' </summary>
    Public Sub EliminarItemProcSI(sqlWhere As String)
        Dim daoSqlClientEntity As New DAL.SqlClientEntity
        Dim strSqlSingle As String

        Try
            strSqlSingle = String.Format("DELETE FROM ItemProcSi {0}", sqlWhere)

            daoSqlClientEntity.ExecuteSql(strSqlSingle)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only builds and returns the SQL text; nothing is executed here. The derived table Dados_Proc
    ''' yields one row per installment from both sources, and items join on process only, so a
    ''' process with 3 installments and 2 items gives 6 joined rows that DISTINCT collapses back to
    ''' 2 when the item columns match.
    ''' </summary>
    Public Function RetornarSqlItensProcesso(codEmpresa As Integer, codObra As String, numeroProcesso As Integer) As String
        Dim strSqlItemProcSi As String

        Try
            ' COALESCE takes the composition's code, NCM, API number and CEST first and falls back
            ' to the input's, because an item code may match either catalog.
            strSqlItemProcSi = "SELECT DISTINCT COALESCE(Composicoes.Cod_comp, InsumosGeral.Cod_ins) as CodInsProc_item, " & vbCrLf &
                               "   QtdeProc_item, ValUnitProc_item, TipoDoc_proc, UnidProc_item, " & vbCrLf &
                               "   COALESCE(Composicoes.NCM_comp, InsumosGeral.NCM_Ins) as NCM, " & vbCrLf &
                               "   COALESCE(Composicoes.NumApi_comp, InsumosGeral.NumApi_ins) AS NumApi, " & vbCrLf &
                               "   COALESCE(CEST_comp, CEST_ins) AS CEST, Contrato_proc, CodMed_Proc, " & vbCrLf &
                               "   Itens_Proc.ItemContProc_Item " & vbCrLf &
                               "FROM (" & vbCrLf

            'Computa processos do cadastro de processos
            strSqlItemProcSi += "      SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_proc, Parc_Proc.Num_Proc, " & vbCrLf &
                                "         Dados_Proc.Contrato_proc, Dados_Proc.TipoDoc_proc, Parc_Proc.NumParc_Proc, Dados_Proc.CodMed_Proc  " & vbCrLf &
                                "      FROM Parc_Proc " & vbCrLf &
                                "      INNER JOIN Dados_Proc " & vbCrLf &
                                "         ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc " & vbCrLf &
                                "         AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc " & vbCrLf &
                                "         AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc " & vbCrLf &
                                "      WHERE Parc_Proc.Empresa_proc = " & CStr(codEmpresa) & vbCrLf &
                                "         AND Parc_Proc.Obra_proc = '" & codObra?.Replace("'", "''") & "' " & vbCrLf &
                                "         AND Parc_Proc.Num_Proc = " & CStr(numeroProcesso) & vbCrLf

            'Computa processos do Baixar Financeiro
            strSqlItemProcSi += "      UNION " & vbCrLf &
                                "      SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_pag, ContasPagas.NumProc_pag, " & vbCrLf &
                                "         ContasPagas.Contrato_Pag, ContasPagas.TipoProc_pag, ContasPagas.NumParc_pag, ContasPagas.CodMed_Pag  " & vbCrLf &
                                "      FROM ContasPagas " & vbCrLf &
                                "      WHERE ContasPagas.Empresa_pag = " & CStr(codEmpresa) & vbCrLf &
                                "         AND ContasPagas.ObraProc_Pag = '" & codObra?.Replace("'", "''") & "'" & vbCrLf &
                                "         AND ContasPagas.NumProc_Pag = " & CStr(numeroProcesso) & vbCrLf &
                                ") AS Dados_Proc " & vbCrLf

            ' Items join on company, obra and process but not on installment number, which is what
            ' multiplies rows per installment; the LEFT JOINs keep items found in neither catalog,
            ' leaving the COALESCE columns NULL.
            strSqlItemProcSi += "INNER JOIN Itens_Proc " & vbCrLf &
                                "   ON Dados_Proc.Empresa_proc = Itens_Proc.Empresa_item " & vbCrLf &
                                "   AND Dados_Proc.Obra_Proc = Itens_Proc.ObraProc_Item " & vbCrLf &
                                "   AND Dados_Proc.Num_proc = Itens_Proc.NumProc_Item " & vbCrLf &
                                " LEFT JOIN InsumosGeral " & vbCrLf &
                                "   ON Itens_Proc.CodInsProc_item = InsumosGeral.Cod_ins " & vbCrLf &
                                " LEFT JOIN Composicoes " & vbCrLf &
                                "   ON Itens_Proc.CodInsProc_item = Composicoes.Cod_comp "

            ' The string ends right after the Composicoes join with no WHERE or terminator, so any
            ' text a caller appends continues that join's ON clause.
            Return strSqlItemProcSi
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns only the contract number, or 0 when neither Dados_Proc nor ContasPagas has a row for
    ''' the process.
    ''' </summary>
    Public Function ConsultarNumeroContratoeMedicao(codEmpresa As Integer, codObra As String, numeroProcesso As Integer) As Integer
        Dim _rsP As New Recordset
        ' The Parc_Proc instance serves only as the executor for this raw SQL through
        ' LoadSqlRecordset.
        Dim _parcProc As New Parc_Proc
        Dim _sql As String
        Dim _Contrato As Integer

        Try
            _Contrato = 0

            ' UNION merges identical contract numbers from both sources into one row; if the
            ' sources disagree, two rows come back and only the first one read is used.
            _sql = "SELECT Contrato_Proc as Contrato " & vbCrLf &
                   " From dados_proc " & vbCrLf &
                   " Where Empresa_Proc = " & CStr(codEmpresa) & vbCrLf &
                   "   AND Obra_Proc = '" & codObra?.Replace("'", "''") & "'" & vbCrLf &
                   "   AND Num_Proc = " & numeroProcesso & vbCrLf &
                   " Union " & vbCrLf &
                   " SELECT Contrato_Pag as Contrato " & vbCrLf &
                   " From ContasPagas " & vbCrLf &
                   " Where Empresa_Pag = " & CStr(codEmpresa) & vbCrLf &
                   "   AND ObraProc_Pag = '" & codObra?.Replace("'", "''") & "'" & vbCrLf &
                   "   AND NumProc_Pag = " & numeroProcesso

            _rsP = _parcProc.LoadSqlRecordset(_sql, Nothing, CommandTypeEnum.Text)

            If Not _rsP.EOF Then
                ' The field is looked up by the alias given in both SELECTs; CInt throws when the
                ' stored contract is NULL.
                _Contrato = CInt(_rsP.Fields.Item("contrato").Value)
            End If

            Return _Contrato
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads the process parameter row by its key and reports whether the freight flag is set.
    ''' </summary>
    Public Function VerificarSeProcessoFrete(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer) As Boolean
        Dim processoFrete As Boolean = False
        Dim _dadosProcParam As New DadosProcParam

        Try
            _dadosProcParam = ConsultarDadosProcParamPorChave(codigoEmpresa, codigoObra, numeroProcesso)

            ' AndAlso short-circuits in this order so that the flag is read only after a row is
            ' known to exist and the column is known not to be NULL; either case yields False.
            If _dadosProcParam.RowCount > 0 AndAlso Not _dadosProcParam.IsColumnNull("Frete_ProcPar") AndAlso _dadosProcParam.Frete_ProcPar Then
                processoFrete = True
            End If

            Return processoFrete
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' True only when the company setting comes back as exactly "1"; any other text gives False.
    ''' </summary>
    Public Function GerarRetencoesPeloValorDaNF(empresa As Short) As Boolean
        Dim _gerConfiguracoesUAU As New GerConfiguracoesUAU

        Try
            If _gerConfiguracoesUAU.ConsultaConfigEmpresa(empresa, "WChkGerarRetencaoNFnoProcesso", "") = "1" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads the setting row for the company and returns True only when its value converts to the
    ''' number 1; no row gives False, and a value CDbl cannot convert throws.
    ''' </summary>
    Public Function NaoPermitirVincDocProcDif(empresa As Short) As Boolean
        Dim _configEmpresa As New ConfigEmpresas
        Dim _gerConfiguracoesUAU As New GerConfiguracoesUAU

        Try
            _configEmpresa = _gerConfiguracoesUAU.ConsultarConfigEmpresaPorChave(empresa, 0, "WNaoVincDocFiscalProcs", 0)

            If _configEmpresa.RowCount > 0 Then
                If CDbl(_configEmpresa.Valor_cfg) = 1 Then
                    Return True
                End If
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Recomputes PorcentParcela_proc, each installment's share of one invoice, in two passes. The
    ''' first sets each share to installment value divided by the invoice total. The second pushes
    ''' the rounding remainder onto the largest share so that the shares add up to exactly 1. For
    ''' installments of 100 and 200, pass one writes 0.333333333333333 and 0.666666666666667.
    ''' </summary>
    Public Sub AtualizarPorcentagemNotFiscProc(empresaNF As Integer, numeroNF As Integer)
        Dim _notasFiscaisEnt As New NotasFiscaisEnt
        Dim _strSql As New StringBuilder

        Try
            'Atualiza porcentagens já existentes
            _strSql.AppendLine("UPDATE Notfisc_Proc ")
            ' Rounding to 15 decimal places is what leaves the small remainder that the second
            ' pass absorbs.
            _strSql.AppendLine("	SET PorcentParcela_proc = ROUND(ValorParc_Proc / TotalProcesso, 15) ")
            _strSql.AppendLine("FROM Notfisc_Proc WITH(NOlOCK) ")
            _strSql.AppendLine("INNER JOIN ( ")
            _strSql.AppendLine("			SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc, Parc_Proc.ValorParc_Proc, ")
            ' The window total is partitioned by company and invoice, not by process, so every
            ' process linked to the same invoice shares one denominator; it is computed after the
            ' type and tax filters, so excluded rows do not count toward it.
            _strSql.AppendLine("				SUM(ValorParc_Proc) OVER (PARTITION BY Notfisc_Proc.Empresa_Proc, Notfisc_Proc.NumNfe_Proc) AS TotalProcesso, NumNfe_Proc ")
            _strSql.AppendLine("			FROM ( ")
            _strSql.AppendLine("					SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc, ")
            _strSql.AppendLine("						Dados_Proc.TipoDoc_Proc AS TipoProcesso, Parc_Proc.ValorParc_Proc ")
            _strSql.AppendLine("					FROM Parc_Proc WITH(NOlOCK) ")
            _strSql.AppendLine("					INNER JOIN Dados_Proc WITH(NOlOCK) ")
            _strSql.AppendLine("						ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc ")
            _strSql.AppendLine("						AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc ")
            _strSql.AppendLine("						AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc ")
            _strSql.AppendLine(String.Format("					WHERE Parc_Proc.Empresa_proc = {0} ", CStr(empresaNF)))
            ' Installments with status 2 are left out of this source; ContasPagas below supplies
            ' the rows kept in the payments table.
            _strSql.AppendLine("                       AND StatusParc_proc <> 2 ")
            _strSql.AppendLine("					UNION ")
            ' UNION, not UNION ALL, drops rows that are identical in both sources, so the same
            ' installment is not counted twice when its values agree.
            _strSql.AppendLine("					SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, TipoProc_Pag, ")
            ' Rebuilds the installment's gross value from its payments as paid amount plus
            ' discount minus surcharge, summed per installment because one installment can have
            ' several payment rows; paid 95 with discount 5 and surcharge 0 gives 100.
            _strSql.AppendLine("						SUM(ValorProc_Pag + descParc_Pag - AcrescParc_Pag) AS ValorParc_pag ")
            _strSql.AppendLine("					FROM ContasPagas WITH(NOlOCK) ")
            _strSql.AppendLine(String.Format("                   WHERE ContasPagas.Empresa_pag = {0} ", CStr(empresaNF)))
            _strSql.AppendLine("				   GROUP BY Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, TipoProc_Pag ")
            _strSql.AppendLine("			) AS Parc_Proc ")
            _strSql.AppendLine("			INNER JOIN Notfisc_Proc WITH(NOlOCK) ")
            _strSql.AppendLine("				ON Notfisc_Proc.Empresa_proc = Parc_Proc.Empresa_proc ")
            _strSql.AppendLine("				AND Notfisc_Proc.Obra_Proc = Parc_Proc.Obra_Proc ")
            _strSql.AppendLine("				AND Notfisc_Proc.Num_Proc = Parc_Proc.Num_Proc ")
            _strSql.AppendLine("				AND Notfisc_Proc.NumParc_Proc = Parc_Proc.NumParc_Proc ")
            _strSql.AppendLine("			INNER JOIN DadosProcParam WITH(NOlOCK) ")
            _strSql.AppendLine("				ON Notfisc_Proc.Empresa_proc = Empresa_ProcPar ")
            _strSql.AppendLine("				AND Notfisc_Proc.Obra_Proc = Obra_ProcPar ")
            _strSql.AppendLine("				AND Notfisc_Proc.Num_Proc = NumProc_ProcPar ")
            ' Only rows whose process type is not 3 and whose tax type is 0 are recomputed; other
            ' rows for the invoice keep their stored percentage, and the second pass still sums
            ' them.
            _strSql.AppendLine("			WHERE (Parc_Proc.TipoProcesso <> 3 AND TipoImposto_ProcPar = 0) ")
            _strSql.AppendLine(String.Format("              AND Notfisc_Proc.Empresa_proc = {0} ", CStr(empresaNF)))
            _strSql.AppendLine(String.Format("              AND Notfisc_Proc.NumNfe_Proc = {0} ", CStr(numeroNF)))
            _strSql.AppendLine(") AS Processos ")
            _strSql.AppendLine("	ON Notfisc_Proc.Empresa_proc = Processos.Empresa_proc ")
            _strSql.AppendLine("	AND Notfisc_Proc.Obra_Proc = Processos.Obra_Proc ")
            _strSql.AppendLine("	AND Notfisc_Proc.Num_Proc = Processos.Num_Proc ")
            _strSql.AppendLine("	AND Notfisc_Proc.NumParc_Proc = Processos.NumParc_Proc ")

            ' This pass must finish before the next one, which sums the percentages written here.
            _notasFiscaisEnt.ExecuteSql(_strSql.ToString())

            'Computa o que faltou para somar 1
            _strSql.Clear()

            ' Second pass: adds 1 minus the invoice's total percentage to a single installment
            ' row, the one with the largest share.
            _strSql.AppendLine("UPDATE Notfisc_Proc ")
            _strSql.AppendLine("	SET PorcentParcela_proc = PorcentParcela_proc + ParcelasDiferenca.ValDiferenca ")
            _strSql.AppendLine("FROM Notfisc_Proc WITH(NOlOCK) ")
            _strSql.AppendLine("INNER JOIN ( ")
            _strSql.AppendLine("			SELECT ParcelasProcesso.Empresa_proc, ParcelasProcesso.Obra_Proc, ParcelasProcesso.Num_Proc, ParcelasProcesso.NumParc_Proc, ")
            ' The remainder covers only rows with a positive percentage; shares of
            ' 0.333333333333333 three times give 0.999999999999999, so 0.000000000000001 is added
            ' to the chosen row.
            _strSql.AppendLine("				1 - SUM(PorcentParcela_proc) AS ValDiferenca ")
            _strSql.AppendLine("			FROM Notfisc_Proc WITH(NOlOCK) ")
            _strSql.AppendLine("			INNER JOIN ( ")
            ' TOP 1 by descending percentage picks the one row that receives the remainder; when
            ' shares tie, which row wins is not fixed by this query.
            _strSql.AppendLine("						SELECT TOP 1 Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, NumNfe_Proc ")
            _strSql.AppendLine("						FROM Notfisc_Proc WITH(NOlOCK) ")
            _strSql.AppendLine(String.Format("						WHERE Empresa_proc = {0} ", CStr(empresaNF)))
            _strSql.AppendLine(String.Format("							AND NumNfe_Proc = {0} ", CStr(numeroNF)))
            _strSql.AppendLine("						ORDER BY PorcentParcela_proc DESC ")
            _strSql.AppendLine("			) AS ParcelasProcesso ")
            ' Joining on company and invoice only, and not on the chosen row's keys, lets the SUM
            ' cover every row of the invoice while GROUP BY still carries the chosen row's keys.
            _strSql.AppendLine("				ON Notfisc_Proc.Empresa_proc = ParcelasProcesso.Empresa_proc ")
            _strSql.AppendLine("				AND Notfisc_Proc.NumNfe_Proc = ParcelasProcesso.NumNfe_Proc ")
            _strSql.AppendLine(String.Format("			WHERE Notfisc_Proc.Empresa_proc = {0} ", CStr(empresaNF)))
            _strSql.AppendLine(String.Format("				AND Notfisc_Proc.NumNfe_Proc = {0} ", CStr(numeroNF)))
            _strSql.AppendLine("				AND PorcentParcela_proc > 0 ")
            _strSql.AppendLine("			GROUP BY ParcelasProcesso.Empresa_proc, ParcelasProcesso.Obra_Proc, ParcelasProcesso.Num_Proc, ParcelasProcesso.NumParc_Proc ")
            ' When the shares already total exactly 1, or the invoice has no rows, no group
            ' survives and nothing is updated.
            _strSql.AppendLine("			HAVING (1 - SUM(PorcentParcela_proc)) <> 0 ")
            _strSql.AppendLine(") AS ParcelasDiferenca ")
            _strSql.AppendLine("	ON Notfisc_Proc.Empresa_proc = ParcelasDiferenca.Empresa_proc ")
            _strSql.AppendLine("	AND Notfisc_Proc.Obra_Proc = ParcelasDiferenca.Obra_Proc ")
            _strSql.AppendLine("	AND Notfisc_Proc.Num_Proc = ParcelasDiferenca.Num_Proc ")
            _strSql.AppendLine("	AND Notfisc_Proc.NumParc_Proc = ParcelasDiferenca.NumParc_Proc ")

            _notasFiscaisEnt.ExecuteSql(_strSql.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Maps the assistant option to a program code and description, then asks the permission
    ''' component whether the login has the SemAcesso level for that program in the given company
    ''' and obra.
    ''' </summary>
    Public Function TestarPermissaoSemAcessoAssistentePagamento(enumPermissao As EnumPermAssistPgto, strLogin As String, empresa As Integer, obra As String) As ResultadoExecucao
        Dim gerPermissoes As New GerPermissoes
        Dim validade As ValidadePermissao
        Dim retorno As New ResultadoExecucao
        Dim builder As New StringBuilder
        Dim codPrograma As String = ""
        Dim descPrograma As String = ""

        Try
            Select Case enumPermissao
                Case EnumPermAssistPgto.pagamentoAvulso
                    codPrograma = "GEASSISTPGTOAVULSO"
                    descPrograma = "solicitação de pagamento avulso de insumos ou composições gerais."
                Case EnumPermAssistPgto.insumoPlanejado
                    codPrograma = "GEASSISTPGTOINSPLAN"
                    descPrograma = "solicitação de pagamento de insumos planejados."
                Case EnumPermAssistPgto.medicao
                    codPrograma = "GEASSISTMEDICAO"
                    descPrograma = "solicitação de medição."
                Case EnumPermAssistPgto.patrimonioVinculado
                    codPrograma = "GEASSISTPGTOPAT"
                    descPrograma = "solicitação de pagamento para patrimônios vinculados ao insumo planejado."
                Case EnumPermAssistPgto.manutencaoPatrimonio
                    codPrograma = "GEASSISTPGTOMNTPAT"
                    descPrograma = "solicitação de pagamento para manutenção de patrimônios."
                Case EnumPermAssistPgto.adiantamentoCaixaObra
                    codPrograma = "GEASSISTADIANTCXOBRA"
                    descPrograma = "solicitação de pagamento para adiantamento de caixa de obra."
                Case EnumPermAssistPgto.adiantamentoComissao
                    codPrograma = "GEASSISTADIANTCOMISSAO"
                    descPrograma = "solicitação de pagamento para adiantamento de comissão."
                Case EnumPermAssistPgto.repasseAluguel
                    codPrograma = "GEASSISTPGTOREPASSE"
                    descPrograma = "solicitação de pagamento para repasse de aluguel."
                Case EnumPermAssistPgto.comissao
                    codPrograma = "GEASSISTPGTOCOMISSAO"
                    descPrograma = "solicitação de pagamento para comissão."
                Case EnumPermAssistPgto.distratoVenda
                    codPrograma = "GEASSISTPGTODISTRATO"
                    descPrograma = "solicitação de pagamento para distrato."
                Case EnumPermAssistPgto.requisaoCompra
                    codPrograma = "GEASSISTPGTOREQCOMPRA"
                    descPrograma = "requisição de compra."
                Case EnumPermAssistPgto.contasTributos
                    codPrograma = "GEASSISTPGTOCONTTRIB"
                    descPrograma = "solicitação de pagamento para contas e tributos."
            End Select

            ' When the program code has no module, the default ResultadoExecucao is returned
            ' without any check.
            If String.IsNullOrEmpty(gerPermissoes.ConsultarModuloDoPrograma(codPrograma)) Then
                'Programa não existe na UAU. Nada deve ser feito
                Return retorno
            End If

            ' Sucesso below copies validade.TemPermissao directly.
            validade = gerPermissoes.UsuarioPossuiPermissao(strLogin, CShort(empresa), obra, codPrograma, EnumPermissaoUAU.SemAcesso)

            ' The denial message is built whether or not permission exists; it names the login,
            ' the action, the program code and the company|obra pair.
            builder.AppendLine($"Usuário(a): {strLogin}")
            builder.AppendLine($"Você não tem permissão para realizar {descPrograma}")
            builder.AppendLine(" ")
            builder.AppendLine($"Entre em contato com o administrador do sistema e solicite sua permissão para o programa: {codPrograma}")
            builder.AppendLine($"na Empresa|Obra: {empresa}|{obra}")

            retorno.Sucesso = validade.TemPermissao
            retorno.Mensagem = builder.ToString

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Turns the assistant's option index 0 to 10 into the value that
    ''' TestarPermissaoSemAcessoAssistentePagamento maps to a program code. Option 5 splits in two:
    ''' opcaoAdiantamento 13 gives adiantamentoCaixaObra and any other value gives
    ''' adiantamentoComissao. An index outside 0 to 10 falls through and returns the enum's zero
    ''' value.
    ''' </summary>
    Public Function RetornarEnumeradorOpacaoSelecionada(opcao As Byte, opcaoAdiantamento As Integer) As EnumPermAssistPgto
        Try
            Select Case opcao
                Case 0
                    Return EnumPermAssistPgto.pagamentoAvulso
                Case 1
                    Return EnumPermAssistPgto.insumoPlanejado
                Case 2
                    Return EnumPermAssistPgto.medicao
                Case 3
                    Return EnumPermAssistPgto.patrimonioVinculado
                Case 4
                    Return EnumPermAssistPgto.manutencaoPatrimonio
                Case 5
                    If opcaoAdiantamento = 13 Then
                        Return EnumPermAssistPgto.adiantamentoCaixaObra
                    End If
                    Return EnumPermAssistPgto.adiantamentoComissao
                Case 6
                    Return EnumPermAssistPgto.repasseAluguel
                Case 7
                    Return EnumPermAssistPgto.comissao
                Case 8
                    Return EnumPermAssistPgto.distratoVenda
                Case 9
                    Return EnumPermAssistPgto.requisaoCompra
                Case 10
                    Return EnumPermAssistPgto.contasTributos
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Returns a SELECT prefix whose text ends inside the Dados_Proc INNER JOIN's ON clause with no
    ''' WHERE, so callers append "AND ..." conditions that become join conditions. It keeps only
    ''' installments with status 0 or 1 and TipoChq_Proc 'Débito Eletrônico'. NULL Grupo_Proc
    ''' becomes '' and NULL CodPesNovoBeneficiario_proc becomes 0.
    ''' </summary>
    Private Function SelectCamposParcProcSQL() As String
        Return vbCrLf +
            "SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc" + vbCrLf +
            "     , Parc_Proc.DtVencParc_Proc, Parc_Proc.DtPagParc_Proc, Parc_Proc.ValorParc_Proc, Parc_Proc.ProvParc_Proc" + vbCrLf +
            "     , Parc_Proc.VlDocFisc_Proc, Parc_Proc.StatusParc_proc, Parc_Proc.banContParc_proc, Parc_Proc.Conta_Proc" + vbCrLf +
            "     , Parc_Proc.tipopagParc_proc, Parc_Proc.PrioParc_Proc, Parc_Proc.UsrConfDt_Proc, Parc_Proc.UsrConfVl_Proc" + vbCrLf +
            "     , Parc_Proc.UsrConfQdade_Proc, Parc_Proc.UsrConfEmiss_Proc, Parc_Proc.Conf_Proc, Parc_Proc.ConfEmissao_Proc" + vbCrLf +
            "     , Parc_Proc.TipoChq_Proc, Parc_Proc.ChqNome_Proc, Parc_Proc.AcrescParc_Proc, Parc_Proc.descParc_Proc" + vbCrLf +
            "     , Parc_Proc.DocEntreg_Proc, Parc_Proc.DataConfDt_Proc, Parc_Proc.DataConfVl_Proc, Parc_Proc.DataConfQdade_Proc" + vbCrLf +
            "     , Parc_Proc.CodigoBarra_Proc, Parc_Proc.StatusBoleto_Proc" + vbCrLf +
            "     , ISNULL(Grupo_Proc, '') AS Grupo_Proc, Parc_Proc.DocFiscal_Proc" + vbCrLf +
            "     , Parc_Proc.ObsPag_Proc, Parc_Proc.ObsEntreg_Proc, Parc_Proc.DtDocFisc_Proc, Parc_Proc.DtEnvio_Proc" + vbCrLf +
            "     , Parc_Proc.AgCedente_Proc, Parc_Proc.CodigoCedente_Proc, Parc_Proc.NossoNumero_Proc, Parc_Proc.ObraFisc_Proc" + vbCrLf +
            "     , Parc_Proc.EndEntr_Proc, Parc_Proc.EndPag_Proc, Parc_Proc.NumReg_Proc, Parc_Proc.HistLanc_Proc" + vbCrLf +
            "     , Parc_Proc.CategMovFin_Proc, Parc_Proc.HistLancPago_Proc, Parc_Proc.ConvenioConta_Proc, Parc_Proc.DataAprovEmissao_proc" + vbCrLf +
            "     , Parc_Proc.UsrAprovEmissao_proc, Parc_Proc.DataInicioCorrecao_Proc, Parc_Proc.IndiceReajuste_proc" + vbCrLf +
            "     , Parc_Proc.EnviadoComoRiscoSacado_proc" + vbCrLf +
            "     , ISNULL(Parc_Proc.CodPesNovoBeneficiario_proc , 0) AS CodPesNovoBeneficiario_proc" + vbCrLf +
            "     , Parc_Proc.PixCopiaCola_Proc, Parc_Proc.PixTxid_Proc" + vbCrLf +
            "     , Dados_Proc.*" + vbCrLf +
            "FROM Parc_Proc" + vbCrLf +
            "INNER JOIN  Dados_Proc" + vbCrLf +
            "   ON  Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc" + vbCrLf +
            "   AND Dados_Proc.Obra_Proc    = Parc_Proc.Obra_Proc" + vbCrLf +
            "   AND Dados_Proc.Num_Proc     = Parc_Proc.Num_Proc" + vbCrLf +
            "   AND Parc_Proc.StatusParc_proc IN (0, 1)" + vbCrLf +
            "   AND Parc_Proc.TipoChq_Proc = 'Débito Eletrônico'" + vbCrLf
    End Function
    Public Function CarregarProcessoNaoEnviado(empresa As Short, obra As String, numProcesso As Integer) As List(Of Dados_ProcInfo)
        Try
            ' Any key out of range returns an empty list without querying; VB's string equality
            ' treats a Nothing obra as equal to String.Empty, so Trim is never reached with
            ' Nothing.
            If empresa < 1 OrElse obra = String.Empty OrElse numProcesso < 1 Then
                Return New List(Of Dados_ProcInfo)
            End If

            ' The Using block disposes the repository on every path, including the early return
            ' inside it.
            Using daoDados_Proc As New Repositorio.Dados_Proc()
                ' The obra is trimmed and uppercased before its quotes are doubled, so the filter
                ' compares the normalized code; these AND lines extend the join condition left
                ' open by SelectCamposParcProcSQL.
                daoDados_Proc.CarregarConsulta($"{SelectCamposParcProcSQL()}
   AND Dados_Proc.Empresa_proc    = {empresa}
   AND Dados_Proc.Obra_Proc       ='{obra.Trim.ToUpper().Replace("'", "''")}'
   AND Dados_Proc.Num_Proc        = {numProcesso};")

                ' The EOF test on the underlying Recordset avoids mapping an empty result;
                ' Distinct removes duplicates according to Dados_ProcInfo's equality.
                If Not CType(daoDados_Proc.DefaultView, Recordset).EOF Then
                    Return daoDados_Proc.GetToList(Of Dados_ProcInfo).Distinct.ToList
                End If
            End Using

            Return New List(Of Dados_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
