' Recomputes and cleans up the ItemProcSi rows that link a payment process to its approved SI
' items. AtualizaPorcentItemProcSi reads a process's items and sets each row's share of the
' process total and of its item total through queued UPDATE statements. When the obra closes
' automatically, it then hands off to DistribuirAcrescDesc and the excluded-parcel distribution.
' The EliminarItemProcSIZero overloads and EliminarItemProcSIZeroProcessos build one OUTER APPLY
' and WHERE fragment. They pass that same text, in a fixed order, to the deletes for AdContSiMed,
' AdContSi, ProcVinc, SiSaida and finally ItemProcSi, each of which joins back to ItemProcSi to
' find its rows. Queries are built as strings, with single quotes doubled in text values, Str for
' decimals and month-first date literals.
Imports UAU.Models.TabelasContabeis
Imports Talledex.UAU.Comp.CalculoParcelas.Dtos
Imports Talledex.UAU.Comp.Helpers
Imports Talledex.UAU.Comp.ContratosObras.Controller
Imports Talledex.UAU.Comp.ContratosObras.Models
Imports Talledex.UAU.Comp.ContSi
Imports Newtonsoft.Json
Imports UAU.ContratosObras
Imports UAU.Dal.Interfaces
Imports UAU.Models
Imports UAU.Models.ContratosObras
Imports UAU.Models.Injector
Imports UAU.Models.Sienge
Imports UAU.Models.Teldelin.Rm.Dto
Imports UAU.Models.Teldelin.Rm.ApropDesp.Interfaces
Imports UAU.Models.Extensoes
Imports UAU.Helpers.Configurations

Partial Public Class GerSiAprov


    ''' <summary>
    ''' Returns a failing result when the process's SI total is zero or when DistribuirAcrescDesc
    ''' fails. Otherwise it returns the result of the last distribution step that ran, or the
    ''' initial success. Exceptions are rethrown unchanged.
    ''' </summary>
    Public Function AtualizaPorcentItemProcSi(empresa As Short, obra As String, processo As Integer, moedaAtiva As String, usuario As String, Optional geraProcessoFolha As Boolean = False, Optional aplicacaoMaterial As Boolean = False, Optional deletaItensZerados As Boolean = True, Optional valorParcExc As Double = 0, Optional obraComFechamentoAutomatico As FechamentoAutomatico = FechamentoAutomatico.fecConsultar, Optional fechandoMes As Boolean = False, Optional desconsiderarApropDataPgto As Boolean = False) As Comp.ResultadoExecucao
        Dim resultadoExecucao As New Comp.ResultadoExecucao
        Dim gerObras As New Talledex.UAU.Comp.GerObras
        Dim itemProcSi As UAU.Repositorio.ItemProcSI
        Dim projDao As New ProjecaoSI
        Dim gerProcessoPagamento As New Talledex.UAU.Comp.GerProcessoPagamento
        Dim geraItemProcSi As New Talledex.UAU.Comp.GerItemProcSI

        Dim qtdeItProcSi, precoItProcSi As Double
        Dim PorcItemProcSi, porcItemVinc, totalItensSiVinculados As Double
        Dim sql As String
        Dim apropDesc As Boolean

        Try
            resultadoExecucao.Sucesso = True

            ' With desconsiderarApropDataPgto set, apropDesc stays False. Shares are then taken
            ' from quantity times price, the item query is run without the flag, and zeroed items
            ' are deleted at the end.
            If Not (desconsiderarApropDataPgto) Then
                'Verificação se o cliente em questão deve considerar o campo DataPagto_as para apropriação, mesmo sem possuir projeções com taxa de administração em cedula.
                apropDesc = VerificarApropDataPagto(empresa, obra, processo)
            End If
            'Consulto as Sis do processo selecionado 
            itemProcSi = geraItemProcSi.ConsultarItemProcSiPorProcesso(empresa, obra, processo, apropDesc)

            ' This first pass only sums TotalSiAp over all rows, giving the divisor used for every
            ' row's Porc_itsi in the second pass.
            totalItensSiVinculados = 0
            While Not itemProcSi.UAURecordset.EOF
                totalItensSiVinculados += itemProcSi.DefaultView.Fields("TotalSiAp").Value
                itemProcSi.UAURecordset.MoveNext()
            End While

            ' The rewind is done only when rows exist, so the second pass starts again at the
            ' first row.
            If itemProcSi.RowCount > 0 Then
                itemProcSi.UAURecordset.MoveFirst()
            End If

            ' Returning here also keeps the divisions below from dividing by zero. A process with
            ' no rows gets this same message.
            If totalItensSiVinculados = 0 Then
                resultadoExecucao.Mensagem = "O valor total das SIs Aprovadas do processo [" & processo & "] são iguais a zero!" & vbCrLf & "Entre em contato com o suporte da Talledex."
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If

            'só atualiza os itens de vinculação que exsitam projeção para neles os informarem o percentual a vincular
            Dim itemProcSi2 As UAU.Repositorio.ItemProcSI = itemProcSi
            While Not itemProcSi2.DefaultView.EOF

                qtdeItProcSi = itemProcSi2.Qtde_itsi
                precoItProcSi = itemProcSi2.Preco_itsi

                ' Example with apropDesc False: rows of 2 x 50 and 3 x 100 whose TotalSiAp values
                ' sum to 400 give Porc_itsi of 100/400 = 0.25 and 300/400 = 0.75. When apropDesc
                ' is True, the numerator is the row's own TotalSiAp instead.
                If apropDesc Then
                    '''O percentual a atualizar deverá ser obtido, exclusivamente, pela divisão do valor do item da SI pelo valor 
                    '''total das SIs aprovadas. Não deverá considerar o percentual a apropriar ((Qtde x Preço) / TotalGeralApropriar * 100)
                    PorcItemProcSi = (Talledex.UAU.Comp.MetodosGerais.Dbl(itemProcSi.DefaultView.Fields("TotalSiAp").Value) / totalItensSiVinculados)
                Else
                    'Aqui segue como era antes - atentar que o totalItensSiVinculados teria outro valor (era o totalGeralProcesso)
                    PorcItemProcSi = (qtdeItProcSi * precoItProcSi) / totalItensSiVinculados
                End If

                ' PorcItem_itsi is the row's share of TotalPorItem, and a zero TotalPorItem gets a
                ' share of 1 rather than being divided. For example, 300 against a TotalPorItem of
                ' 1200 gives 0.25.
                If CDbl(itemProcSi.DefaultView.Fields("TotalPorItem").Value) = 0 Then
                    porcItemVinc = 1
                ElseIf apropDesc Then
                    '''Será o mesmo cálculo usado para obtenção do Porc_itSi
                    porcItemVinc = Talledex.UAU.Comp.MetodosGerais.Dbl(itemProcSi.DefaultView.Fields("TotalSiAp").Value) / CDbl(itemProcSi.DefaultView.Fields("TotalPorItem").Value)
                Else
                    porcItemVinc = (qtdeItProcSi * precoItProcSi) / CDbl(itemProcSi.DefaultView.Fields("TotalPorItem").Value)
                End If

                ' Str always writes a period as the decimal separator, so the percentages stay
                ' valid SQL under any culture. The row is matched on all ten key columns, with
                ' text values quote-doubled and PLMes_itsi written as MM/dd/yyyy.
                sql = " UPDATE ItemProcSi" &
                    " SET Porc_itsi = " & Str(PorcItemProcSi) & " , " &
                    "PorcItem_itsi = " & Str(porcItemVinc) & " " &
                    "WHERE Empresa_itsi = " & itemProcSi2.DefaultView.Fields("Empresa_itsi").Value &
                    "    AND NumProc_itsi = " & itemProcSi2.DefaultView.Fields("NumProc_itsi").Value &
                    "    AND Obra_itsi = '" & Replace(CStr(itemProcSi2.DefaultView.Fields("Obra_itsi").Value), "'", "''") & "'" &
                    "    AND InsumoProc_itsi = '" & Replace(CStr(itemProcSi2.DefaultView.Fields("InsumoProc_itsi").Value), "'", "''") & "'" &
                    "    AND Item_itsi = '" & Replace(CStr(itemProcSi2.DefaultView.Fields("Item_itsi").Value), "'", "''") & "'" &
                    "    AND Prod_itsi = " & itemProcSi2.DefaultView.Fields("Prod_itsi").Value &
                    "    AND Contrato_itsi = " & itemProcSi2.DefaultView.Fields("Contrato_itsi").Value &
                    "    AND Comp_itsi = '" & Replace(CStr(itemProcSi2.DefaultView.Fields("Comp_itsi").Value), "'", "''") & "'" &
                    "    AND InsumoPL_itsi = '" & Replace(CStr(itemProcSi2.DefaultView.Fields("InsumoPL_itsi").Value), "'", "''") & "'" &
                    "    AND PLMes_itsi = '" & Format(itemProcSi2.DefaultView.Fields("PLMes_itsi").Value, "MM/dd/yyyy") & "'"
                ' Adiciona o comando de atualização.
                projDao.AdicionarComando(sql)

                itemProcSi2.DefaultView.MoveNext()
            End While
            ' The UPDATE statements queued on projDao are run here together, after every row has
            ' been read.
            projDao.ExecutarComandos()
            itemProcSi2 = Nothing

            Dim aprovarAutomaticamente As Boolean = False
            ' fecConsultar makes the obra's setting be looked up. Any other value is taken as
            ' given, and only fecSim counts as automatic.
            If (obraComFechamentoAutomatico = FechamentoAutomatico.fecConsultar) Then  'não passou nada e então chama o verificar....
                aprovarAutomaticamente = VerificarFechamentoAutomatico(empresa, obra)
            Else
                aprovarAutomaticamente = obraComFechamentoAutomatico = FechamentoAutomatico.fecSim
            End If

            ' Discounts, surcharges and excluded parcels are redistributed only for automatically
            ' closing obras, and never when geraProcessoFolha or aplicacaoMaterial is set. The
            ' mode passed on is Nao when desconsiderarApropDataPgto is set, Sim when apropDesc is
            ' True, and consultar otherwise.
            If aprovarAutomaticamente And Not geraProcessoFolha And Not aplicacaoMaterial Then
                'A distribuição do valor dos descontos e acréscimos será feita de maneira proporcional aos valores totais das SIs.
                resultadoExecucao = DistribuirAcrescDesc(empresa, obra, processo, moedaAtiva, usuario, -1, 0, 0, obraComFechamentoAutomatico, fechandoMes,
                               If(desconsiderarApropDataPgto, ProcessoApropDataPagto.Nao, If(apropDesc, ProcessoApropDataPagto.Sim, ProcessoApropDataPagto.consultar)))
                ' A failed redistribution returns at once, so the excluded-parcel step and the
                ' zero-item deletion are skipped.
                If Not resultadoExecucao.Sucesso Then
                    Return resultadoExecucao
                End If
                'Caso o processo de comparação das SIs tenha gerado diferença para o valor à acumular, é necessário que este seja distribuído nas SIs:
                If valorParcExc > 0 Then
                    ' When apropDesc is True, this call gets the item rows as a list and no
                    ' amount; the other call gets valorParcExc. Either result replaces the one
                    ' from DistribuirAcrescDesc and is what the method returns.
                    If apropDesc Then
                        'Se utilizar data de pagamento, distribui com base nas Projeções
                        resultadoExecucao = DistribuirParcelaExcluidaPorDataPagamento(itemProcSi.GetToList(Of Repositorio.ItemProcSIInfo), usuario, moedaAtiva)
                    Else
                        'Se não utilizar data de pagamento, distribui com Base no DataVenc_Pd
                        resultadoExecucao = DistribuirParcelaExcluida(empresa, obra, processo, usuario, moedaAtiva, valorParcExc)
                    End If
                End If
            End If
            ' opcaoWhere 1 removes rows whose Porc_itsi is zero, which includes the rows whose
            ' quantity times price was zero in the pass above. When apropDesc is True, nothing is
            ' deleted here.
            If deletaItensZerados And apropDesc = False Then
                EliminarItemProcSIZero(empresa, obra, processo, 1)
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per InsumoProc_itsi with its summed quantity times price, and COALESCE turns
    ''' a sum over nulls into 0. A process with no rows gives an empty set, not a zero row.
    ''' </summary>
    Private Function ConsultarTotalSiAprovada(empresa As Short, obra As String,
                                        processo As Integer) As Repositorio.ItemProcSI

        Dim itensSiResult As New Repositorio.ItemProcSI

        Try
            Dim sql As String

            sql = " SELECT InsumoProc_itsi, COALESCE(SUM(Qtde_itsi * Preco_Itsi), 0) AS TotalSiAp FROM ItemProcSi"
            sql = sql & String.Format(" WHERE Empresa_itsi = {0}
                       AND Obra_itsi = '{1}'",
                       empresa, Replace(obra, "'", "''"))
            sql = sql & String.Format(" AND NumProc_itsi = {0} ", processo)
            sql = sql & " GROUP BY InsumoProc_itsi "
            itensSiResult.loadDefaultView(sql)

            Return itensSiResult
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso is always True on return, and a failing Alter shows up only as an exception.
    ''' </summary>
    Public Function AtualizaItemProcSi(infoItemProcSi As Repositorio.ItemProcSIInfo) As Comp.ResultadoExecucao

        Dim resultadoExecucao As New Comp.ResultadoExecucao
        Dim itemProcSi As New Repositorio.ItemProcSI
        Try
            resultadoExecucao.Sucesso = True
            itemProcSi.Alter(infoItemProcSi)
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the arguments one to one into a new ItemProcSIInfo and does not touch the database.
    ''' mesPl goes through CDate, so a string that cannot be read as a date in the current culture
    ''' throws.
    ''' </summary>
    Public Function PreencheInfoItemProcSi(empresa As Short, obra As String, processo As Integer,
                                           insumoProc As String, item As String, produto As Integer,
                                           contrato As Integer, composicao As String, insumoPl As String,
                                           mesPl As String, qtde As Double, preco As Double, percentual As Double,
                                           valDesconto As Double, valAcrescimo As Double,
                                           valParcelaExcluida As Double, percentualItem As Double) As Repositorio.ItemProcSIInfo

        Dim itemProcSiInfo As New Repositorio.ItemProcSIInfo
        Try
            itemProcSiInfo.Empresa_itsi = empresa
            itemProcSiInfo.Obra_itsi = obra
            itemProcSiInfo.NumProc_itsi = processo
            itemProcSiInfo.InsumoProc_itsi = insumoProc
            itemProcSiInfo.Item_itsi = item
            itemProcSiInfo.Prod_itsi = produto
            itemProcSiInfo.Contrato_itsi = contrato
            itemProcSiInfo.Comp_itsi = composicao
            itemProcSiInfo.InsumoPL_itsi = insumoPl
            itemProcSiInfo.PLMes_itsi = CDate(mesPl)
            itemProcSiInfo.Qtde_itsi = qtde
            itemProcSiInfo.Preco_itsi = preco
            itemProcSiInfo.Porc_itsi = percentual
            itemProcSiInfo.ValDesconto_itsi = valDesconto
            itemProcSiInfo.ValAcrescimo_itsi = valAcrescimo
            itemProcSiInfo.ValParcelaExcluida_itsi = valParcelaExcluida
            itemProcSiInfo.PorcItem_itsi = percentualItem
            Return itemProcSiInfo
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the process's items chosen by opcaoWhere, together with the rows that depend on
    ''' them.
    ''' </summary>
    Public Sub EliminarItemProcSIZero(empresa As Short, obra As String, processo As Integer, Optional opcaoWhere As Byte = 0, Optional considerarFormatado As Boolean = False, Optional whereComp As String = "")
        Dim sqlSB As New System.Text.StringBuilder()
        ' Some items are kept whatever the filter says: those tied to an AdContSi row with
        ' Preco_AdSi 0 whose measurement has Valor_AdSiMed equal to ValorExcedente_AdSiMed, with
        ' nulls counting as 0. The OUTER APPLY finds these items and the IS NULL test below
        ' excludes them.
        Dim sqlExclusao As String = "    OUTER APPLY (SELECT Empresa_AdSi 
                                                            FROM AdContSi AS acs 
                                                        INNER JOIN AdContSiMed AS acsm
                                                                ON acsm.NumAdContSi_AdSiMed = acs.Num_AdSi
                                                            WHERE acs.InsumoPL_AdSi = ItemProcSI.InsumoPL_itsi 
                                                            AND acs.PLMes_AdSi = ItemProcSI.PLMes_itsi 
                                                            AND acs.Empresa_AdSi = ItemProcSI.Empresa_itsi 
                                                            AND acs.Obra_AdSi = ItemProcSI.Obra_itsi 
                                                            AND acs.NumProc_AdSi = ItemProcSI.NumProc_itsi 
                                                            AND acs.InsumoProc_AdSi = ItemProcSI.InsumoProc_itsi 
                                                            AND acs.Item_AdSi = ItemProcSI.Item_itsi 
                                                            AND acs.Prod_AdSi = ItemProcSI.Prod_itsi 
                                                            AND acs.Contrato_AdSi = ItemProcSI.Contrato_itsi 
                                                            AND acs.Comp_AdSi = ItemProcSI.Comp_itsi
                                                            AND acs.Preco_AdSi = 0
                                                            AND ISNULL(acsm.Valor_AdSiMed,0) = ISNULL(acsm.ValorExcedente_AdSiMed,0) ) AS tabAdContSi "

        Try
            sqlSB.AppendLine(sqlExclusao + " WHERE Empresa_itsi = " & empresa & "   AND Obra_itsi = '" & Replace(obra, "'", "''") & "' AND NumProc_itsi = " & processo & " AND tabAdContSi.Empresa_AdSi IS NULL  ")
            ' opcaoWhere 0 matches a zero quantity times price, 1 matches a zero Porc_itsi, and 2
            ' uses the whereComp text as given. Any other value adds nothing, so every unprotected
            ' item of the process matches.
            Select Case opcaoWhere
                Case 0
                    ' The NUMERIC(18,2) cast rounds before comparing, so a value of 0.004 counts
                    ' as zero here but not in the plain comparison.
                    If considerarFormatado Then
                        sqlSB.AppendLine(" AND CAST(Qtde_itsi * Preco_itsi AS NUMERIC(18,2)) = 0 ")
                    Else
                        sqlSB.AppendLine(" AND Qtde_itsi * Preco_itsi = 0 ")
                    End If
                Case 1
                    sqlSB.AppendLine(" AND Porc_itsi = 0 ")
                Case 2
                    ' whereComp is appended after the WHERE clause, so it has to begin with a
                    ' connector such as AND.
                    sqlSB.AppendLine(whereComp) ' Repassa o where já configurado da função
            End Select
            ' The same fragment goes to every delete. Dependents go first because each finds its
            ' rows by joining ItemProcSi, and AdContSiMed comes before AdContSi because its join
            ' passes through AdContSi. Deleting ItemProcSi earlier would leave the later joins
            ' empty and the dependent rows in place.
            EliminarAdContSiMed(sqlSB.ToString)
            EliminarAdContSi(sqlSB.ToString)
            EliminarProcVinc(sqlSB.ToString)
            EliminarSiSaida(sqlSB.ToString)
            EliminarItemProcSI(sqlSB.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the single-process overload step for step, but selects several processes at once by
    ''' a composite key.
    ''' </summary>
    Public Sub EliminarItemProcSIZeroProcessos(chaveProcessos As String, Optional opcaoWhere As Byte = 0, Optional considerarFormatado As Boolean = False, Optional whereComp As String = "")
        Dim sqlSB As New System.Text.StringBuilder()
        Dim sqlExclusao As String = "    OUTER APPLY (SELECT Empresa_AdSi 
                                                            FROM AdContSi AS acs 
                                                        INNER JOIN AdContSiMed AS acsm
                                                                ON acsm.NumAdContSi_AdSiMed = acs.Num_AdSi
                                                            WHERE acs.InsumoPL_AdSi = ItemProcSI.InsumoPL_itsi 
                                                            AND acs.PLMes_AdSi = ItemProcSI.PLMes_itsi 
                                                            AND acs.Empresa_AdSi = ItemProcSI.Empresa_itsi 
                                                            AND acs.Obra_AdSi = ItemProcSI.Obra_itsi 
                                                            AND acs.NumProc_AdSi = ItemProcSI.NumProc_itsi 
                                                            AND acs.InsumoProc_AdSi = ItemProcSI.InsumoProc_itsi 
                                                            AND acs.Item_AdSi = ItemProcSI.Item_itsi 
                                                            AND acs.Prod_AdSi = ItemProcSI.Prod_itsi 
                                                            AND acs.Contrato_AdSi = ItemProcSI.Contrato_itsi 
                                                            AND acs.Comp_AdSi = ItemProcSI.Comp_itsi
                                                            AND acs.Preco_AdSi = 0
                                                            AND ISNULL(acsm.Valor_AdSiMed,0) = ISNULL(acsm.ValorExcedente_AdSiMed,0) ) AS tabAdContSi "
        Try
            ' chaveProcessos is inserted unchanged into IN (...), so it must be a comma-separated
            ' list of quoted keys of the form empresa|obra|processo, for example
            ' '1|OB01|25','1|OB01|26'.
            sqlSB.AppendLine(sqlExclusao + " WHERE CAST(Empresa_itsi As VARCHAR) + '|' + Obra_itsi + '|' + CAST(NumProc_itsi AS VARCHAR) IN (" & chaveProcessos & ") AND tabAdContSi.Empresa_AdSi IS NULL  ")
            Select Case opcaoWhere
                Case 0
                    If considerarFormatado Then
                        sqlSB.AppendLine(" AND CAST(Qtde_itsi * Preco_itsi AS NUMERIC(18,2)) = 0 ")
                    Else
                        sqlSB.AppendLine(" AND Qtde_itsi * Preco_itsi = 0 ")
                    End If
                Case 1
                    sqlSB.AppendLine(" AND Porc_itsi = 0 ")
                Case 2
                    sqlSB.AppendLine(whereComp) ' Repassa o where já configurado da função
            End Select
            EliminarAdContSiMed(sqlSB.ToString)
            EliminarAdContSi(sqlSB.ToString)
            EliminarProcVinc(sqlSB.ToString)
            EliminarSiSaida(sqlSB.ToString)
            EliminarItemProcSI(sqlSB.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' strMeses is inserted into IN (...) unchanged, so it must be a list of quoted date literals.
    ''' When it is null or empty, discounts and surcharges are cleared in every month of the
    ''' process.
    ''' </summary>
    Public Sub ZerarDescontosEAcrescimosDasSIs(empresa As Short, obra As String, processo As Integer, strMeses As String)
        Dim UAU As New DAL.SqlClientEntity
        Try
            Dim sql As String = String.Format("UPDATE ItemProcSI SET ValDesconto_itsi = 0, ValAcrescimo_itsi = 0 WHERE Empresa_itsi = {0} AND Obra_itsi = '{1}' AND NumProc_itsi = {2}", empresa, Replace(obra, "'", "''"), processo)
            If Not String.IsNullOrEmpty(strMeses) Then sql &= String.Format(" AND PLMes_itsi IN ({0}) ", strMeses)

            UAU.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Covers every process of the obra and always uses the rounded zero test. If whereComp is
    ''' given, it is appended after that test and must begin with a connector.
    ''' </summary>
    Public Sub EliminarItemProcSIZero(empresa As Short, obra As String, Optional whereComp As String = "")
        Dim sqlSB As New System.Text.StringBuilder()
        Dim sqlExclusao As String = "    OUTER APPLY (SELECT Empresa_AdSi 
                                                            FROM AdContSi AS acs 
                                                        INNER JOIN AdContSiMed AS acsm
                                                                ON acsm.NumAdContSi_AdSiMed = acs.Num_AdSi
                                                            WHERE acs.InsumoPL_AdSi = ItemProcSI.InsumoPL_itsi 
                                                            AND acs.PLMes_AdSi = ItemProcSI.PLMes_itsi 
                                                            AND acs.Empresa_AdSi = ItemProcSI.Empresa_itsi 
                                                            AND acs.Obra_AdSi = ItemProcSI.Obra_itsi 
                                                            AND acs.NumProc_AdSi = ItemProcSI.NumProc_itsi 
                                                            AND acs.InsumoProc_AdSi = ItemProcSI.InsumoProc_itsi 
                                                            AND acs.Item_AdSi = ItemProcSI.Item_itsi 
                                                            AND acs.Prod_AdSi = ItemProcSI.Prod_itsi 
                                                            AND acs.Contrato_AdSi = ItemProcSI.Contrato_itsi 
                                                            AND acs.Comp_AdSi = ItemProcSI.Comp_itsi
                                                            AND acs.Preco_AdSi = 0
                                                            AND ISNULL(acsm.Valor_AdSiMed,0) = ISNULL(acsm.ValorExcedente_AdSiMed,0) ) AS tabAdContSi "

        Try
            sqlSB.AppendLine(sqlExclusao + " WHERE Empresa_itsi = " & empresa & "   AND Obra_itsi = '" & Replace(obra, "'", "''") & "' AND CAST(Qtde_itsi * Preco_itsi AS NUMERIC(18,2)) = 0  AND tabAdContSi.Empresa_AdSi IS NULL ")
            sqlSB.AppendLine(whereComp) ' Repassa o where já configurado da função
            EliminarAdContSiMed(sqlSB.ToString)
            EliminarAdContSi(sqlSB.ToString)
            EliminarProcVinc(sqlSB.ToString)
            EliminarSiSaida(sqlSB.ToString)
            EliminarItemProcSI(sqlSB.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' sqlWhere follows the join text directly, so it must open with the OUTER APPLY fragment or a
    ''' WHERE clause, and it may refer to ItemProcSi columns. Rows are reached only through an
    ''' AdContSi row joined to ItemProcSi on all ten key columns, so this must run before
    ''' EliminarAdContSi and EliminarItemProcSI.
    ''' </summary>
    Public Sub EliminarAdContSiMed(ByVal sqlWhere As String)

        Dim UAU As New DAL.SqlClientEntity

        Try
            UAU.ExecuteSql("DELETE FROM AdContSIMed
                               FROM AdContSIMed INNER Join AdContSi 
                               On Num_AdSi                      = NumAdContSi_AdSiMed 
                               INNER Join ItemProcSI 
                               On AdContSi.Empresa_AdSi		    = ItemProcSi.Empresa_itsi 
                               And AdContSi.Obra_AdSi			= ItemProcSi.Obra_itsi 
                               And AdContSi.NumProc_AdSi		= ItemProcSi.NumProc_itsi 
                               And AdContSi.InsumoProc_AdSi	= ItemProcSi.InsumoProc_itsi 
                               And AdContSi.Item_AdSi			= ItemProcSi.Item_itsi 
                               And AdContSi.Prod_AdSi			= ItemProcSi.Prod_itsi 
                               And AdContSi.Contrato_AdSi		= ItemProcSi.Contrato_itsi 
                               And AdContSi.Comp_AdSi			= ItemProcSi.Comp_itsi 
                               And AdContSi.InsumoPL_AdSi		= ItemProcSi.InsumoPL_itsi 
                               And AdContSi.PLMes_AdSi			= ItemProcSi.PLMes_itsi " & sqlWhere)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Joins ItemProcSi on the ten key columns. The fragment's inner query names its AdContSi as
    ''' acs, which keeps it apart from the table deleted here. This must run before
    ''' EliminarItemProcSI with the same filter.
    ''' </summary>
    Public Sub EliminarAdContSi(ByVal sqlWhere As String)

        Dim UAU As New DAL.SqlClientEntity

        Try
            UAU.ExecuteSql("DELETE FROM AdContSI
                               FROM AdContSI INNER JOIN ItemProcSI 
                               ON AdContSi.Empresa_AdSi		= ItemProcSi.Empresa_itsi 
                               AND AdContSi.Obra_AdSi		= ItemProcSi.Obra_itsi 
                               AND AdContSi.NumProc_AdSi	= ItemProcSi.NumProc_itsi 
                               AND AdContSi.InsumoProc_AdSi	= ItemProcSi.InsumoProc_itsi 
                               AND AdContSi.Item_AdSi		= ItemProcSi.Item_itsi 
                               AND AdContSi.Prod_AdSi		= ItemProcSi.Prod_itsi 
                               AND AdContSi.Contrato_AdSi	= ItemProcSi.Contrato_itsi 
                               AND AdContSi.Comp_AdSi		= ItemProcSi.Comp_itsi 
                               AND AdContSi.InsumoPL_AdSi	= ItemProcSi.InsumoPL_itsi 
                               AND AdContSi.PLMes_AdSi		= ItemProcSi.PLMes_itsi " & sqlWhere)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' ProcVinc rows are matched to ItemProcSi on the same ten columns. Run this before
    ''' EliminarItemProcSI with the same sqlWhere, because afterwards nothing matches.
    ''' </summary>
    Public Sub EliminarProcVinc(ByVal sqlWhere As String)

        Dim UAU As New DAL.SqlClientEntity

        Try
            UAU.ExecuteSql("DELETE FROM ProcVinc
                              FROM ProcVinc INNER JOIN ItemProcSI
                              ON ProcVinc.Empresa_PrVinc		= ItemProcSI.Empresa_itsi
                              AND ProcVinc.Obra_PrVinc		    = ItemProcSI.Obra_itsi
                              AND ProcVinc.NumProc_PrVinc		= ItemProcSI.NumProc_itsi
                              AND ProcVinc.InsumoProc_PrVinc	= ItemProcSI.InsumoProc_itsi
                              AND ProcVinc.Item_PrVinc		    = ItemProcSI.Item_itsi
                              AND ProcVinc.Prod_PrVinc		    = ItemProcSI.Prod_itsi
                              AND ProcVinc.Contrato_PrVinc	    = ItemProcSI.Contrato_itsi
                              AND ProcVinc.Comp_PrVinc		    = ItemProcSI.Comp_itsi
                              AND ProcVinc.InsumoPL_PrVinc	    = ItemProcSI.InsumoPL_itsi
                              AND ProcVinc.PLMes_PrVinc		    = ItemProcSI.PLMes_itsi " & sqlWhere)

        Catch ex As Exception
            Throw

        End Try
    End Sub

End Class
