' Applies a small value difference between a measurement and a payment process, and checks or
' redistributes the pending SI balances that such differences depend on.
' CorrigirDiferencaDecimalMedicaoXProcesso pairs each process item with the contract row of the
' same item. It adds the difference to the installment returned by RetornarPrimeiraParcelaProc, to
' the contract planning and to the matching ItemProcSI price. VerificaPendenteSIDiferenca checks
' whether a planning input's pending SI covers the approved amount plus a difference.
' AtualizaValAcrescItemProcSI reads an addition value through the SQL built by
' MontaSqlAcrescDesconto, lowers each ItemProcSI row's addition and regenerates its SI.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class GerValidacoesProcessoPagamento

    ''' <summary> 
    ''' Método que verifica se a medição possui valores a medir 
    ''' e se ela pode ter diferenças manuais a ser incluída para ser paga junto com a DMed. 
    ''' </summary>
    Public Function CorrigirDiferencaDecimalMedicaoXProcesso(ByVal empresa As Long, ByVal obra As String, ByVal processo As Integer, ByVal contrato As Integer, ByVal valorDiferenca As Decimal) As Boolean

        Dim gerC As New GerContratos()
        Dim gerP As New GerProcessoPagamento()
        Dim gerS As New GerSiAprovada()
        Dim itensContrato As New ItensContSi
        Dim itemProcSIAtual As New ItemProcSI()
        Dim itensProc As New Itens_Proc

        Try

            itensContrato = gerC.ConsultarSaldoVinculoItensContrato(empresa, obra, contrato, False)
            ' Only PLMes_itsi of this row is used later, as the planning month in the ItemProcSI
            ' key lookup.
            itemProcSIAtual = gerS.ConsultarItemProcSI(empresa, obra, processo, "")

            'chamado 219728 Itens_Proc
            If (itensContrato Is Nothing OrElse itensContrato.RowCount = 0) Then
                ' With no contract rows there is no Saldo to check the difference against, so
                ' nothing is changed.
                Return False
            End If

            itensProc = gerP.ConsultarItensProc(empresa, obra, processo)
            If itensProc Is Nothing OrElse itensProc.RowCount = 0 Then
                ' With no process items there is nothing to pair with contract rows, so the method
                ' stops before any update.
                Return False
            End If


            ' The installment is fixed once before the loops, so whichever contract row accepts
            ' the difference, it always lands on this installment; if no installment is found this
            ' is 0.
            Dim parcela = RetornarPrimeiraParcelaProc(empresa, obra, processo)

            'percorre o processo
            Do While itensProc.DefaultView.EOF = False
                ' itensContrato goes back to its first row for each process item, so the inner
                ' loop walks every contract row for each of them.
                itensContrato.Rewind()
                ' Item and input are captured here because the process cursor stays on this row
                ' while the inner loop moves the contract cursor.
                Dim itemcontproc As Object = itensProc.ItemContProc_Item
                Dim insumoProc As Object = itensProc.CodInsProc_Item

                'percorre o contrato
                Do While itensContrato.DefaultView.EOF = False
                    'Valida grid inferior Saldo Contrato x Item do Processo como uma linha única
                    If itensContrato.Item_ItSi = itemcontproc Then
                        ' Saldo is read only for the contract row of the same item; the difference
                        ' is accepted when it is not above it, or when it is negative. With Saldo
                        ' 0.25, a difference of 0.20 or -0.30 is accepted and 0.30 is rejected.
                        Dim saldoDiff As Decimal = CDec(itensContrato.GetColumn("Saldo"))

                        'Se o valor a incluir for menor ou igual ao saldo sigifica que o item do contrato aceita a diferença na parcela da fatura
                        If (CDec(valorDiferenca) <= saldoDiff) Or CDec(valorDiferenca) < 0 Then

                            'verificar se o item do contrato tem valor a medir
                            '     valor a Medir - (Soma valores parcs menos valores pagos)
                            ' se valor a medir for menor que a somatoria dos valores das parcelas  somar os valores das diferencas na parcela 1 do processo.
                            Dim gerParcProc As New GerProcessoPagamento

                            ' The installment is read, its value raised by the difference and
                            ' written back, so the amount to pay includes it.
                            Dim info As Parc_ProcInfo = gerParcProc.ConsultarParcProcPorChave(empresa, obra, processo, parcela).GetInfoData
                            With info
                                .ValorParc_Proc += valorDiferenca
                            End With
                            gerParcProc.AlterarParcProc(info)

                            ' The sign of the difference chooses AdicionaSIPend or SubtraiSIPend,
                            ' so a zero difference takes the subtract path; the planning keys come
                            ' from the accepting contract row.
                            gerS.AtualizarContratoPL(empresa, obra, contrato, itensContrato.GetColumn("ContratoPL_Itsi"), itensContrato.GetColumn("Produto_Itsi"),
                                                            itensContrato.GetColumn("ItemPL_Itsi"), itensContrato.GetColumn("Serv_Itsi"),
                                                            itensContrato.GetColumn("Ins_Itsi"), valorDiferenca, If(valorDiferenca > 0, Talledex.UAU.Comp.GerSiAprovada.TipoAtualizacao.AdicionaSIPend, Talledex.UAU.Comp.GerSiAprovada.TipoAtualizacao.SubtraiSIPend), True)

                            'gerar o itemprocsi para diferença na parcela 1 do processo
                            Dim itensProcSI As New ItemProcSIInfo
                            Dim gerItemProc As New GerItemProcSI()

                            ' The ItemProcSI row is keyed by the contract row's planning keys, the
                            ' process item's input and the month of the process's current
                            ' ItemProcSI.
                            itensProcSI = gerItemProc.ConsultaItemProcSIPorChave(itensContrato.GetColumn("Serv_Itsi"),
                                                                itensContrato.GetColumn("ContratoPL_Itsi"),
                                                                empresa,
                                                                itensContrato.GetColumn("Ins_Itsi"),
                                                                insumoProc,
                                                                itensContrato.GetColumn("ItemPL_Itsi"),
                                                                processo,
                                                                obra,
                                                                itemProcSIAtual.PLMes_itsi,
                                                                itensContrato.GetColumn("Produto_Itsi")).GetInfoData()

                            With itensProcSI
                                ' The same difference added to the installment is added to the
                                ' item price, so both totals move by the same amount.
                                .Preco_itsi += valorDiferenca
                            End With
                            'atualizar itemprocsi
                            gerS.AtualizarItemProcSI(itensProcSI, 0)
                            ' Returning on the first accepting row means a single contract row
                            ' receives the difference per call, even when later process items
                            ' would also match.
                            Return True 'resultado true
                        End If
                    End If
                    ' Rows of other items, and same-item rows whose Saldo is too small, are
                    ' skipped.
                    itensContrato.MoveNext()
                Loop
                itensProc.MoveNext()
            Loop
            ' No contract row matched a process item with enough Saldo, so no update was made.
            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    'chamado 219728
    Public Function RetornarPrimeiraParcelaProc(ByVal empresa As Long, ByVal obra As String, ByVal processo As Integer) As Integer
        ' Stays 0 when the query brings back no row.
        Dim parcela As Integer
        Dim gerParcProc As New Repositorio.Parc_Proc
        Dim sqlParc As New StringBuilder
        Try

            ' Takes the lowest installment number among the process's Parc_Proc rows with status
            ' other than 2 and its paid rows in ContasPagas. With open installments 2 and 3 and
            ' installment 1 already paid, the result is 1; the obra is quoted with its apostrophes
            ' doubled.
            sqlParc.Append(String.Format("SELECT MIN(NumParc_proc) As NumParc_proc
                         FROM (SELECT Empresa_proc, Obra_proc, Num_Proc, NumParc_proc    
                              FROM parc_proc
                              WHERE StatusParc_proc <> 2
                              UNION
                              SELECT Empresa_pag, ObraProc_Pag, NumProc_pag, NumParc_pag
                              FROM ContasPagas  
                              ) AS Parcelas 
                         WHERE Empresa_proc = {0}
                         AND Obra_proc = '{1}'
                         AND Num_Proc = {2} ", empresa, Replace(obra, "'", "''"), processo))

            gerParcProc.loadDefaultView(sqlParc.ToString())

            ' The installment number is read only when the query returns a row.
            If gerParcProc.RowCount > 0 Then
                parcela = gerParcProc.GetColumn("NumParc_proc")
            End If

            Return parcela

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the pending SI of one planning input (quantity for G1G2 type 1, quantity times price
    ''' otherwise) month by month until it covers quantidadeValorAprov plus quantidadeDiff. On
    ''' success Sucesso is set and mesPodeAlterar holds the month where the running sum first
    ''' covered it. If there are no pending rows, the result is returned without setting Sucesso.
    ''' Otherwise mesPodeAlterar comes back empty.
    ''' </summary>
    Public Function VerificaPendenteSIDiferenca(ByVal codigoEmpresa As Integer,
                                              ByVal codigoObra As String,
                                              ByVal codigoProduto As Integer,
                                              ByVal codigoContrato As Integer,
                                              ByVal codigoItem As String,
                                              ByVal codigoComposicao As String,
                                              ByVal mesPlanejamento As String,
                                              ByVal codigoInsumoPl As String,
                                              ByVal tipoG1G2 As Integer,
                                              ByVal unidadeInsumo As String,
                                              ByVal quantidadeValorAprov As Double,
                                              ByVal quantidadeDiff As Double,
                                              ByRef mesPodeAlterar As String,
                                              Optional FrmtQTDECota As String = "") As Talledex.UAU.Comp.ResultadoExecucao

        Try

            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim modBloqPerPerm As Boolean = False
            Dim objObra As New Talledex.UAU.Repositorio.Obras
            Dim condicao As String = ""
            Dim join As String = ""
            Dim filtro As String = ""
            Dim sql As String = ""
            Dim campos As String = ""
            Dim rs As UAUADODB.Recordset
            Dim sqlEntity As New Talledex.UAU.DAL.SqlClientEntity
            Dim somaQtdPendenteSI As Double = 0
            Dim somaQtdPendenteValorAprov As Double = 0
            Dim acumAtualAprov As Double = 0


            ' If the obra is not found, modBloqPerPerm stays False and only the exact planning
            ' month is searched.
            objObra.LoadByPrimaryKey(codigoObra, codigoEmpresa)
            If objObra.RowCount > 0 Then
                'Verifica se a obra utiliza a permissao de alteração de dados de meses já medidos
                'para controlar as parcelas. Pois pode alterar só a parte não medida.
                If tipoG1G2 = 1 Then
                    ' Type 1 follows the obra's physical setting (TipoUtilFis_Obr); any other type
                    ' follows the financial one (TipoUtilFin_Obr).
                    modBloqPerPerm = CBool(objObra.TipoUtilFis_Obr)
                Else
                    modBloqPerPerm = CBool(objObra.TipoUtilFin_Obr)
                End If
            End If

            'obras que utilizam modulo de medição e plano de obras apenas.
            'Valida o saldo para o insumo do planejamento
            campos = " SUM(CASE Insumos.G1G2_INS WHEN 1 THEN SIPend.Qdade_si ELSE 0 END) AS SomaQdade, " &
                                    "PlMes_Si, " &
                                    " SUM(CASE Insumos.G1G2_INS WHEN 2 THEN (SiPend.Qdade_si * SiPend.Preco_si)  ELSE 0 END) AS SomaVl, " &
                                    " SIPend.Ins_si, SIPend.Comp_si, SIPend.Item_si, SIPend.Contrato_si, " &
                                    " SIPend.Prod_si, Insumos.G1G2_ins, Unid_ins, SIPend.PlMes_Si  "

            ' With the permission, pending SI from mesPlanejamento onward counts, since later
            ' months may still be changed; without it only that month counts. The fields above sum
            ' quantity for type 1 inputs and quantity times price for type 2, grouped per month.
            If modBloqPerPerm Then
                filtro = " AND SIPend.PlMes_Si >= " & Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(CDate(mesPlanejamento), False)
                'Se não utiliza a permissão então verifica se é o mês aberto
            Else
                filtro = " AND SIPend.PlMes_Si = " & Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(CDate(mesPlanejamento), False)
            End If

            ' Only inputs whose month payment type is 0, 1 or 2 are counted.
            filtro = filtro & " AND (InsumoMes.TPagto_insM = 0 OR InsumoMes.TPagto_insM = 1 OR InsumoMes.TPagto_insM = 2)"

            ' The HAVING clause narrows the grouped rows to the one input, composition, item,
            ' contract and product asked for; string keys get their apostrophes doubled, numeric
            ' ones are concatenated as they are.
            condicao = " SIPend.Ins_si, SIPend.Comp_si, SIPend.Item_si, SIPend.Contrato_si, SIPend.Prod_si, Insumos.G1G2_ins, Unid_ins, SIPend.PlMes_Si  " &
                                   " HAVING SIPend.Ins_si = '" & Replace(codigoInsumoPl, "'", "''") & "' " &
                                   "   AND SIPend.comp_si = '" & Replace(codigoComposicao, "'", "''") & "' " &
                                   "   AND SIPend.Item_si = '" & Replace(codigoItem, "'", "''") & "' " &
                                   "   AND SIPend.Contrato_si = " & codigoContrato &
                                   "    AND SIPend.Prod_si = " & codigoProduto

            ' Inner join between composition inputs and SIPend, so only inputs with pending SI
            ' rows come back.
            join = Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.Relacionamentos.RetornarJOIN(
                                                                            Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABJOINS.CompIns_Com_SiPend, Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, "", "", "")

            sql = Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.ConsultarInsumosPL(Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, codigoEmpresa, "",
                                                              "",
                                                              "",
                                                              "",
                                                              "",
                                                              0,
                                                              0,
                                                              campos, filtro, condicao, "", False, True, True, True, Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, join,
                                                              False, False, False, False, "", "")

            rs = sqlEntity.LoadSqlRecordset(sql)

            ' No pending SI means no balance to use; mesPodeAlterar keeps the value passed in.
            If rs.EOF Then
                Return resultado
            End If

            Do While Not rs.EOF

                ' acumAtualAprov is overwritten, not summed, on each row, while the pending sum
                ' accumulates across months. The Format results are strings converted back to
                ' Double, so the sum uses the rounded figures.
                If rs.Fields("G1G2_ins").Value = 1 Then
                    acumAtualAprov = Format(quantidadeValorAprov, FrmtQTDECota)
                    somaQtdPendenteValorAprov = somaQtdPendenteValorAprov + Format(rs.Fields("SomaQdade").Value, FrmtQTDECota)
                Else
                    acumAtualAprov = Format(quantidadeValorAprov, "")
                    somaQtdPendenteValorAprov = somaQtdPendenteValorAprov + Format(rs.Fields("SomaVl").Value, "")
                End If

                ' The month of the row just read is reported. With approved 10, difference 5 and
                ' months holding 8 and 9, the sum is 8 after the first month (below 15) and 17
                ' after the second, so the second month is returned.
                mesPodeAlterar = rs.Fields("PlMes_Si").Value

                If somaQtdPendenteValorAprov >= (acumAtualAprov + quantidadeDiff) Then
                    resultado.Sucesso = True
                    Return resultado
                End If

                rs.MoveNext()
            Loop

            ' Reached when no month brought the running sum up to approved plus difference.
            If somaQtdPendenteValorAprov >= (acumAtualAprov + quantidadeDiff) Then
                resultado.Sucesso = True
            Else
                ' Cleared so callers see that no month can take the difference.
                mesPodeAlterar = ""
            End If


            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Este método a partir o ItemProcSI, verifica os itens que possuem Valor de Acréscimo
    ''' preenchido, assim, será feito a redução da proporção do acréscimo de cada item para
    ''' então gerar a Si Diferença
    ''' </summary>
    Private Function AtualizaValAcrescItemProcSI(codigoEmpresa As Integer, codigoObra As String,
                                                 numeroProcesso As Integer, numeroParcelas As Integer,
                                                 valorAcresDesc As Double, Optional tipoAcresDesc As String = "",
                                                 Optional usuario As String = "") As String

        Try
            Dim sql As New StringBuilder
            Dim sqlEntity As New Talledex.UAU.DAL.SqlClientEntity
            Dim rs As UAUADODB.Recordset
            Dim valorAcresc As Double = 0
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim msgRetorno As String = ""

            ' Type 0 and no tax filter are used, limited to the given installment; only the first
            ' row's Valor_acd is taken.
            sql.Append(MontaSqlAcrescDesconto(codigoEmpresa, codigoObra, numeroProcesso, numeroParcelas, 0, tipoAcresDesc, "", True).ToString())
            rs = sqlEntity.LoadSqlRecordset(sql.ToString())

            If Not rs.EOF Then
                ' Dbl turns the field value into a Double before it is spread across the items.
                valorAcresc = MetodosGerais.Dbl(rs.Fields("Valor_acd").Value)

                sql.Clear()
                ' Every ItemProcSI row of the process is read, whatever the installment, so all of
                ' them are adjusted.
                sql.Append(String.Format(" SELECT * FROM ItemProcSi WHERE Empresa_itsi = {0} AND Obra_itsi = '{1}' AND NumProc_itsi = {2}",
                                         codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso))

                rs = sqlEntity.LoadSqlRecordset(sql.ToString())

                If Not rs.EOF Then
                    ' The rows in rs were loaded before the update, so the loop below works on the
                    ' keys read before the reduction.
                    sql.Clear()
                    'Atualiza os itens que possuem acréscimo
                    sql.Append(String.Format(" UPDATE ItemProcSI 
                                       SET ValAcrescimo_itsi = ValAcrescimo_itsi - ROUND(({0} * Porc_itsi), 2)
                                       WHERE Empresa_itsi = {1} And Obra_itsi = '{2}' And NumProc_itsi = {3}",
                                       MetodosGerais.FormatarValorMoedaBD(valorAcresc), codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso))

                    ' Each row loses its share of the addition, rounded to two places: with an
                    ' addition of 100 and Porc_itsi 0.25, ValAcrescimo_itsi drops by 25.00.
                    sqlEntity.ExecuteSql(sql.ToString())

                    While Not rs.EOF

                        ' SI is regenerated for each ItemProcSI row from its planning keys so it
                        ' reflects the reduced addition.
                        resultado = Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.SIPendGerarSI(codigoEmpresa, codigoObra, rs.Fields("InsumoPL_itsi").Value, rs.Fields("Comp_itsi").Value, rs.Fields("Item_itsi").Value, rs.Fields("PLMes_itsi").Value, rs.Fields("Contrato_itsi").Value, rs.Fields("Prod_itsi").Value, usuario, False)

                        If Not resultado.Sucesso Then
                            ' A failure does not stop the loop; messages are joined with blank
                            ' lines between them.
                            msgRetorno = msgRetorno & resultado.Mensagem & vbNewLine & vbNewLine
                        End If

                        rs.MoveNext()
                    End While

                End If

            End If

            ' An empty string means every regeneration succeeded or there was nothing to adjust.
            Return msgRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que retorna a Sql com os filtros adequados para carregar o recordset 
    ''' com os valores de acréscimo/desconto da parcela especificada
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="codigoObra">Código da obra</param>
    ''' <param name="numeroProcesso">Número do processo</param>
    ''' <param name="numeroParcelas">Número da parcela</param>
    ''' <returns>String com sql montada para pesquisa</returns>
    Public Function MontaSqlAcrescDesconto(codigoEmpresa As Integer, codigoObra As String,
                                           numeroProcesso As Integer, numeroParcelas As Integer,
                                           tipo As Byte, Optional tipoAcresDesc As String = "",
                                           Optional tipoImpostos As String = "",
                                           Optional filtrarParcela As Boolean = True) As String

        Try
            Dim sql As New StringBuilder
            ' The inner part lists the process's installments: Parc_Proc rows whose status is not
            ' 2, united with paid rows from ContasPagas. The Parc_Proc side has no cheque number,
            ' so an empty literal fills that column.
            sql.Append(String.Format(" SELECT  Processo.*, AcrescDesc_Proc.*, CAP.*, 
                               TipoImposto_ProcPar, TipoImposto_ProcPar As TipoImpostoProcParOrig, CodigoImposto.CodImposto_Cimp 
                               FROM ( 
                                 Select Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, DocFiscal_proc, ChqNome_proc, '' AS NumChq_Proc
                                 From Parc_Proc
                                 WHERE Parc_Proc.Empresa_proc = {0}
                                    And Parc_Proc.Obra_Proc = '{1}'
                                    And Parc_Proc.Num_Proc = {2} ", codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso))

            ' With filtrarParcela the installment filter is added to both union branches and to
            ' the outer query; without it every installment of the process is returned.
            If filtrarParcela Then
                sql.Append(String.Format(" AND Parc_Proc.NumParc_proc = {0}", numeroParcelas))
            End If

            sql.Append(String.Format(" AND Parc_Proc.StatusParc_Proc <> 2
                              UNION
                                 SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, NumFiscal_pag, ChqNome_pag, NumChq_Pag
                                 FROM ContasPagas
                                 WHERE ContasPagas.Empresa_pag = {0}
                                    AND ContasPagas.ObraProc_Pag = '{1}'
                                    AND ContasPagas.NumProc_pag =  {2}", codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso))

            'Se for uma parcela, filtra pelo número da parcela
            If filtrarParcela Then
                sql.Append(String.Format(" AND ContasPagas.NumParc_pag = {0}", numeroParcelas))
            End If

            ' Additions and discounts are matched per installment, while tax data comes through
            ' DadosProcParam of the child process named by ObraFilho_Acd and NumProcFilho_Acd.
            ' Left joins keep rows that have no CAP or tax data. TipoImposto_ProcPar is selected
            ' twice, the second copy named TipoImpostoProcParOrig.
            sql.Append(String.Format(" ) Processo
                              INNER JOIN AcrescDesc_Proc ON NumProc_Acd = Num_Proc AND Obra_Acd = Obra_Proc
                                        AND Empresa_Acd = Empresa_proc AND NumParc_Acd = NumParc_Proc
                                     LEFT JOIN CAP ON Cap_acd = Codigo_cger 
                                     LEFT JOIN DadosProcParam 
                                       ON DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd 
                                      AND DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd 
                                      AND DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd 
                                      LEFT JOIN CodigoImposto
                                      ON CodigoImposto.Num_Cimp = DadosProcParam.NumCimp_procpar
                                   WHERE Empresa_Acd = {0}
                                        AND Obra_Acd = '{1}'
                                        And NumProc_Acd = {2}", codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso))

            'Filtrando pelo número da parcela, caso exista
            If filtrarParcela Then
                sql.Append(String.Format(" AND NumParc_Acd = {0}", numeroParcelas))
            End If

            ' The type filter is always applied, unlike the optional ones below.
            sql.Append(String.Format(" AND Tipo_Acd = {0}", tipo))

            If Not String.IsNullOrEmpty(tipoAcresDesc) Then
                ' tipoAcresDesc goes in unquoted, so it must hold numeric text.
                sql.Append(String.Format(" AND TipoAcrescDesc_acd = {0}", tipoAcresDesc))
            End If

            If Not String.IsNullOrEmpty(tipoImpostos) Then
                ' tipoImpostos goes inside IN, so it is expected as a comma-separated list such as
                ' "1,3".
                sql.Append(String.Format(" AND TipoImposto_procPar IN ({0})", tipoImpostos))
            End If

            Return sql.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
