' Contract routines that build SQL text and either run it through DAL.SqlClientEntity or return it
' to the caller. Numbers are concatenated or formatted straight in, and every text value is
' wrapped in quotes with embedded quotes doubled. One routine releases quotation items when a
' contract or one of its inputs is removed. Others check item types and bank accounts, build query
' strings for production-plan links and budget items, copy a contract header under destination
' keys, and total a process's installments. The methods share no state; any exception is rethrown
' unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerContratosCOM


#Region "Métodos"
    ''' <summary>
    ''' Resets the quotation items that point at this contract to stage 0 and clears their contract
    ''' and addendum, so the items can be contracted again. It also adds to qtdePedioExcluida what
    ''' was removed, for the physical/budget control projection. qtdePedioExcluida is ByRef and is
    ''' added to, not cleared, so the caller's starting value carries over. The one exception is the
    ''' branch with no rows found, which overwrites it.
    ''' </summary>
    Public Function AtualizaEstagioCotacaoAoExcluirContrato(ByVal empresa As Short, ByVal contrato As Integer,
                                                     Optional ByVal insumo As String = "",
                                                     Optional ByVal qtdeRegistroCont As Integer = 0,
                                                     Optional ByRef qtdePedioExcluida As Double = 0,
                                                     Optional ByVal itemContrato As Integer = 0) As Boolean
        Try
            ' A ServMat value of 0 sends a row to the service quotation table (ItensCotServ_temp);
            ' any other value goes to the material table (ItensCot_temp).
            Const NUM_SERVICO As Integer = 0

            Dim qtdRegEssaConta As Integer
            Dim sql As String
            Dim rsItens As UAUADODB.Recordset
            Dim qtdTotRegs As Integer
            Dim rsContrato As UAU.Repositorio.Contratos

            Dim objItensContrato As New UAU.Repositorio.ItensContrato
            Dim objContrato As New GerContratos
            Dim objItensSimulados As New GerItensSimuladosConf

            Dim objCntrlFisicoOrcm As New UAU.Repositorio.ItensControleFisicoOrcamento
            Dim objGerCntrlFisicoOrcm As New GerControleFisicoOrcamento

            Dim obraContrato As String

            Dim dalSql As New DAL.SqlClientEntity

            '** Monta um SQL que busca todos os contratos ligados aos
            '   itens de cotacao (temp). A partir desse SQL vai sendo feita
            '   a avaliacao de "Itens de cotacao" para inicializar seu estagio
            '   se o contrato que esta sendo excluido for o ultimo que lhe fez 
            '   referencia

            ' **** IMPORTANTE: SE FOR FEITA ALGUMA ALTERACAO NESTE SQL, REPLICAR A MESMA ALTERACAO NA QUERY DO 
            ' LIBERAR COMPRA POR MATERIAL QUE TAMBÉM ESTÁ NESTA CLASSE ****

            Const ITENS_CONTRATO = " SELECT Tab.Pedido AS Pedido, " &
                                    "         ContratoItens.Insumo, " &
                                    "         ContratoItens.ServMat, Tab.QtdePed, Tab.PrecoPed" &
                                    "   FROM   (
                                                SELECT Empresa_itens AS Empresa,
                                                        Contrato_Itens AS Cont,
                                                        Serv_Itens AS Insumo,
                                                        TipoServMat_Itens As ServMat
                                                FROM   ItensContrato ic
                                                Union
                                                SELECT Empresa_ItensAd AS Empresa,
                                                        Contrato_ItensAd AS Cont,
                                                        Serv_itensAd AS Insumo,
                                                        TipoServMat_ItensAd As ServMat
                                                From AditivoItensContrato
                                            ) AS ContratoItens " &
                                    "   INNER JOIN (
                                                        SELECT Empresa_temp AS Emp, 
                                                            NumPedido_temp AS Pedido, 
                                                            NumContServico_temp AS Contrato, 
                                                            NumAditivo_temp AS Aditivo, 
                                                            Insumo_temp As Item, QtdeCot_temp AS QtdePed, PrecoOrc_temp AS PrecoPed 
                                                        FROM ItensCot_temp
                                                            INNER JOIN Pedidos ON Empresa_ped = Empresa_temp AND Obra_ped = Obra_temp AND Cod_ped = NumPedido_temp WHERE Tipo_ped <> 1
                                                        Union 
                                                        SELECT Empresa_servTemp AS Emp, 
                                                            NumPedido_Servtemp AS Pedido, 
                                                            Contrato_servTemp AS Contrato, 
                                                            NumAditivo_servTemp AS Aditivo, 
                                                            Serv_servTemp As Item, QtdeCot_ServTemp AS QtdePed, PrecoOrc_ServTemp AS PrecoPed 
                                                            FROM ItensCotServ_temp
                                                    ) Tab" &
                                    "        ON  Tab.Emp = ContratoItens.Empresa" &
                                    "        AND Tab.Contrato = ContratoItens.Cont" &
                                    "        AND Tab.Item = ContratoItens.Insumo " &
                                    "  Where ContratoItens.Empresa = {0}" &
                                    "         AND ContratoItens.Cont = {1}" &
                                    "         AND Tab.Pedido IS NOT NULL "

            ' The query unions contract items with addendum items and joins them to both quotation
            ' temp tables. The material side skips pedidos with Tipo_ped 1. Only rows that have a
            ' pedido are kept. empresa and contrato are numeric, so they are formatted in
            ' directly.
            sql = String.Format(ITENS_CONTRATO, empresa, contrato)

            ' caso seja informado o Serv_Itens considerar apenas os contratos do serv. informado
            If insumo <> "" Then
                ' Limits the rows to one input code. qtdTotRegs is then set to this input's
                ' contract item count minus qtdeRegistroCont. It stays 0 when no input is given,
                ' so nothing is subtracted later.
                sql &= String.Format(" AND ContratoItens.Insumo = '{0}'", Replace(insumo, "'", "''"))

                '** Isso faz com que o numero total de registros calculado seja
                '   apenas dos contratos que tem aquele determinado servico
                '   em seus itens
                qtdTotRegs = objContrato.ConsultarItensContratoPorServ_Itens(empresa, contrato, insumo).RowCount - qtdeRegistroCont
            End If

            ' Later steps depend on this recordset's RecordCount and on its 1-based
            ' AbsolutePosition.
            rsItens = dalSql.LoadSqlRecordset(sql)

            ' The contract's obra is needed only for the physical control lookup below.
            rsContrato = objContrato.ConsultarContratoPorChave(empresa, contrato)
            obraContrato = rsContrato.Obra_cont


            ' The input is passed as a quoted SQL literal. An empty input becomes ''. The rows
            ' returned decide whether the removed quantity is accumulated at all and which formula
            ' is used.
            objCntrlFisicoOrcm = objGerCntrlFisicoOrcm.obterItensControleFisicoVinculoCurvaAbc(empresa, obraContrato, "'" & Replace(insumo, "'", "''") & "'", False, contrato)

            If Not rsItens.EOF Then

                ' qtdRegEssaConta caps how many material rows, by position, are reset. With no
                ' input, every returned row qualifies.
                qtdRegEssaConta = rsItens.RecordCount

                ' Comparing a string with Nothing treats Nothing as "", so this holds for a
                ' nonblank input. Example: 5 rows are returned, the input appears in 3 contract
                ' items, and qtdeRegistroCont is 1. Then qtdTotRegs = 2 and qtdRegEssaConta = 5 −
                ' 2 = 3, so only material rows at positions 1 to 3 are reset.
                If Trim(insumo) <> Nothing Then
                    qtdRegEssaConta = rsItens.RecordCount - qtdTotRegs
                End If

                While Not rsItens.EOF

                    If MetodosGerais.Dbl(rsItens.Fields("ServMat").Value) = NUM_SERVICO Then

                        ' Service rows are reset whatever their position. Each is matched by
                        ' contract, service code and pedido, with the code's quotes doubled.
                        sql = " UPDATE ItensCotServ_temp" &
                                " SET Estagio_ServTemp = 0 ," &
                                "     Contrato_ServTemp = NULL," &
                                "     NumAditivo_ServTemp = NULL" &
                                " WHERE Empresa_servTemp = " & empresa &
                                " AND Contrato_ServTemp = " & contrato &
                                " AND Serv_Servtemp = '" & Replace(rsItens.Fields("Insumo").Value & "", "'", "''") & "'" &
                                " AND NumPedido_Servtemp = " & rsItens.Fields("Pedido").Value

                    Else

                        ' Starts empty so that a material row beyond the cap produces no statement
                        ' and is skipped at the execute step.
                        sql = ""

                        ' AbsolutePosition counts from 1, so rows 1 to qtdRegEssaConta are reset
                        ' and later rows are left as they are.
                        If rsItens.AbsolutePosition <= qtdRegEssaConta Then
                            ' A exclusão vinculada a itens de controle físico/orçamento 
                            ' diferentes de nível de serviço para orçamento vai retirar do cálculo da projeção. 
                            sql = " update ItensCot_temp" &
                                " set Estagio_Temp = 0 ," &
                                "     NumContServico_Temp = NULL," &
                                "     NumAditivo_Temp = NULL" &
                                " Where Empresa_Temp = " & empresa &
                                " and NumContServico_Temp = " & contrato &
                                " and Insumo_temp = '" & Replace(rsItens.Fields("Insumo").Value & "", "'", "''") & "'" &
                                " and NumPedido_temp = " & rsItens.Fields("Pedido").Value

                            ' Accumulates only when physical control rows exist. TipoControle_icfo
                            ' 0 adds the quantity; any other value adds quantity × price. Example:
                            ' QtdePed 10 and PrecoPed 2.5 add 10 in the first case and 25 in the
                            ' second.
                            If objCntrlFisicoOrcm.RowCount > 0 Then
                                If objCntrlFisicoOrcm.TipoControle_icfo = 0 Then ' tem vinculo ao orçamento
                                    qtdePedioExcluida += rsItens.Fields("QtdePed").Value
                                Else
                                    qtdePedioExcluida += (rsItens.Fields("QtdePed").Value * rsItens.Fields("PrecoPed").Value)
                                End If
                            End If

                        End If

                    End If

                    ' Only material rows past the cap leave sql blank here; every other row runs
                    ' its UPDATE.
                    If Trim(sql) <> vbNullString Then
                        dalSql.ExecuteSql(sql)
                    End If
                    ' Advancing is required on every path, including skipped rows, or the loop
                    ' would never reach EOF.
                    rsItens.MoveNext()
                End While
            ElseIf Trim(insumo) <> vbNullString And objCntrlFisicoOrcm.RowCount > 0 Then
                ' No contract rows were found, but an input was given and control rows exist. The
                ' removed quantity is then taken from the simulated items lookup, replacing the
                ' caller's value instead of adding to it.
                qtdePedioExcluida = objItensSimulados.ConsultarQuantidadePedidoCotacaoContratoPorInsumoContrato(empresa, contrato, insumo, objCntrlFisicoOrcm.TipoControle_icfo, itemContrato)
            End If

            ' Every normal path returns True; failures surface only as exceptions from the bare
            ' Throw, which keeps the original stack.
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the contract's items whose TipoServMat differs from byTipoContrato and fails if any
    ''' exist. Example: byTipoContrato 1 gives "Itens do tipo serviço não são permitidos em
    ''' contratos do tipo material"; 0 swaps the two words.
    ''' </summary>
    Public Function VerificarTiposPermitidosPorContrato(ByVal empresa As Short, ByVal numContrato As Int32, ByVal byTipoContrato As Byte) As ResultadoExecucao
        Try

            Dim objRepositorio As New UAU.Repositorio.ItensContrato
            Dim objRet As New Comp.ResultadoExecucao

            ' Success is assumed and is changed only when a mismatching item is counted.
            objRet.Sucesso = True

            'Verificar se existe itens do tipo que foi definido para ser de material para departamento de serviço e vice-versa
            objRepositorio.loadDefaultView(String.Format("SELECT COUNT(*) As QtdItens FROM ItensContrato
	                                             WHERE Empresa_itens = {0}
		                                             AND Contrato_itens = {1}
		                                             AND TipoServMat_Itens <> {2} ", empresa, numContrato, byTipoContrato))

            If objRepositorio.GetColumn("QtdItens") > 0 Then
                objRet.Sucesso = False

                objRet.Mensagem = String.Format("Itens do tipo {0} não são permitidos em contratos do tipo {1}. Revise os itens cadastrados.",
                                                If(byTipoContrato = 1, "serviço", "material"),
                                                If(byTipoContrato = 0, "serviço", "material"))

            End If

            Return objRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns, without running it, a query listing the production-plan links of one contract
    ''' service item. The first half reads ItensContPl and the second reads ItensContEstPl, the
    ''' structure-sequence variant. In both, Prod or Contrato equal to -3 shows 'Indireto' in place
    ''' of the looked-up description or name.
    ''' </summary>
    Public Function RetornarConsultaVinculoServicoContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal numItemContrato As Integer,
                                                           ByVal blnNovoRegistro As Boolean, Optional ByVal codigoEstrutura As String = "", Optional ByVal codigoAcomp As Integer = 0) As String
        Try
            Dim sql As String

            ' The empty SequenciaPl column is there so this half has the same columns as the
            ' structure half it is unioned with.
            sql = "SELECT Item_icp, Prod_icp, Contrato_icp, Descricao_ppl, Nome_pes, ''  AS SequenciaPl " & _
                    "  FROM   (SELECT Tabela.*,(CASE WHEN Tabela.Prod_icp = -3 THEN 'Indireto' ELSE Descricao_ppl END) AS Descricao_ppl, " & _
                    "                    (CASE WHEN tabela.Contrato_icp = -3 THEN 'Indireto' ELSE Nome_pes END) AS Nome_pes " & _
                    "             FROM   ItensContPl  AS Tabela " & _
                    "                    LEFT JOIN PlanProd  ON  Tabela.Empresa_icp = PlanProd.Empresa_ppl " & _
                    "                         AND Tabela.Obra_icp = PlanProd.Obra_ppl AND Tabela.Prod_icp = PlanProd.Prod_ppl " & _
                    "                         AND tabela.Contrato_icp = PlanProd.Contrato_ppl " & _
                    "                    LEFT OUTER JOIN Pessoas ON  PlanProd.CodPes_ppl = Pessoas.Cod_pes) AS Tbl " & _
                    "  WHERE Empresa_icp = " & empresa & " " & _
                    " AND ContratoServ_icp = " & contrato & " " & _
                    " AND ItemContServ_icp = " & numItemContrato

            ' For an existing record, only the links already recorded in AcExeContPl under
            ' codigoAcomp are kept. A new record lists every link.
            If Not blnNovoRegistro Then
                sql = sql & " AND EXISTS (SELECT * FROM AcExeContPl       WHERE Empresa_AcPl = Empresa_icp " & _
                            "And Contrato_AcPl = ContratoServ_icp " & _
                            "         AND CodAec_AcPl = " & codigoAcomp & " " & _
                            "AND Servico_AcPl = Serv_icp " & _
                            "AND Item_AcPl = Item_icp " & _
                            "        AND Prod_AcPl = Prod_icp " & _
                            "AND ContratoPl_AcPl = Contrato_icp)"
            End If

            ' This select's WHERE comes after UNION, so the conditions appended from here on
            ' restrict only the structure half.
            sql = sql & "  UNION " & _
                        "  SELECT Item_icep AS Item_icp, Prod_icep AS Prod_icp, Contrato_icep AS Contrato_icp, Descricao_ppl AS Descricao_ppl, " & _
                        "         Nome_pes As Nome_pes, SequenciaPl_icep   As SequenciaPl " & _
                        "  FROM   (SELECT TabelaEst.*, (CASE WHEN TabelaEst.Prod_icep = -3 THEN 'Indireto' ELSE Descricao_ppl END) AS Descricao_ppl, " & _
                        "                    (CASE WHEN TabelaEst.Contrato_icep = -3 THEN 'Indireto' ELSE Nome_pes END) AS Nome_pes " & _
                        "             FROM   ItensContEstPl  AS TabelaEst " & _
                        "                    LEFT JOIN PlanProd ON  TabelaEst.Empresa_icep = PlanProd.Empresa_ppl " & _
                        "                         AND TabelaEst.Obra_icep = PlanProd.Obra_ppl  AND TabelaEst.Prod_icep = PlanProd.Prod_ppl " & _
                        "                         AND TabelaEst.Contrato_icep = PlanProd.Contrato_ppl " & _
                        "                    LEFT OUTER JOIN Pessoas  ON  PlanProd.CodPes_ppl = Pessoas.Cod_pes) AS TblEst " & _
                        "  Where Empresa_icep = " & empresa & "  And ContratoServ_icep = " & contrato & " " & _
                        " AND ItemContServ_icep = " & numItemContrato

            ' The structure code filter therefore narrows only ItensContEstPl rows; the plain
            ' links are unaffected.
            If Trim(codigoEstrutura) <> vbNullString Then
                sql = sql & "  AND SequenciaPl_icep = '" & Replace(Trim(codigoEstrutura), "'", "''") & "'"
            End If

            ' Same restriction as the first half, but the link must also match the structure
            ' sequence.
            If Not blnNovoRegistro Then
                sql = sql & "AND EXISTS (SELECT * FROM AcExeContPl  Where Empresa_AcPl = Empresa_icep " & _
                            "And Contrato_AcPl = ContratoServ_icep " & _
                            "   AND CodAec_AcPl = " & codigoAcomp & " " & _
                            "AND Servico_AcPl = Serv_icep " & _
                            "AND Item_AcPl = Item_icep " & _
                            "   AND Prod_AcPl = Prod_icep " & _
                            "AND ContratoPl_AcPl = Contrato_icep " & _
                            "AND SequenciaPl_AcPl = SequenciaPl_icep)"
            End If

            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns, without running it, a query over the budget sheet rows of one service in approved
    ''' budgets whose approval is not deleted. For each row, the header lines (Serv_pla '-1') whose
    ''' item is a dotted prefix are its ancestors. MAX picks the longest, and that header's
    ''' description becomes DescrItem_pla, or '' if there is none. Example: item 01.02.003 has
    ''' ancestors 01 and 01.02, and MAX gives 01.02. Items already listed in #itenscontorcamento for
    ''' this contract and item are excluded, so that temp table must exist in the session that runs
    ''' the query.
    ''' </summary>
    Public Function RetornarSqlItensOrcParaVincCont(ByVal empresa As Short, ByVal obra As String, ByVal servico As String, ByVal itemContrato As Integer, ByVal numContrato As Integer) As String
        Try

            Dim sql As String

            sql = " SELECT Item_pla, ISNULL(( " &
                " SELECT TOP 1 " &
                "(            SELECT PlanilhaDescr.descr_pla" &
                "            FROM   Planilha AS PlanilhaDescr" &
                "            Where PlanilhaDescr.Empresa_pla = p1.Empresa_pla" &
                "                   AND PlanilhaDescr.Obra_pla = p1.Obra_pla " &
                "                   AND PlanilhaDescr.NumOrca_pla = p1.NumOrca_pla" &
                "                   AND PlanilhaDescr.Serv_pla = '-1'" &
                "                   AND PlanilhaDescr.Item_pla = MAX(PlanilhaPai.Item_pla)" &
                "        ) " &
                "        AS DESCRICAO " &
                " FROM   Planilha  AS PlanilhaFilha " &
                "        CROSS APPLY (" &
                "     SELECT Item_pla     " &
                " From Planilha" &
                "     Where Empresa_pla = PlanilhaFilha.Empresa_pla" &
                "            AND Obra_pla = PlanilhaFilha.Obra_pla" &
                "            AND NumOrca_pla = PlanilhaFilha.NumOrca_pla" &
                "            AND Serv_pla = '-1'" &
                "            AND PlanilhaFilha.Item_pla LIKE(Item_pla + '.%')" &
                "  ) " &
                "               AS PlanilhaPai " &
                " Where PlanilhaFilha.Item_pla > PlanilhaPai.Item_pla" &
                "        AND PlanilhaFilha.Item_pla = p1.Item_pla" &
                "        AND PlanilhaFilha.Empresa_pla = p1.Empresa_pla" &
                "        AND PlanilhaFilha.Obra_pla = p1.Obra_pla" &
                "        AND PlanilhaFilha.NumOrca_pla = p1.NumOrca_pla" &
                "        AND PlanilhaFilha.Serv_pla = p1.Serv_pla " &
                " Group By " &
                " PlanilhaFilha.Item_pla " &
                " ), '') AS DescrItem_pla, " &
                "     Serv_pla , Descr_pla, Empresa_pla, Obra_pla, NumOrca_pla " &
                "     FROM planilha p1" &
                "         INNER JOIN Orcamento" &
                "            ON p1.Empresa_pla = Orcamento.Empresa_orc AND p1.Obra_pla = Orcamento.Obra_orc AND  " &
                " p1.NumOrca_pla = Orcamento.Cod_orc" &
                "         INNER JOIN OrcamentoAprov" &
                "            ON  OrcamentoAprov.Empresa_OrcAp = Orcamento.Empresa_orc AND OrcamentoAprov.Obra_OrcAp = Orcamento.Obra_orc AND OrcamentoAprov.CodOrc_OrcAp = Orcamento.Cod_orc AND OrcamentoAprov.UsrDel_OrcAp IS NULL" &
                "      WHERE Empresa_pla = " & empresa & " AND Obra_pla = '" & Replace(obra, "'", "''") & "' AND Serv_pla = '" & Replace(servico, "'", "''") & "'" &
                "      AND NOT EXISTS (" &
                "                     SELECT item_tmp FROM #itenscontorcamento" &
                "                        Where item_tmp = p1.Item_pla" &
                "                        AND serv_tmp = p1.serv_pla" &
                "                        AND numorca_tmp = p1.numorca_pla" &
                "                        AND itemcont_tmp = " & itemContrato & "" &
                "                       AND contrato_tmp = " & numContrato & "" &
                "                     )" &
                "      GROUP BY p1.Empresa_pla, p1.Obra_pla, p1.NumOrca_pla, p1.Serv_pla, p1.Item_pla, p1.descr_pla "

            Return sql

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes when the contract has no bank (blank or -1) or when its bank and account exist in
    ''' CCorrente for the recordset's Empresa_cont. The recordset from ConsultarContratoDestino
    ''' carries these columns, with Empresa_cont set to the destination company and a null bank
    ''' coalesced to -1.
    ''' </summary>
    Public Function ValidarBancoContaContrato(ByVal rsContrato As UAUADODB.Recordset) As ResultadoExecucao
        Try
            Dim dalSql As New SqlClientEntity
            Dim sql As String

            Dim rsCContrato As UAUADODB.Recordset = New UAUADODB.Recordset

            Dim objRet As New Comp.ResultadoExecucao

            objRet.Sucesso = True

            ' Appending "" turns a null field into an empty string, so a missing bank counts as no
            ' bank.
            If rsContrato.Fields("Banco_cont").Value & "" = "" Or rsContrato.Fields("Banco_cont").Value & "" = "-1" Then
                Return objRet
            End If

            ' The company and bank are converted with CLng before concatenation, so the recordset
            ' must hold numeric-convertible values there.
            sql = " SELECT * FROM CCorrente WHERE Empresa_banco = " & CLng(rsContrato.Fields("Empresa_cont").Value)
            sql = sql & " AND Numero_banco = " & CLng(rsContrato.Fields("Banco_cont").Value) & " AND Conta_banco = '" & Replace(rsContrato.Fields("Conta_cont").Value & "", "'", "''") & "'"
            rsCContrato = dalSql.LoadSqlRecordset(sql)

            ' One matching account is enough; with no match, the bank and account are treated as
            ' diverging between companies.
            If Not rsCContrato.EOF Then Return objRet

            objRet.Sucesso = False
            objRet.Mensagem = "Não será possível inserir projeção de medição no novo contrato pois existe divergência de banco e conta entre a empresa origem e empresa destino."

            Return objRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the source contract's header as a single row ready to insert under the destination
    ''' company, contract code and obra. Creation date is Now, inserted as a quoted text literal.
    ''' The creator is the current user from the security context. Situation and status are 0,
    ''' Anexos is -1 and MotivoAlter is ''. Nullable columns are coalesced to -1, '' or 0. A source
    ''' that is not found gives an empty recordset.
    ''' </summary>
    Public Function ConsultarContratoDestino(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal empresaDestino As Short, ByVal obraDestino As String, ByVal contratoDestino As Integer) As UAUADODB.Recordset
        Dim sql As String
        Dim dalSql As New DAL.SqlClientEntity

        Try

            sql = " SELECT " & empresaDestino & " AS Empresa_cont, " & contratoDestino & " AS Cod_cont," &
                    " '" & Replace(obraDestino, "'", "''") & "' AS Obra_cont, " &
                                        "CodPes_cont, Objeto_cont, '" & Now & "' AS DtCriacao_cont, " &
                                        " DtInicio_cont, DtFim_cont, '" & Replace(Trim(UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU), "'", "''") & "' AS Quem_cont, 0 AS Situacao_cont," &
                                        " Coalesce(Tipo_Cont, '') Tipo_Cont, Coalesce(Estagio_Cont, '') Estagio_Cont, Obs_cont, 0 AS Status_cont, " &
                                        " CondPag_cont, EndPag_cont, CondEnt_cont, Coalesce(TipoPgto_cont, -1) TipoPgto_cont, Coalesce(TipoEndPag_cont, -1) TipoEndPag_cont," &
                                        " -1 AS Anexos_Cont, " &
                                        " controle_cont, TipoCont_cont, Coalesce(EmpPaga_cont, -1) EmpPaga_cont, Coalesce(EmpFatura_cont, -1) EmpFatura_cont " &
                                        ", TipoServMat_Cont, CasaDecQtde_Cont, " &
                                        " CasaDecPreco_Cont, '' as MotivoAlter_cont, Coalesce(CarenciaBloqueioPrazo_cont , -1) CarenciaBloqueioPrazo_cont," &
                                        " Coalesce(Banco_cont, -1) Banco_cont, Coalesce(Conta_cont, '') Conta_cont, " &
                                        " Coalesce(CategMovFin_cont, '') CategMovFin_cont, Coalesce(ContratoAtual_cont, 0) ContratoAtual_cont, AdiantParcial_cont FROM Contratos " &
                                        " WHERE Empresa_cont = " & empresa & " AND Cod_cont =  " & contrato & " AND Obra_cont = '" & Replace(obra, "'", "''") & "'"

            ConsultarContratoDestino = dalSql.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums value plus addition minus discount over the process's installments. Example: two
    ''' installments of 100 + 5 − 10 total 190. SUM always returns one row, so the EOF guard rarely
    ''' applies. A process with no installments yields a null Total, which is then converted by
    ''' MetodosGerais.Dbl.
    ''' </summary>
    Public Function RetornaTotalParcelaProc(ByVal empresa As Short, ByVal obra As String, ByVal numProc As Integer) As Double
        Try
            Dim recordset As UAUADODB.Recordset = New UAUADODB.RecordsetClass()
            Dim sql As String
            Dim dalSql As New SqlClientEntity

            Dim total As Double = 0
            sql = " SELECT SUM(ValorParc_Proc + AcrescParc_proc - DescParc_Proc) AS Total " & _
                  " FROM Parc_Proc WHERE Empresa_proc = " & empresa & " AND Obra_proc = '" & Replace(obra, "'", "''") & "' AND Num_proc = " & numProc

            recordset = dalSql.LoadSqlRecordset(sql)

            If Not recordset.EOF Then total = (MetodosGerais.Dbl(recordset.Fields("Total").Value))

            Return total
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
