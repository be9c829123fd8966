' Builds the SQL that lists a product's units with their details and the SQL that finds owner cost
' postings for a unit, and validates edits to a unit's details or the replacement of its owners.
' ValidarAlteracaoUnidadeDetalhe loads the unit's stored status, then runs the contract-type check
' and the captador check only for the fields that changed. The contract-type check also calls
' ExisteLancamentoCustaImovel, which runs the UNION query built by
' MontarSelectLancamentoCustasDaPersonalizacao. It turns each distinct posting type found into one
' message line. Each validator gathers text in a ResultadoExecucao and sets Sucesso to true only
' when no message was added.
Imports UAU.Comp.GestaoFinanceira
Imports UAU.Comp.UtilsControllers
Imports UAU.Comp.PessoaComp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.GestaoArmazenamentos.Comp
Imports UAU.Comp.ApoioImobiliarioControllers
Imports UAU.Comp.WorkflowControllers
Imports UtilsDicionario

Partial Public Class GerPersonalizacoes
    
    ''' <summary>
    ''' Returns SQL text and does not run it. Empresa and Produto are integers, so they go into the
    ''' WHERE clause without quotes. The login name is the only text value, and its single quotes
    ''' are doubled. Every join is LEFT, so a unit row with no UnidadeDetalhe, price, or address
    ''' still appears, with NULL in those columns. Rows come back ordered by unit number.
    ''' </summary>
    Public Function MontaSelectUnidadesDetalhes(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal usuarioLogado As String, Optional ByVal numPersonIni As Integer = 0, Optional ByVal numPersonFim As Integer = 0) As String
        ' AppendLine ends each fragment with a line break, which keeps the last word of one clause
        ' from running into the first word of the next.
        Dim strSQL As New System.Text.StringBuilder

        Try
            'Declaração do primeiro Join buscando todas as informações da personalização.
            With strSQL
                .AppendLine("SELECT UnidadePer.Empresa_unid, UnidadePer.Obra_unid, UnidadePer.Prod_unid, PrdSrv.Descricao_psc, UnidadePer.NumPer_unid")
                .AppendLine(", UnidadePer.Identificador_unid, UnidadeDetalhe.TipoContrato_udt, cidades.DescUF_cid, UnidadeDetalhe.TipoImovel_Udt")
                .AppendLine(", cidades.Desc_cid, logradouro.Desc_Logr, bairro.Desc_brr, UnidadeDetalhe.ComplEnd_udt, UnidadeDetalhe.ReferEnd_udt")
                ' In SQL Server, string concatenation with a NULL operand gives NULL by default,
                ' so a unit with no building, purpose, responsible person, or captador gets NULL
                ' here, not a dangling " - ".
                .AppendLine(", CAST(UnidadeDetalhe.NumEdf_udt AS VARCHAR) + ' - ' + Edificio.Desc_edf AS Desc_edificio")
                .AppendLine(", CAST(UnidadeDetalhe.NumFin_udt AS VARCHAR) + ' - ' + Finalidade.Descr_fin AS Desc_finalidade")
                .AppendLine(", CAST(UnidadeDetalhe.CodPesRespon_udt AS VARCHAR) + ' - ' + Responsavel.nome_pes AS NomeResponsavel")
                .AppendLine(", CAST(UnidadeDetalhe.CodPesCapta_udt AS VARCHAR) + ' - ' + Captador.nome_pes AS NomeCaptador")
                .AppendLine(", CASE")
                ' For contract types 1, 2, 4 and 5, and for type 0 with status 10, the stored unit
                ' price is used. Otherwise the price is a percentage of the current category
                ' price, rounded to 2 places: PorcentPr_Unid 110 and Valor_cpp 1000 give 1100.00.
                ' If no current category price matched, Valor_cpp is NULL and so is the result.
                .AppendLine("       WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2, 4, 5) THEN UnidadePer.ValPreco_unid")
                .AppendLine("       WHEN UnidadeDetalhe.TipoContrato_udt = 0 AND UnidadePer.Vendido_unid = 10 THEN UnidadePer.ValPreco_unid")
                .AppendLine("       ELSE ROUND((UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp), 2) END  AS PrecoMin")
                .AppendLine(", CASE")
                ' Uses the same three cases as PrecoMin multiplied by Qtde_Unid. In the percentage
                ' case the unit price is rounded before the multiplication, so quantity 3 at 110%
                ' of 333.33 is 3 × 366.66 = 1099.98, not the rounded product of the unrounded
                ' value.
                .AppendLine("       WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2, 4, 5) THEN (UnidadePer.Qtde_Unid * UnidadePer.ValPreco_unid)")
                .AppendLine("       WHEN UnidadeDetalhe.TipoContrato_udt = 0 AND UnidadePer.Vendido_unid = 10 THEN (UnidadePer.Qtde_Unid * UnidadePer.ValPreco_unid)")
                .AppendLine("       ELSE (UnidadePer.Qtde_Unid * (ROUND(UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp, 2))) END  AS ValorTotal")
                ' A NULL retention flag reads as 0. The percentage and instalment columns that
                ' follow are not defaulted and can come back NULL.
                .AppendLine(", COALESCE(UnidadeDetalhe.ReterPrimAluguel_udt, 0) AS ReterPrimAluguel_udt")
                .AppendLine(", UnidadeDetalhe.PorcPrimAluguel_udt, UnidadeDetalhe.QtdeParcPrimAluguel_udt, UnidadeDetalhe.PorcTaxaAdm_udt")
                .AppendLine(", UnidadeDetalhe.ValCondominio_udt, UnidadeDetalhe.DataCapta_udt, UnidadeDetalhe.DiasAlugar_udt")
                ' Adds DiasAlugar_udt days to the captation date: captation on the 1st with 30
                ' days gives the 31st. The result is NULL if either column is NULL.
                .AppendLine(", DATEADD(DAY, UnidadeDetalhe.DiasAlugar_udt, UnidadeDetalhe.DataCapta_udt) AS DtFinalCaptacao")
                .AppendLine(", UnidadeDetalhe.TipoUnidShop_udt, UnidadeDetalhe.NumLojaShop_udt, UnidadeDetalhe.FrenteShop_udt")
                .AppendLine(", UnidadeDetalhe.LarguraShop_udt, UnidadeDetalhe.ProfundShop_udt, UnidadeDetalhe.AreaUtilConstruida_udt")
                .AppendLine(", UnidadeDetalhe.NumFatorLocal_udt, FatorLocalizacaoCrd.Desc_flc, UnidadePer.Vendido_unid")
                ' The "+" joins "CASE" and the first WHEN into one appended line. Status 1 reads
                ' as 'Locada' only for contract types 1, 2 and 5 (type 4 is absent from that list,
                ' unlike the price cases above) and as 'Vendida' for any other type. A status
                ' outside 0–10 has no ELSE and yields NULL.
                .AppendLine(", CASE" +
                            "       WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível'")
                .AppendLine("       WHEN UnidadePer.Vendido_unid = 1 THEN")
                .AppendLine("           CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1, 2, 5) THEN 'Locada' ELSE 'Vendida' END")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 2  THEN 'Reservado'")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 3  THEN 'Proposta' ")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 4  THEN 'Quitado'")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 5  THEN 'Escriturado'")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 6  THEN 'Em venda'")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 7  THEN 'Suspenso'")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 8  THEN 'Fora de venda'")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 9  THEN 'Em acerto'")
                .AppendLine("               WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação'   END AS Descr_status")
                .AppendLine(", UnidadeDetalhe.NumQT_udt, UnidadeDetalhe.Pavimento_udt, UnidadeDetalhe.IdentificacaoOnus_udt, UnidadeDetalhe.ClassificacaoDirecionamento_udt")
                ' UnidadePer is the driving table, and every other table hangs off it or off
                ' UnidadeDetalhe through LEFT JOINs.
                .AppendLine("FROM   UnidadePer")
                .AppendLine("LEFT JOIN UnidadeDetalhe")
                .AppendLine("   ON  UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid")
                .AppendLine("   AND UnidadeDetalhe.Prod_udt    = UnidadePer.Prod_unid")
                .AppendLine("   AND UnidadeDetalhe.NumPer_udt  = UnidadePer.NumPer_unid")
                .AppendLine("LEFT JOIN PrdSrv")
                .AppendLine("   ON  PrdSrv.NumProd_psc = UnidadePer .Prod_unid")
                ' This join works together with the Usr_uo filter at the end. If a unit's obra has
                ' no ObrUsr rows, Usr_uo is NULL and the unit stays. If the obra has rows only for
                ' other users, every joined row is filtered out and the unit disappears. If the
                ' current user has a row, the unit appears once per matching ObrUsr row.
                .AppendLine("LEFT JOIN ObrUsr")
                .AppendLine("   ON Empresa_unid = ObrUsr.Emp_uo")
                .AppendLine("   AND Obra_unid   = ObrUsr.Obr_uo")
                ' The address chain goes from UnidadeDetalhe to LogBairro, then to Logradouro and
                ' Bairro, then from Bairro to Cidades. Several of these ON clauses use unqualified
                ' column names, so each name must stay unique across the joined tables or the
                ' query becomes ambiguous.
                .AppendLine("LEFT JOIN LogBairro")
                .AppendLine("   ON  UnidadeDetalhe.NumBrrLogBrr_udt  = LogBairro.NumBrr_logBrr")
                .AppendLine("   AND UnidadeDetalhe.NumLogrLogBrr_udt = LogBairro.NumLogr_logBrr")
                .AppendLine("LEFT JOIN Logradouro")
                .AppendLine("   ON  Num_logr = NumLogr_logBrr")
                .AppendLine("LEFT JOIN Bairro")
                .AppendLine("   ON  Num_brr = NumBrr_logBrr")
                .AppendLine("LEFT JOIN Cidades")
                .AppendLine("   ON  Num_cid = NumCid_brr")
                .AppendLine("LEFT JOIN Finalidade")
                .AppendLine("   ON  Num_fin = NumFin_udt")
                .AppendLine("LEFT JOIN Edificio")
                .AppendLine("   ON  Num_edf = NumEdf_udt")
                .AppendLine("LEFT JOIN Pessoas Captador")
                .AppendLine("   ON  Captador.Cod_pes = CodPesCapta_udt")
                .AppendLine("LEFT JOIN Pessoas Responsavel")
                .AppendLine("   ON  Responsavel.Cod_pes = CodPesRespon_udt")
                ' TabValMin keeps, for each company, product and category code, the price rows
                ' dated on the latest Data_cpp that is not after GETDATE(). With rows dated in
                ' January, March and a future date, only March survives. The future row fails
                ' because the HAVING maximum is computed only over rows up to now. If two rows
                ' share that latest date, both survive and the unit is returned once per row.
                .AppendLine("LEFT JOIN (")
                .AppendLine("               SELECT Empresa_cpp, Codigo_cpp, NumProd_cpp, Valor_cpp, Data_cpp")
                .AppendLine("               FROM   CategoriasPrecoProd")
                .AppendLine("               WHERE  EXISTS (")
                .AppendLine("                                   SELECT Codigo_cpp")
                .AppendLine("                                   FROM   CategoriasPrecoProd AS CatPre")
                .AppendLine("                                   WHERE  (CatPre.Data_cpp <= GETDATE())")
                .AppendLine("                                   AND CategoriasPrecoProd.Codigo_cpp = CatPre.Codigo_cpp")
                .AppendLine("                                   AND CategoriasPrecoProd.NumProd_cpp = CatPre.NumProd_cpp")
                .AppendLine("                                   AND CategoriasPrecoProd.Empresa_cpp = CatPre.Empresa_cpp")
                .AppendLine("                                   GROUP BY Codigo_cpp")
                .AppendLine("                                   HAVING MAX(Data_cpp) = CategoriasPrecoProd.Data_cpp")
                .AppendLine("                              )")
                .AppendLine("           )      AS TabValMin")
                ' A unit is matched to its price category through codigo_unid, together with
                ' product and company.
                .AppendLine("   ON  UnidadePer.codigo_unid  = TabValMin.codigo_cpp")
                .AppendLine("   AND UnidadePer.Prod_unid    = TabValMin.NumProd_cpp")
                .AppendLine("   AND UnidadePer.Empresa_unid = TabValMin.Empresa_cpp")
                ' The location factor is looked up by company and by the factor number stored on
                ' the unit detail, so units with no detail get no factor description.
                .AppendLine("LEFT JOIN FatorLocalizacaoCrd")
                .AppendLine("   ON  FatorLocalizacaoCrd.Empresa_flc = UnidadePer.Empresa_unid")
                .AppendLine("   AND FatorLocalizacaoCrd.Num_flc = UnidadeDetalhe.NumFatorLocal_udt")
                ' String.Format writes the integer directly into the SQL text, which is why only
                ' numeric keys are placed here.
                .AppendLine(String.Format("WHERE  UnidadePer.Empresa_unid = {0}", Empresa))
                .AppendLine(String.Format("   AND UnidadePer.Prod_unid    = {0}", Produto))

                'Verifica se foi informado um range de personalizações.
                If numPersonIni > 0 Or numPersonFim > 0 Then
                    ' A BETWEEN range needs both ends, with the end not below the start. Any other
                    ' pair that has a start falls to the open ">=" branch, so ini 10 with fim 5
                    ' returns every unit from 10 up. An end alone gives "<=". Values of
                    ' zero or less count as not given.
                    If numPersonIni > 0 And numPersonFim >= numPersonIni Then
                        'Verifica se foi informado um início e um fim. Caso sim, realiza busca por between.
                        .AppendLine(String.Format("   AND UnidadePer.NumPer_unid BETWEEN {0} AND {1}", numPersonIni, numPersonFim))
                    ElseIf numPersonIni > 0 Then
                        'Caso só seja informada a personalização inicial, realiza busca a partir dessa personalização.
                        .AppendLine(String.Format("   AND UnidadePer.NumPer_unid >= {0}", numPersonIni))
                    Else
                        'Caso somente a personalização final seja inserida, buscará até o número da personalização informada.
                        .AppendLine(String.Format("   AND UnidadePer.NumPer_unid <= {0}", numPersonFim))
                    End If
                End If

                ' Doubling single quotes keeps a name such as O'Neil inside one SQL literal,
                ' written as 'O''Neil'. This condition must come after the optional range so that
                ' every fragment joins with AND.
                .AppendLine(String.Format("   AND ((Usr_uo = '{0}') OR (Usr_uo IS NULL))", Replace(usuarioLogado, "'", "''")))
                ' Ordering by unit number gives callers a stable sequence matching the range
                ' filter above.
                .AppendLine("ORDER BY UnidadePer.NumPer_unid")
            End With

            ' The function's result is the accumulated text. Nothing is executed here.
            MontaSelectUnidadesDetalhes = strSQL.ToString
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Valida se o Tipo de Contrato da Personalização pode ser alterado.
    ''' </summary>
    ''' <param name="InfoNova"></param>
    ''' <param name="InfoAntiga"></param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ValidarAlteracaoUnidadeDetalhe(InfoNova As UnidadeDetalheInfo, InfoAntiga As UnidadeDetalheInfo) As ResultadoExecucao
        ' The New instance is immediately replaced by the result of ConsultarUnidadePerPorChave,
        ' looked up with the old record's keys. Its Vendido_unid is the status that drives both
        ' the contract-type check and the captador check.
        Dim objUnidadePer As New UnidadePer
        Dim objResultado As New ResultadoExecucao
        Dim objResultadoTipoContrato As New ResultadoExecucao

        Try

            'Consultar Unidade Per
            objUnidadePer = ConsultarUnidadePerPorChave(InfoAntiga.Empresa_udt, InfoAntiga.Prod_udt, InfoAntiga.NumPer_udt)

            'Validar Custa de Imóveis
            If InfoNova.TipoContrato_udt.Equals(InfoAntiga.TipoContrato_udt) = False Then

                'Validar Tipo de Contrato
                objResultadoTipoContrato = ValidaAlteracaoTipoContrato(InfoAntiga.Empresa_udt, InfoAntiga.Prod_udt, InfoAntiga.NumPer_udt, CType(objUnidadePer.Vendido_unid, EnumStatusUnidade))
                ' A failed check adds its text to the combined result. The sub-result's message is
                ' then cleared, because the same variable is reused for the captador check below.
                If objResultadoTipoContrato.Sucesso = False Then
                    objResultado.AddMensagem(objResultadoTipoContrato.Mensagem)
                    objResultadoTipoContrato.LimparMensagem()
                End If

            End If

            'Validar Captador
            Dim idCaptadorNovo As Integer = If(InfoNova.IsColumnNull("CodPesCapta_udt"), 0, InfoNova.CodPesCapta_udt)
            ' A NULL captador counts as 0 on either side, so NULL to NULL is not a change, while
            ' NULL to 5 is a change and triggers the status check.
            Dim idCaptadorAntigo As Integer = If(InfoAntiga.IsColumnNull("CodPesCapta_udt"), 0, InfoAntiga.CodPesCapta_udt)
            If idCaptadorNovo <> idCaptadorAntigo Then

                ' The captador rule depends only on the unit's status. The outcome again lands in
                ' the shared variable, and only its message is carried over.
                objResultadoTipoContrato = ValidaAlteracaoCaptador(CType(objUnidadePer.Vendido_unid, EnumStatusUnidade))
                If objResultadoTipoContrato.Sucesso = False Then
                    objResultado.AddMensagem(objResultadoTipoContrato.Mensagem)
                    objResultadoTipoContrato.LimparMensagem()
                End If

            End If

            'Alterando Objeto de Resultado
            objResultado.Sucesso = String.IsNullOrEmpty(objResultado.Mensagem)

            'Retornando valor
            ValidarAlteracaoUnidadeDetalhe = objResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Valida se o Tipo de Contrato da Personalização pode ser alterado.
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Produto"></param>
    ''' <param name="Personalizacao"></param>
    ''' <param name="StatusPersonalizacao"></param>
    ''' <returns></returns>
    Public Function ValidaAlteracaoTipoContrato(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, ByVal StatusPersonalizacao As EnumStatusUnidade) As ResultadoExecucao
        ' Both the status rule and the cost-posting rule are always evaluated, so a caller can
        ' receive both blocking messages in one result.
        Dim obj As New ResultadoExecucao
        Dim objResultado As New ResultadoExecucao

        'Setando Objeto de Retorno
        obj.Sucesso = True

        Try

            'Validar Status da Personalização
            If PodeAlterarTipoContratoPorStatusPersonalizacao(StatusPersonalizacao) = False Then
                ' This lists the blocked statuses for the user. The actual decision comes only
                ' from the allow-list in PodeAlterarTipoContratoPorStatusPersonalizacao, so the
                ' two must be kept in step by hand.
                obj.AddMensagem("Não é permitido alterar o Tipo de contrato da personalização quando seu status for:" & vbCrLf &
                                " 1 - Vendido" & vbCrLf &
                                " 3 - Proposta" & vbCrLf &
                                " 4 - Quitado" & vbCrLf &
                                " 5 - Escriturado" & vbCrLf &
                                " 6 - Em venda" & vbCrLf &
                                " 9 - Em acerto" & vbCrLf &
                                "10 - Dação")
            End If

            'Validar Lancamento Custa Imóveis
            objResultado = ExisteLancamentoCustaImovel(Empresa, Produto, Personalizacao)
            ' Here Sucesso True means "postings were found", which is the opposite of passing. A
            ' hit becomes a blocking message, followed by the type lines that
            ' ExisteLancamentoCustaImovel built.
            If objResultado.Sucesso = True Then
                obj.AddMensagem("Não é possível alterar o tipo de contrato, pois existe(m) repasse(s) previsto/pago/aberto:" & vbCrLf & objResultado.Mensagem)
            End If

            'Alterando Objeto de Resultado
            obj.Sucesso = String.IsNullOrEmpty(obj.Mensagem)

            'Retornando valor
            ValidaAlteracaoTipoContrato = obj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is an allow-list: only Disponivel, Reservado, Suspenso and ForadeVenda return True. Any
    ''' other enum value, including one added later, returns False and blocks the change.
    ''' </summary>
    Private Function PodeAlterarTipoContratoPorStatusPersonalizacao(StatusPersonalizacao As EnumStatusUnidade) As Boolean
        Return StatusPersonalizacao.Equals(EnumStatusUnidade.Disponivel) OrElse
            StatusPersonalizacao.Equals(EnumStatusUnidade.Reservado) OrElse
            StatusPersonalizacao.Equals(EnumStatusUnidade.Suspenso) OrElse
            StatusPersonalizacao.Equals(EnumStatusUnidade.ForadeVenda)
    End Function

    ''' <summary>
    '''     Verifica Lancamento Custa Imóveis
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Produto"></param>
    ''' <param name="Personalizacao"></param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ExisteLancamentoCustaImovel(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer) As ResultadoExecucao
        ' Reports whether the unit has any owner cost posting. Sucesso is True when at least one
        ' row exists, so it signals "found", not "valid". The message gets one line for each
        ' distinct TipoLanc returned.
        Dim objRecordSet As New UAUADODB.Recordset
        Dim objUnidadeDetalhe As New UnidadeDetalhe
        Dim objResultado As New ResultadoExecucao

        Try

            'Select
            With objUnidadeDetalhe
                ' The query text is built from the three integer keys and run through the
                ' UnidadeDetalhe data object.
                objRecordSet = .LoadSqlRecordset(MontarSelectLancamentoCustasDaPersonalizacao(Empresa, Produto, Personalizacao))
                ' Sucesso is decided before the loop, from whether the recordset has any row at
                ' all.
                objResultado.Sucesso = (objRecordSet.EOF = False)

                While objRecordSet.EOF = False
                    ' Each TipoLanc is compared with the GerCustas posting-type enum members to
                    ' choose a label. A value matching no Case adds nothing, yet Sucesso is
                    ' already True. Because the query uses DISTINCT, each label appears at most
                    ' once.
                    Select Case objRecordSet.Fields("TipoLanc").Value
                        Case GerCustas.EnumTipoLancamentoCustas.LancamentoNoContrato : objResultado.AddMensagem(" - Lançamento no contrato")
                        Case GerCustas.EnumTipoLancamentoCustas.DescontoDeCusta : objResultado.AddMensagem(" - Desconto de custa")
                        Case GerCustas.EnumTipoLancamentoCustas.LancamentoNoImovel : objResultado.AddMensagem(" - Lançamento no imóvel")
                        Case GerCustas.EnumTipoLancamentoCustas.LancamentoDeRetencaoDeAluguel : objResultado.AddMensagem(" - Lançamento de retenção de aluguel")
                    End Select
                    ' Without MoveNext the EOF test never changes and the loop never ends.
                    objRecordSet.MoveNext()
                End While

            End With

            'Retornando Resultado
            ExisteLancamentoCustaImovel = objResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Verifica Lancamento Custa Imóveis
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Produto"></param>
    ''' <param name="Personalizacao"></param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ExisteLancamentoCustaImovel(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, strCodProp As String) As ResultadoExecucao
        ' This overload narrows the check to one owner code by using the four-argument query
        ' builder. It passes Nothing and a command-type value to LoadSqlRecordset, then reads
        ' TipoLanc exactly as the three-argument overload does.
        Dim objRecordSet As New UAUADODB.Recordset
        Dim objUnidadeDetalhe As New UnidadeDetalhe
        Dim objResultado As New ResultadoExecucao

        Try

            'Select
            With objUnidadeDetalhe
                objRecordSet = .LoadSqlRecordset(MontarSelectLancamentoCustasDaPersonalizacao(Empresa, Produto, Personalizacao, strCodProp), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                objResultado.Sucesso = (objRecordSet.EOF = False)

                While objRecordSet.EOF = False
                    Select Case objRecordSet.Fields("TipoLanc").Value
                        Case GerCustas.EnumTipoLancamentoCustas.LancamentoNoContrato : objResultado.AddMensagem(" - Lançamento no contrato")
                        Case GerCustas.EnumTipoLancamentoCustas.DescontoDeCusta : objResultado.AddMensagem(" - Desconto de custa")
                        Case GerCustas.EnumTipoLancamentoCustas.LancamentoNoImovel : objResultado.AddMensagem(" - Lançamento no imóvel")
                        Case GerCustas.EnumTipoLancamentoCustas.LancamentoDeRetencaoDeAluguel : objResultado.AddMensagem(" - Lançamento de retenção de aluguel")
                    End Select
                    objRecordSet.MoveNext()
                End While

            End With

            'Retornando Resultado
            ExisteLancamentoCustaImovel = objResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Monta SQL para buscar lancamento de custa imovei
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Produto"></param>
    ''' <param name="Personalizacao"></param>
    ''' <returns></returns>
    Public Function MontarSelectLancamentoCustasDaPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer) As String
        ' Wraps a five-part UNION in a derived table that reuses the name
        ' CustasProprietarioDivisao. Because of that alias, the owner overloads can append
        ' conditions on CustasProprietarioDivisao.CodPes_cpd. The text ends right after the WHERE
        ' conditions, with no ORDER BY, so appending " AND ..." stays valid.
        Dim strSQL As New System.Text.StringBuilder

        Try
            'Setando Objeto de Retorno
            With strSQL

                ' Both receivable sources are tagged 0, discounts 1, property costs 2 and
                ' retentions 3. UNION removes duplicate rows, and the outer DISTINCT reduces the
                ' result to one row per tag. A unit with two receivable rows and one retention
                ' returns just 0 and 3.
                .Append("   SELECT DISTINCT TipoLanc FROM (  " & vbCrLf &
                        "      SELECT 0 AS TipoLanc, Num_cpd, Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd  " & vbCrLf &
                        "      FROM CustasProprietarioDivisao  " & vbCrLf &
                        "      INNER JOIN CustasProprietarioContasReceber  " & vbCrLf &
                        "         ON CustasProprietarioDivisao.Empresa_cpd = CustasProprietarioContasReceber.EmpresaCpd_cpcr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Prod_cpd   = CustasProprietarioContasReceber.ProdCpd_cpcr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.NumPer_cpd = CustasProprietarioContasReceber.NumPerCpd_cpcr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.CodPes_cpd = CustasProprietarioContasReceber.CodPesCpd_cpcr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Num_cpd    = CustasProprietarioContasReceber.NumCpd_cpcr  " & vbCrLf &
                        "      UNION  " & vbCrLf &
                        "      SELECT 0 AS TipoLanc, Num_cpd, Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd  " & vbCrLf &
                        "      FROM CustasProprietarioDivisao  " & vbCrLf &
                        "      INNER JOIN CustaProprietarioRecebPtoDiv  " & vbCrLf &
                        "         ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioRecebPtoDiv.EmpresaCpd_cprd  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Prod_cpd   = CustaProprietarioRecebPtoDiv.ProdCpd_cprd  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioRecebPtoDiv.NumPerCpd_cprd  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioRecebPtoDiv.CodPesCpd_cprd  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Num_cpd    = CustaProprietarioRecebPtoDiv.NumCpd_cprd  " & vbCrLf &
                        "      UNION  " & vbCrLf &
                        "      SELECT 1 AS TipoLanc, Num_cpd, Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd  " & vbCrLf &
                        "      FROM CustasProprietarioDivisao  " & vbCrLf &
                        "      INNER JOIN CustasProprietarioDesconto  " & vbCrLf &
                        "         ON CustasProprietarioDivisao.Empresa_cpd = CustasProprietarioDesconto.EmpresaCpd_cpds  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Prod_cpd   = CustasProprietarioDesconto.ProdCpd_cpds  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.NumPer_cpd = CustasProprietarioDesconto.NumPerCpd_cpds  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.CodPes_cpd = CustasProprietarioDesconto.CodPesCpd_cpds  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Num_cpd    = CustasProprietarioDesconto.NumCpd_cpds  " & vbCrLf &
                        "      UNION  " & vbCrLf &
                        "      SELECT 2 AS TipoLanc, Num_cpd, Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd  " & vbCrLf &
                        "      FROM CustasProprietarioDivisao  " & vbCrLf &
                        "      INNER JOIN CustaProprietarioCustaImovel  " & vbCrLf &
                        "         ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioCustaImovel.Empresa_cpci  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Prod_cpd   = CustaProprietarioCustaImovel.Prod_cpci  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioCustaImovel.NumPer_cpci  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioCustaImovel.CodPesCpd_cpci  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Num_cpd    = CustaProprietarioCustaImovel.NumCpd_cpci  " & vbCrLf &
                        "      UNION  " & vbCrLf &
                        "      SELECT 3 AS TipoLanc, Num_cpd, Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd  " & vbCrLf &
                        "      FROM CustasProprietarioDivisao  " & vbCrLf &
                        "      INNER JOIN CustasProprietarioRetencao  " & vbCrLf &
                        "         ON CustasProprietarioDivisao.Empresa_cpd = CustasProprietarioRetencao.EmpresaCpd_cpr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Prod_cpd   = CustasProprietarioRetencao.ProdCpd_cpr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.NumPer_cpd = CustasProprietarioRetencao.NumPerCpd_cpr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.CodPes_cpd = CustasProprietarioRetencao.CodPesCpd_cpr  " & vbCrLf &
                        "         AND CustasProprietarioDivisao.Num_cpd    = CustasProprietarioRetencao.NumCpd_cpr  " & vbCrLf &
                        "   ) AS CustasProprietarioDivisao  " & vbCrLf &
                        "   WHERE CustasProprietarioDivisao.Empresa_cpd = " & Empresa & vbCrLf &
                        "      AND CustasProprietarioDivisao.Prod_cpd   = " & Produto & vbCrLf &
                        "      AND CustasProprietarioDivisao.NumPer_cpd = " & Personalizacao & vbCrLf)

            End With

            'Retornando Resultado
            MontarSelectLancamentoCustasDaPersonalizacao = strSQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Monta SQL para buscar lancamento de custa imovei
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Produto"></param>
    ''' <param name="Personalizacao"></param>
    ''' <returns></returns>
    Public Function MontarSelectLancamentoCustasDaPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, strCodProp As String) As String
        ' Narrows the base query to one owner. The owner code arrives as text, so it is quoted,
        ' with embedded single quotes doubled.
        Dim strSQL As New System.Text.StringBuilder

        Try
            'Setando Objeto de Retorno
            With strSQL
                ' Reuses the three-argument builder so the union and key filters stay defined in
                ' one place.
                .Append(MontarSelectLancamentoCustasDaPersonalizacao(Empresa, Produto, Personalizacao) & vbCrLf)
                ' The AND is appended after the base WHERE, which works only while the base text
                ' has no trailing clause such as ORDER BY or GROUP BY.
                .Append("AND CustasProprietarioDivisao.CodPes_cpd = '" & Replace(strCodProp, "'", "''") & "'" & vbCrLf)
            End With

            'Retornando Resultado
            MontarSelectLancamentoCustasDaPersonalizacao = strSQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Monta SQL para buscar lancamento de custa imovei para um proprietario
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Produto"></param>
    ''' <param name="Personalizacao"></param>
    ''' <returns></returns>
    Public Function MontarSelectLancamentoCustasParaProprietarioDaPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, ByVal Proprietario As Integer) As String
        ' Same narrowing as the string overload, but the owner is an integer and is appended
        ' unquoted. The leading space separates it from the base text.
        Dim strSQL As New System.Text.StringBuilder

        Try
            'Setando Objeto de Retorno
            With strSQL
                .Append(MontarSelectLancamentoCustasDaPersonalizacao(Empresa, Produto, Personalizacao))
                .Append(" AND CustasProprietarioDivisao.CodPes_cpd = " & Proprietario)
            End With

            'Retornando Resultado
            MontarSelectLancamentoCustasParaProprietarioDaPersonalizacao = strSQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Valida se o captador da Personalização pode ser alterado.
    ''' </summary>
    ''' <param name="StatusPersonalizacao"></param>
    ''' <returns></returns>
    Public Function ValidaAlteracaoCaptador(ByVal StatusPersonalizacao As EnumStatusUnidade) As ResultadoExecucao
        ' Unlike the contract-type check, this rule looks only at the status. No cost postings are
        ' consulted.
        Dim obj As New ResultadoExecucao

        'Setando Objeto de Retorno
        obj.Sucesso = True

        Try

            'Validar Status da Personalização
            If PodeAlterarCaptadorPorStatusPersonalizacao(StatusPersonalizacao) = False Then
                ' The displayed list is informational. The decision comes from
                ' PodeAlterarCaptadorPorStatusPersonalizacao's allow-list, which must be updated
                ' alongside this text.
                obj.AddMensagem("Não é permitido alterar o captador da personalização quando seu status for:" & vbCrLf &
                                "1 - Vendido" & vbCrLf &
                                "4 - Quitado" & vbCrLf &
                                "5 - Escriturado" & vbCrLf &
                                "6 - Em venda" & vbCrLf &
                                "9 - Em acerto")
            End If

            'Alterando Objeto de Resultado
            obj.Sucesso = String.IsNullOrEmpty(obj.Mensagem)

            'Retornando valor
            ValidaAlteracaoCaptador = obj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This allow-list contains the four statuses permitted for a contract-type change plus
    ''' Proposta and Dacao. Any other status value returns False.
    ''' </summary>
    Private Function PodeAlterarCaptadorPorStatusPersonalizacao(StatusPersonalizacao As EnumStatusUnidade) As Boolean
        Return StatusPersonalizacao.Equals(EnumStatusUnidade.Disponivel) OrElse
           StatusPersonalizacao.Equals(EnumStatusUnidade.Reservado) OrElse
           StatusPersonalizacao.Equals(EnumStatusUnidade.Proposta) OrElse
           StatusPersonalizacao.Equals(EnumStatusUnidade.Suspenso) OrElse
           StatusPersonalizacao.Equals(EnumStatusUnidade.ForadeVenda) OrElse
           StatusPersonalizacao.Equals(EnumStatusUnidade.Dacao)
    End Function

    ''' <summary>
    '''     Valida se a Personalização pode ser substituído o proprietário
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Produto"></param>
    ''' <param name="Personalizacao"></param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ValidarSubstituicaoProprietario(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer) As ResultadoExecucao
        ' Walks every owner of the unit and asks PodeExcluirProprietarioImovel whether that owner
        ' can be removed. Each blocked owner adds a header line and the detail text, and any block
        ' sets Sucesso to False. A unit with no owners never enters the loop and returns Sucesso
        ' True with no message.
        Dim objResultado As New ResultadoExecucao
        Dim objRetorno1 As New ResultadoExecucao
        Dim objUnidadeProprietario As New UnidadeProprietario

        Try

            'Buscar Proprietario
            objUnidadeProprietario = BuscarProprietariosPorPersonalizacao(Empresa, Produto, Personalizacao)


            'Setando Objeto de Retorno
            objResultado.Sucesso = True

            'Varrendo os proprietários
            While objUnidadeProprietario.DefaultView.EOF = False

                'Verificar existencia de custas
                objRetorno1 = PodeExcluirProprietarioImovel(Empresa, Produto, Personalizacao, objUnidadeProprietario.CodPes_unp)

                ' The header uses the owner code from the current row and Nome_pes read straight
                ' from the underlying recordset. The loop then calls MoveNext on the owner object,
                ' so every owner is checked even after one is blocked.
                If objRetorno1.Sucesso = False Then
                    objResultado.AddMensagem("O proprietário [" & objUnidadeProprietario.CodPes_unp & " - " & objUnidadeProprietario.DefaultView.Fields("Nome_pes").Value & "] não pode ser substituido, pois existe lançamentos de custas:")
                    objResultado.AddMensagem(objRetorno1.Mensagem)
                    objResultado.Sucesso = False
                End If

                'Proximo item
                objUnidadeProprietario.MoveNext()
            End While

            'Retornando Resultado
            ValidarSubstituicaoProprietario = objResultado
        Catch ex As Exception
            ' The exception is rethrown unchanged, so a failure while loading owners is not
            ' reported as a validation message.
            Throw
        End Try
    End Function

End Class
