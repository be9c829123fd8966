Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports UAUADODB

Partial Public Class GerAdiantamentoContrato

#Region "Privados"

#Region "Novos métodos"

    ''' <summary>
    ''' For each #siprocesso row of idSiAdiant, this reduces the matching approved SI (ItemProcSi)
    ''' in proportion to valabater_tmp. When the whole total is billed, it deletes the SI with its
    ''' SiSaida and ProcVinc rows instead. It stops at the first failure and returns it.
    ''' </summary>
    Private Function AbaterValoresItemProcSiUtilizadosFaturamento(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal contrato As Integer, ByVal itemContrato As Integer, ByVal numAdiant As Integer, ByVal idSiAdiant As Integer, ByVal produtoPL As Integer,
                                        ByVal contratoPL As Integer, ByVal itemPL As String, ByVal servPL As String, ByVal insumoPl As String, ByVal numChaveAdSI As String, ByVal novoAd As Boolean, ByVal repSiAdiantMedicao As AdContSiMed, ByVal projSI As ProjecaoSI) As ResultadoExecucao
        Dim sql As String
        Dim sqlObject As New SqlClientEntity
        Dim rs As UAUADODB.Recordset
        Dim rsItemProc As UAUADODB.Recordset
        Dim vPerc As Double
        Dim qtdeAbater As Double

        Dim GerContrato As New GerContratos
        Dim resulta As New ResultadoExecucao

        Try
            Dim vMsg As String
            Dim objGerObras As New GerObras

            'começando fazendo a verificação da obras' propriedade que decide, se vamos fazer o abatimento do insumo, se a SI for abatida no faturamento
            Dim obraSelecionada As _Obras = objGerObras.ConsultarObraPorChave(empresa, obra)

            Dim supObra As Boolean
            supObra = obraSelecionada.ApontSiAplic_obr

            ' #siprocesso must already be filled for this idsiad_tmp. With no rows, nothing is
            ' abated and success is returned.
            sql = "SELECT #siprocesso.* FROM #siprocesso WHERE idsiad_tmp = " & idSiAdiant

            rs = sqlObject.LoadSqlRecordset(sql)


            Do Until rs.EOF

                'antes de verificar a baixa das si's no faturamento voou verificar o preço do item da SI se fora alterado por fora tera que excluir o vinculo e vincular novamente
                If itemContrato > 0 And Not novoAd Then

                    If repSiAdiantMedicao.RowCount > 0 And (Not String.IsNullOrEmpty(numChaveAdSI) AndAlso numChaveAdSI <> "0") Then

                        ' This applies only when an existing advance is edited for a contract item
                        ' that has medição links and a key other than empty or "0". The link is
                        ' rebuilt for each temp row before the abatement, and any failure stops
                        ' the whole loop.
                        resulta = GerContrato.CriarVinculoSiAdiantComMedicaoPorContratoVinculadoPorItem(CInt(empresa), obra, contrato, numAdiant, itemContrato, produtoPL, contratoPL, itemPL, servPL, insumoPl, MetodosGerais.SeparaCodigo(rs.Fields("insproc_tmp").Value), numChaveAdSI, repSiAdiantMedicao)

                        If Not resulta.Sucesso Then
                            Return resulta
                        End If
                    End If
                End If

                'criando a sql com esse select temporário que traz os dados de quantidade de serviços aplicado no mes do ad para baixar do next destino
                'fazendo dessa forma por conta do valor a abater que foi digitado e que não podemos ter divergencia, pois se for digitado
                'um valor de 100,00 precisamos abater nas qtdes gerando valores proporcionais até chegar nos 100.00 para quando extornar a SI retornar os 100.00

                sql = "SELECT ItemProcSi.*, Insumos.G1G2_ins, Qtde_itsi * Preco_itsi as Total " &
                    " FROM ItemProcSi " & Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos, MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER) &
                    " WHERE Empresa_itsi = " & empresa & " AND Obra_itsi = '" & LiteralSql(obra) & "' AND NumProc_itsi = " & processo &
                    " AND InsumoProc_itsi = '" & LiteralSql(MetodosGerais.SeparaCodigo(rs.Fields("insproc_tmp").Value)) & "' AND InsumoPl_itsi = '" & LiteralSql(rs.Fields("ins_tmp").Value) & "'" &
                    " AND Comp_itsi = '" & LiteralSql(rs.Fields("serv_tmp").Value) & "'" &
                    " AND Item_itsi = '" & LiteralSql(rs.Fields("itempl_tmp").Value) & "'" &
                    " AND Contrato_itsi = " & rs.Fields("contrato_tmp").Value &
                    " AND Prod_itsi = " & rs.Fields("produto_tmp").Value &
                    " AND PlMes_itsi = " & MetodosGerais.FormatarDataBD(rs.Fields("mes_tmp").Value)

                rsItemProc = sqlObject.LoadSqlRecordset(sql)
                ' The match uses the full item key (insumo, serviço, item, contrato, produto,
                ' mês), and the same key is used by every UPDATE and DELETE below.
                If Not rsItemProc.EOF Then

                    'realizando o rateio do valor a ser faturado e abatido
                    vPerc = MetodosGerais.Dbl(rs.Fields("valabater_tmp").Value) / MetodosGerais.Dbl(rsItemProc.Fields("Total").Value)

                    ' Rounded to cents, a share below 1 or any difference in amount leads to a
                    ' partial abatement; only an exact match to the cent removes the item. An
                    ' amount above the total also lands here, since the amounts differ.
                    If MetodosGerais.Dec(FormatNumber(vPerc, 2)) < 1 OrElse Math.Abs(MetodosGerais.Dec(FormatNumber(MetodosGerais.Dbl(rs.Fields("valabater_tmp").Value), 2)) - MetodosGerais.Dec(FormatNumber(MetodosGerais.Dbl(rsItemProc.Fields("Total").Value), 2))) > 0 Then

                        ' When G1G2_ins is 1 the quantity is reduced; otherwise the price is
                        ' reduced. Example: valabater 100, Qtde 10, Preco 40 gives Total 400 and
                        ' vPerc 0.25, so 2.5 units come off and the new total is 300.
                        If rsItemProc.Fields("G1G2_ins").Value = 1 Then
                            'utilizando a quantidade dessa SI aprovada pois ela é unidade
                            'multiplicando a qtde dessa si pelo percentual rateado no valor a abater
                            qtdeAbater = MetodosGerais.Dbl(rsItemProc.Fields("Total").Value) / MetodosGerais.Dbl(rsItemProc.Fields("Preco_itsi").Value) * vPerc

                            'criando a sql que será usada para atualizar os saldos do next destino na itemprocsi
                            vMsg = " Qtde_itsi = Qtde_itsi - " & Str(qtdeAbater)
                        Else
                            'tratando como valor do serviço aplicado no mês
                            'multiplicando o valor dessa SI pelo percentual rateado no valor a abater
                            qtdeAbater = MetodosGerais.Dbl(rsItemProc.Fields("Total").Value) * vPerc

                            'criando a sql que será usada para atualizar os saldos do next destino na itemprocsi
                            vMsg = " Preco_itsi = Preco_itsi - " & Str(qtdeAbater)

                            ' Only the price branch is checked for a negative result, and it is
                            ' rounded to 2 places first. Example: Preco 100 against 100.004 rounds
                            ' to 0 and passes.
                            If MetodosGerais.Round((rsItemProc.Fields("Preco_itsi").Value - qtdeAbater), 2) < 0 Then

                                resulta.Mensagem = "Esta operação está gerando preço negativo para a SI aprovada do processo"
                                resulta.Mensagem = " "
                                resulta.Mensagem = "SI aprovada:"
                                resulta.Mensagem = $"Produto: {rsItemProc.Fields("Prod_itsi").Value} Contrato: {rsItemProc.Fields("Contrato_itsi").Value} Item: {rsItemProc.Fields("Item_itsi").Value} Serviço: {rsItemProc.Fields("Comp_itsi").Value} Insumo: {rsItemProc.Fields("InsumoPL_itsi").Value} Mês: {Date.Parse(rsItemProc.Fields("PLMes_itsi").Value).ToString("MM/yyyy")}"
                                resulta.Mensagem = $"Preço da SI {Format(rsItemProc.Fields("Preco_itsi").Value, "N6")}"
                                resulta.Mensagem = $"Valor de abatimento {Format(qtdeAbater, "N6")}"
                                resulta.Mensagem = $"Número do processo: {rsItemProc.Fields("NumProc_itsi").Value}"
                                ' Returning here skips the UPDATE for this row. Rows handled in
                                ' earlier iterations keep their changes, since nothing here
                                ' reverts them.
                                resulta.Sucesso = False
                                Return resulta
                            End If
                        End If

                        'executando a alteração fóçada no saldo da si pois porde estar faturado a mais ou gerar a baixa maior que uma das si's aprovadas do processo

                        sql = "UPDATE ItemProcSi Set" & vMsg &
                        " WHERE Empresa_itsi = " & empresa &
                        " And Obra_itsi = '" & LiteralSql(obra) & "'" &
                        " AND NumProc_itsi = " & processo &
                        " AND InsumoProc_itsi = '" & LiteralSql(MetodosGerais.SeparaCodigo(rs.Fields("insproc_tmp").Value)) & "'" &
                        " AND InsumoPl_itsi = '" & LiteralSql(rs.Fields("ins_tmp").Value) & "'" &
                        " AND Comp_itsi = '" & LiteralSql(rs.Fields("serv_tmp").Value) & "'" &
                        " AND Item_itsi = '" & LiteralSql(rs.Fields("itempl_tmp").Value) & "'" &
                        " AND Contrato_itsi = " & rs.Fields("contrato_tmp").Value &
                        " AND Prod_itsi = " & rs.Fields("produto_tmp").Value &
                        " AND PlMes_itsi = " & MetodosGerais.FormatarDataBD(rs.Fields("mes_tmp").Value)

                        ' The SET fragment is built with Str, which always writes a period as the
                        ' decimal separator, so the SQL number does not depend on the current
                        ' culture.
                        sqlObject.ExecuteSql(sql, , CommandTypeEnum.adCmdText)
                    Else
                        'executa a sql para delete no sisaida e pa sqls que iremos utilizar no processovinculado
                        sql = " Empresa_sisai = " & empresa &
                        " AND Obra_sisai = '" & LiteralSql(obra) & "'" &
                        " AND NumProc_sisai = " & processo &
                        " AND InsumoProc_sisai = '" & LiteralSql(MetodosGerais.SeparaCodigo(rs.Fields("insproc_tmp").Value)) & "' AND InsumoPl_sisai = '" & LiteralSql(rs.Fields("ins_tmp").Value) & "' AND Comp_sisai = '" & LiteralSql(rs.Fields("serv_tmp").Value) & "' AND Item_sisai = '" & LiteralSql(rs.Fields("itempl_tmp").Value) & "' AND Contrato_sisai = " & rs.Fields("contrato_tmp").Value & " AND Prod_sisai = " & rs.Fields("produto_tmp").Value & " AND PlMes_sisai = " & MetodosGerais.FormatarDataBD(rs.Fields("mes_tmp").Value)


                        'foi criado uma validação para não deixar baixar acima da qtde disponivel, pois quando é valor perpetuo no processo de baixas múltiplas e adiantamento o cálculo de baixa estava baixando proporcional de cada contrato que uma parte da cadeira de si processo, mas não baixava todos os contratos da cadeia
                        'e isso fazia com que fossem baixados todos os vinculos com seus valores perpetuos e no retorno estava sendo zerado esses valores dos vinculos 
                        'isso ocorria com cadeira de GG-GP-GN  que possui vinculos com valores perpetuos nas GPs e nas GNs, porém baixar apenas 100% da GG pois a pr foi digitada nela, porém não é baixado de forma propocional em todos os contratos da cadeira 
                        'gerando calculos errados quando tem diferencas de valores nas baixa daí e retornado o vinculo para zerados os valores perpetuos
                        Dim rsSiSaida As UAUADODB.Recordset
                        ' Here sql holds only the WHERE fragment for SiSaida. It is reused by the
                        ' DELETE below and then overwritten by the ProcVinc statement.
                        rsSiSaida = sqlObject.LoadSqlRecordset("SELECT InsumoProc_sisai FROM SiSaida WHERE " & sql)
                        If rsSiSaida.RecordCount <> 0 Then

                            ' When the obra has ApontSiAplic_obr set, existing SiSaida rows block
                            ' the removal, because the applied quantity would exceed the approved
                            ' SIs. Without the flag those rows are deleted together with the item.
                            If supObra Then
                                resulta.Sucesso = False
                                resulta.Mensagem = "Quantidade aplicada no mês [" & CDate(rs.Fields("mes_tmp").Value).ToString("MM/yyyy") & "] para o insumo [" & rs.Fields("insproc_tmp").Value & "], ficará maior que as SI's aprovadas!"

                                Return resulta
                            Else
                                'se não tem digitação de valor a abater executa o delete do sisaida que moveu os dados para temporária na preparação dessa obra
                                sql = "DELETE FROM SiSaida WHERE " & sql

                                sqlObject.ExecuteSql(sql, , CommandTypeEnum.adCmdText)

                            End If
                        End If

                        'vinculando para possível altereção futura no lançamento do ad
                        sql = "DELETE FROM ProcVinc WHERE Empresa_PrVinc = " & empresa &
                        " AND Obra_PrVinc = '" & LiteralSql(obra) & "'" &
                        " AND NumProc_PrVinc = " & processo &
                        " AND InsumoProc_PrVinc = '" & LiteralSql(MetodosGerais.SeparaCodigo(rs.Fields("insproc_tmp").Value)) & "' AND InsumoPl_PrVinc = '" & LiteralSql(rs.Fields("ins_tmp").Value) & "' AND Comp_PrVinc = '" & LiteralSql(rs.Fields("serv_tmp").Value) & "' AND Item_PrVinc = '" & LiteralSql(rs.Fields("itempl_tmp").Value) & "' AND Contrato_PrVinc = " & rs.Fields("contrato_tmp").Value & " AND Prod_PrVinc = " & rs.Fields("produto_tmp").Value & " AND PlMes_PrVinc = " & MetodosGerais.FormatarDataBD(rs.Fields("mes_tmp").Value)
                        sqlObject.ExecuteSql(sql, , CommandTypeEnum.adCmdText)

                        'deletando a SI para poder fazer o update consistente pois se não deletar ela não vai alterar o processo pois usa o ultimo numaplicalteração dela para dizer que ja é um processo alterado
                        sql = "DELETE FROM ItemProcSi WHERE Empresa_itsi = " & empresa &
                        " AND Obra_itsi = '" & LiteralSql(obra) & "'" &
                        " AND NumProc_itsi = " & processo &
                        " AND InsumoProc_itsi = '" & LiteralSql(MetodosGerais.SeparaCodigo(rs.Fields("insproc_tmp").Value)) & "'" &
                        " AND InsumoPl_itsi = '" & LiteralSql(rs.Fields("ins_tmp").Value) & "'" &
                        " AND Comp_itsi = '" & LiteralSql(rs.Fields("serv_tmp").Value) & "'" &
                        " AND Item_itsi = '" & LiteralSql(rs.Fields("itempl_tmp").Value) & "'" &
                        " AND Contrato_itsi = " & rs.Fields("contrato_tmp").Value &
                        " AND Prod_itsi = " & rs.Fields("produto_tmp").Value &
                        " AND PlMes_itsi = " & MetodosGerais.FormatarDataBD(rs.Fields("mes_tmp").Value)

                        sqlObject.ExecuteSql(sql, , CommandTypeEnum.adCmdText)
                    End If

                    ' This runs both when the item is reduced and when it is removed. It uses the
                    ' values read before the change. Temp rows with no matching ItemProcSi are
                    ' skipped without error.
                    projSI.AdicionarInsumoListaSiGerar(empresa, obra, rsItemProc.Fields("InsumoPL_itsi").Value, rsItemProc.Fields("Comp_itsi").Value, rsItemProc.Fields("Item_itsi").Value, rsItemProc.Fields("Contrato_itsi").Value, rsItemProc.Fields("Prod_itsi").Value, rsItemProc.Fields("PLMes_itsi").Value)

                End If

                rs.MoveNext()
            Loop

            ' Success is reported only after every temp row has been processed.
            resulta.Sucesso = True
            Return resulta
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' For each ItemProcSi row of the process, this adds a ProcVinc row for every NumProcVinc
    ''' already linked to that process. Distinct drops duplicates that come from the join. The NOT
    ''' EXISTS test ignores NumProcVinc, so any item that already has a link gets no further ones.
    ''' If the process has no ProcVinc rows, nothing is inserted.
    ''' </summary>
    Private Sub InserirProcVincNovosVinculosProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer)
        Dim sqlObject As New SqlClientEntity
        Dim sql As New StringBuilder

        Try

            sql.Append(
                $"INSERT INTO ProcVinc (Empresa_PrVinc, Obra_PrVinc, NumProc_PrVinc, InsumoProc_PrVinc, 
                                Item_PrVinc, Prod_PrVinc, Contrato_PrVinc, Comp_PrVinc, InsumoPL_PrVinc, 
                                PLMes_PrVinc, NumProcVinc_PrVinc) 
                              SELECT Distinct Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Prod_itsi, 
                                     Contrato_itsi, Comp_itsi, InsumoPL_itsi, PLMes_itsi, NumProcVinc_PrVinc
                                FROM ItemProcSi 
                          INNER JOIN ProcVinc 
                                  ON Empresa_itsi = Empresa_PrVinc And Obra_itsi = Obra_PrVinc And NumProc_itsi = NumProc_PrVinc
                               WHERE Empresa_itsi = {empresa}
                                 AND Obra_itsi = '{LiteralSql(obra)}'
                                 AND NumProc_itsi = {processo}
                                AND Not Exists (SELECT Empresa_PrVinc 
                                                  FROM ProcVinc 
                                                 WHERE Empresa_itsi = Empresa_PrVinc
                                                   AND Obra_itsi = Obra_PrVinc 
                                                   AND NumProc_itsi = NumProc_PrVinc 
                                                   AND InsumoProc_itsi = InsumoProc_PrVinc 
                                                   AND Item_itsi = Item_PrVinc 
                                                   AND Prod_itsi = Prod_PrVinc 
                                                   AND Contrato_itsi = Contrato_PrVinc 
                                                   AND Comp_itsi = Comp_PrVinc 
                                                   AND InsumoPl_itsi = InsumoPl_PrVinc 
                                                   AND PlMes_itsi = PlMes_PrVinc)"
                )

            sqlObject.ExecuteSql(sql.ToString, , CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' This finds the parent of numProcFilho through AcrescDesc_Proc in the same obra and empresa.
    ''' It then subtracts totalCalcular from that contract's advance total in the parent. If there
    ''' is no parent row, nothing changes.
    ''' </summary>
    Private Sub AtualizarFaturamentoComProcVinculado(ByVal empresa As Short, ByVal obra As String, numProcFilho As Integer, contrato As Integer, totalCalcular As Double)

        Dim sql As String
        Dim rsSqlProcVinc As New AcrescDesc_Proc


        Try

            sql = $"SELECT Empresa_acd AS Empresa_PrVinc, Obra_acd AS Obra_PrVinc, NumProc_acd AS NumProc_PrVinc
                                        FROM AcrescDesc_Proc
                                       WHERE NumProcFilho_Acd = {numProcFilho}
                                         AND ObraFilho_Acd = '{LiteralSql(obra)}'
                                         AND Empresa_Acd = {empresa} "

            rsSqlProcVinc.loadDefaultView(sql)
            If rsSqlProcVinc.RowCount <> 0 Then
                ' The subtrahend is built with Str, which keeps a period as the decimal separator.
                ' Only the NumProc_PrVinc read from the loaded view is updated.
                sql = $"UPDATE AdiantamentoContrato 
                                        SET Total_AdCont = Total_AdCont - {Str(totalCalcular)}
                                      WHERE Empresa_AdCont =  {empresa}
                                        AND Obra_AdCont = '{LiteralSql(obra)}'
                                        AND Contrato_AdCont = {contrato}
                                        AND NumProc_AdCont = {rsSqlProcVinc.GetColumn("NumProc_PrVinc")}"

                'executando a sql gerada pra abatimento do valor do faturamento na tabela adiantamentocontrato
                rsSqlProcVinc.ExecuteSql(sql, , CommandTypeEnum.adCmdText)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Nothing and DBNull become an empty string, so a missing key value matches ''. Single quotes
    ''' are doubled so the value can sit inside a quoted SQL literal.
    ''' </summary>
    Private Shared Function LiteralSql(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return String.Empty
        Return CStr(valor).Replace("'", "''")
    End Function

#End Region

#End Region

End Class
