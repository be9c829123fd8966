' Turns the items of a payment process into approved SI entries drawn from the work's monthly
' planning, and prepares the delivery-date history for the process. GerarSiAprovada groups each
' item's SI lines and reads whether each input is planned by quantity or by value. It collects
' pending planned amounts month by month until the required amount is covered, and hands amounts
' from other months to AnteciparSiPend when the parameters call for it. It then saves the lines
' and asks ProjecaoSI to generate the SI list. PreencherInfoHistoricoDtEntrega builds a history
' record with order number 0, and AtualizarOrdemCompraAcompEntrega stamps the purchase order
' number onto history and stock records.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamentoSimplificado

#Region "Métodos para PA"

    ''' <summary>
    ''' Copies the order number held in DadosOrdemCompra onto every delivery-date history record and
    ''' every stock record of every process item. It changes the objects in place so these child
    ''' records refer to the same order.
    ''' </summary>
    Private Sub AtualizarOrdemCompraAcompEntrega(processo As ProcessoPagamento)
        Try

            'histórico de Data de Entrega
            For Each historico In processo.DadosHistoricoDTEntrega
                ' Overwrites whatever order number the record held, such as the 0 that
                ' PreencherInfoHistoricoDtEntrega puts in new records.
                historico.NumOC_HDt = processo.DadosOrdemCompra.NumeroOC_Ocp
            Next

            'Itens de estoque dos itens do processo
            For Each item In processo.ListaItensProcesso
                For Each estoque In item.ListaFEstoque
                    estoque.NumOC_Est = processo.DadosOrdemCompra.NumeroOC_Ocp
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Geração item processo SI aprovada
    Private Function GerarSiAprovada(dadosProcesso As ProcessoPagamento, Optional overrideUtilizacaoVerba As Integer? = Nothing) As ResultadoExecucao

        ' Sucesso stays False, with a message naming company, work, contract, product, item,
        ' service and input, when a grouped line lacks enough planning. It becomes True only after
        ' GerarSILista has succeeded for every process item. These helper objects are shared by
        ' all iterations, and servicoSiGerar keeps adding to its listaSIGerar across items.
        Dim objRetorno As New ResultadoExecucao
        Dim cSiAprov As New GerSiAprov
        Dim cItemprocsi As New GerItemProcSI
        Dim servicoSiGerar As New ProjecaoSI

        Try
            objRetorno.Sucesso = False

            Dim sqlEnt As New UAU.DAL.SqlClientEntity
            Dim cObras As New GerObras
            Dim cPlanejamento As New GerPlanejamento
            Dim qtdeMeses As Long
            Dim qtdeMesesLoop As Integer
            Dim RsItensProc As UAUADODB.Recordset
            Dim Sql As String
            Dim vtotal As Double
            Dim param As String
            Dim qCol As String
            Dim cRsTeldeLin As UAUADODB.Recordset
            Dim utilSieg As Byte
            Dim utilizacaoVerba As Byte

            ' utilizacaoVerba picks the month filter built below: 0 matches only the target month,
            ' 1 adds no month condition and 2 takes the target month and later ones. Without an
            ' override it comes from the work's TipoUtilFin_Obr, and an override given as Integer?
            ' is narrowed to Byte.
            If overrideUtilizacaoVerba.HasValue Then
                utilizacaoVerba = overrideUtilizacaoVerba
            Else
                Dim objObra As Talledex.UAU.Repositorio._Obras
                objObra = cObras.ConsultarObraChave(dadosProcesso.Dados_proc.Empresa_proc, dadosProcesso.Dados_proc.Obra_Proc)
                utilizacaoVerba = objObra.TipoUtilFin_Obr
            End If

            Dim qtdeVinc As Double
            Dim valNecessarioAdicionar As Double
            Dim vincPl As New VinculoPLSimplificado
            Dim vinculoPL As New List(Of VinculoPLSimplificado)

            ' Lines that agree on every grouped field, PLMes, quantity and percentages included,
            ' collapse into one line whose Preco_itsi is the sum of their prices. For example, two
            ' lines differing only by prices 40 and 60 become one line priced 100.
            For Each itemProc In dadosProcesso.ListaItensProcesso

                'volta a lista para utilizar o agrupamento e somar os itens repetidos, isso foi feito para corrigir o erro de PLMes do mesmo insumo, porem diferentes
                Dim listaSemPlanejMes = (
                    From item In itemProc.ListaItemProcSi
                    Group item By item.Empresa_itsi, item.Obra_itsi, item.NumProc_itsi, item.InsumoProc_itsi, item.Item_itsi, item.Prod_itsi, item.Contrato_itsi, item.Comp_itsi, item.InsumoPL_itsi, item.PLMes_itsi, item.Qtde_itsi, item.Porc_itsi, item.ValDesconto_itsi, item.ValAcrescimo_itsi, item.ValParcelaExcluida_itsi, item.PorcItem_itsi
                    Into Group
                    Select New ItemProcSIInfo With {
                        .Empresa_itsi = Empresa_itsi,
                        .Obra_itsi = Obra_itsi,
                        .NumProc_itsi = NumProc_itsi,
                        .InsumoProc_itsi = InsumoProc_itsi,
                        .Item_itsi = Item_itsi,
                        .Prod_itsi = Prod_itsi,
                        .Contrato_itsi = Contrato_itsi,
                        .Comp_itsi = Comp_itsi,
                        .InsumoPL_itsi = InsumoPL_itsi,
                        .PLMes_itsi = PLMes_itsi,
                        .Qtde_itsi = Qtde_itsi,
                        .Porc_itsi = Porc_itsi,
                        .ValDesconto_itsi = ValDesconto_itsi,
                        .ValAcrescimo_itsi = ValAcrescimo_itsi,
                        .ValParcelaExcluida_itsi = ValParcelaExcluida_itsi,
                        .PorcItem_itsi = PorcItem_itsi,
                        .Preco_itsi = Group.Sum(Function(x) x.Preco_itsi)
                    }).ToList

                Dim listaItemProcSi As List(Of ItemProcSIInfo) = listaSemPlanejMes

                For Each itemProcSi In listaItemProcSi

                    'Consulta o tipo de utilização do insumo
                    Sql = "SELECT G1G2_ins FROM  Insumos WHERE Empresa_ins = " & itemProcSi.Empresa_itsi & " AND OBra_ins = '" & Replace(itemProcSi.Obra_itsi, "'", "''") & "' AND cod_ins = '" & Replace(itemProcSi.InsumoPL_itsi, "'", "''") & "' "
                    ' G1G2_ins decides whether the input is planned by quantity (value 1) or by
                    ' value (any other). When the query returns no row, utilSieg is left as it was
                    ' for the previous line, starting at 0.
                    cRsTeldeLin = sqlEnt.LoadSqlRecordset(Sql)
                    If Not cRsTeldeLin.EOF Then
                        utilSieg = CByte(cRsTeldeLin.Fields("G1G2_ins").Value)
                    End If

                    ' qtdeVinc is the amount the planning must cover: the line's quantity for
                    ' quantity-planned inputs, otherwise its summed price rounded to two decimals.
                    If (utilSieg = 1) Then
                        qtdeVinc = CDbl(CDec(itemProcSi.Qtde_itsi))
                    Else
                        qtdeVinc = FormatNumber(itemProcSi.Preco_itsi, 2)
                    End If

                    Dim primeiroMes As Boolean = False
                    'Conferir o valor do Mes Planejamento igual ao mês da Data de Pagamento do processo

                    If dadosProcesso.DadosProcParam.ApropDataPgto_procpar Then
                        ' With ApropDataPgto_procpar set, the target month is the first day of the
                        ' month of the first installment's payment date; a payment in March gives
                        ' the first of March. Otherwise the line's own planning month is used.
                        ' param is parsed with CDate below and also compared as text in the
                        ' recordset filter.
                        param = "01/" & dadosProcesso.ListaParcProc.First.DtPagParc_Proc.ToString("MM/yyyy")
                    Else
                        param = itemProcSi.PLMes_itsi
                    End If

                    ' The condition text built here goes to ConsultarSiPendente as an extra filter
                    ' on PlMes_si.
                    Select Case utilizacaoVerba
                        Case 0  'Sieg
                            Sql = " AND PlMes_si = " & MetodosGerais.FormatarDataBD(CDate(param), False)
                        Case 1  'Senior
                            Sql = ""
                        Case 2  'Senior e Sieg
                            Sql = " AND PlMes_si >= " & MetodosGerais.FormatarDataBD(CDate(param), False)
                    End Select

                    'Pegar o Valor dos itens dos contratos a gerar
                    RsItensProc = cPlanejamento.ConsultarSiPendente(
                                                                    dadosProcesso.Dados_proc.Empresa_proc,
                                                                    dadosProcesso.Dados_proc.Obra_Proc,
                                                                    itemProcSi.Prod_itsi,
                                                                    itemProcSi.Contrato_itsi,
                                                                    itemProcSi.Item_itsi,
                                                                    itemProcSi.Comp_itsi,
                                                                    itemProcSi.InsumoPL_itsi,
                                                                    Sql,
                                                                    False,
                                                                    False
                                                                    )

                    'Vinculos para gerar
                    vinculoPL = New List(Of VinculoPLSimplificado)
                    ' With no pending planning rows, qtdeMeses is 0 and the line ends in the
                    ' insufficient-planning message.
                    If Not RsItensProc.EOF Then
                        qtdeMesesLoop = 0
                        qtdeMeses = 0
                        ' vtotal keeps the first row's Qdade_si; it becomes the quantity of
                        ' value-planned lines when the first link is written.
                        vtotal = CDbl(RsItensProc.Fields("Qdade_si").Value)

                        'Verificar se há valor planejado para o período
                        Dim valorTotalAprovado As Double = 0
                        ' This first pass sums everything pending for the line, as quantity or as
                        ' quantity times price. If that total rounded to two decimals is below
                        ' qtdeVinc, no link is built and the line fails.
                        While Not RsItensProc.EOF

                            If utilSieg = 1 Then
                                valorTotalAprovado += RsItensProc.Fields("Qdade_si").Value
                            Else
                                valorTotalAprovado += RsItensProc.Fields("Qdade_si").Value * RsItensProc.Fields("Preco_si").Value
                            End If

                            RsItensProc.MoveNext()
                        End While

                        'Montar as parcelas com seus valores dos meses
                        If CDec(FormatNumber(valorTotalAprovado, 2)) >= CDec(FormatNumber(qtdeVinc, 2)) Then

                            ' Rewinds the recordset, because the summing loop left it at EOF.
                            RsItensProc.MoveFirst()
                            ' Two passes over the same rows: pass 0 filters to the target month so
                            ' its planning is used first, and pass 1 takes the other months in
                            ' recordset order. When qtdeVinc is 0 only pass 0 runs and the While
                            ' condition adds nothing, so a zero requirement also ends in the error
                            ' message.
                            For j As Integer = 0 To If(qtdeVinc > 0, 1, 0)

                                If j = 0 Then
                                    RsItensProc.Filter = "PlMes_si = '" & param & "'"
                                Else
                                    RsItensProc.Filter = "PlMes_si <> '" & param & "'"
                                End If

                                'para cada mês trazido
                                While (Not RsItensProc.EOF And qtdeVinc > 0)

                                    vincPl = New VinculoPLSimplificado
                                    If utilSieg = 1 Then
                                        valNecessarioAdicionar = RsItensProc.Fields("Qdade_si").Value
                                    Else
                                        valNecessarioAdicionar = RsItensProc.Fields("Qdade_si").Value * RsItensProc.Fields("Preco_si").Value
                                    End If

                                    'Se o planejamento para o mês é maior que zero 
                                    If (valNecessarioAdicionar > 0) Then

                                        'Se o planejamento do mês é maior que o valor exigido, adapta como max
                                        If valNecessarioAdicionar > qtdeVinc Then
                                            ' Each month contributes at most what is still
                                            ' missing. Example: qtdeVinc 150, target month 100,
                                            ' another month 80. Pass 0 links 100 and leaves 50,
                                            ' then pass 1 links 50 from the other month, and
                                            ' qtdeVinc reaches 0, which stops the loop. Months
                                            ' with zero or negative planning are skipped.
                                            valNecessarioAdicionar = qtdeVinc
                                        End If

                                        vincPl.Total = valNecessarioAdicionar
                                        vincPl.MesPlanejamento = CDate(RsItensProc.Fields("PlMes_si").Value)

                                        qtdeVinc = qtdeVinc - valNecessarioAdicionar

                                        qtdeMeses += 1
                                        vinculoPL.Add(vincPl)

                                    End If

                                    RsItensProc.MoveNext()
                                End While

                            Next

                        End If
                    Else
                        qtdeMeses = 0
                    End If

                    'Se não possui vínculos no período
                    If qtdeMeses = 0 Then
                        'sem MES para adicionar
                        'Se não há planejamento, aborta
                        objRetorno.Mensagem = "Não possui planejamento suficiente, verifique." &
                            vbCrLf & "Empresa : " & itemProcSi.Empresa_itsi &
                            vbCrLf & "Obra    : " & itemProcSi.Obra_itsi &
                            vbCrLf & "Contrato: " & itemProcSi.Contrato_itsi &
                            vbCrLf & "Produto : " & itemProcSi.Prod_itsi &
                            vbCrLf & "Item    : " & itemProcSi.Item_itsi &
                            vbCrLf & "Serviço : " & itemProcSi.Comp_itsi &
                            vbCrLf & "Insumo  : " & itemProcSi.InsumoPL_itsi

                        ' Processing stops at the first uncovered line; Sucesso is still False
                        ' from the start of the method.
                        Return objRetorno

                    Else
                        Dim valorJaAprovado As Double
                        Dim itemProcSiInfo As ItemProcSIInfo

                        'desmembra em vários itens SI
                        For qtdeMesesLoop = 0 To qtdeMeses - 1
                            'ADICIONA OS VALORES CONTABILIZADOS NO MES NO QUAL ESTÁ SENDO APROPRIADO A PARCELA
                            If vinculoPL(qtdeMesesLoop).MesPlanejamento <> CDate(param) And (dadosProcesso.DadosProcParam.ApropDataPgto_procpar = True Or utilizacaoVerba = 2) Then


                                ' A link from a month other than param is passed to
                                ' AnteciparSiPend, with its own month as source and param in
                                ' PLMes_itsi, when payment-date appropriation is on or
                                ' utilizacaoVerba is 2. In the 150 example, the 50 from the other
                                ' month goes this way.
                                valorJaAprovado = vinculoPL(qtdeMesesLoop).Total

                                'Se não aprova novamente SI para o MES da parcela que está sendo gerada, aprova totalmente o planejado.
                                'aprovar o que for, passando o valor da prevista que ja foi aprovado e o valor total aprovado
                                itemProcSiInfo = New ItemProcSIInfo
                                itemProcSiInfo.Empresa_itsi = itemProcSi.Empresa_itsi
                                itemProcSiInfo.Obra_itsi = itemProcSi.Obra_itsi
                                itemProcSiInfo.InsumoPL_itsi = itemProcSi.InsumoPL_itsi
                                itemProcSiInfo.Comp_itsi = itemProcSi.Comp_itsi
                                itemProcSiInfo.Item_itsi = itemProcSi.Item_itsi
                                itemProcSiInfo.Contrato_itsi = itemProcSi.Contrato_itsi
                                itemProcSiInfo.Prod_itsi = itemProcSi.Prod_itsi
                                itemProcSiInfo.PLMes_itsi = CDate(param)

                                cSiAprov.Usuario = dadosProcesso.Dados_proc.User_Proc
                                cSiAprov.MoedaAtiva = "$"
                                cSiAprov.AnteciparSiPend(itemProcSiInfo, valorJaAprovado, CStr(vinculoPL(qtdeMesesLoop).MesPlanejamento), utilSieg, False, True, 0, 1, False, 0, False)

                                qCol = param
                            Else
                                qCol = param
                            End If

                            itemProcSi.NumProc_itsi = dadosProcesso.Dados_proc.Num_Proc
                            ' The first link rewrites the line with that link's amount and sets
                            ' its month to param. Each later link adds its total to the quantity
                            ' (quantity-planned) or to the price (value-planned). The line is
                            ' saved after every link, so links of 100 and 50 save it first with
                            ' 100 and then with 150.
                            If primeiroMes Then
                                If utilSieg = 1 Then
                                    itemProcSi.Qtde_itsi = CDbl(CDec(itemProcSi.Qtde_itsi) + CDec(vinculoPL(qtdeMesesLoop).Total))
                                Else
                                    itemProcSi.Preco_itsi = CDbl(CDec(itemProcSi.Preco_itsi) + CDec(vinculoPL(qtdeMesesLoop).Total))
                                End If
                            Else
                                ' Value-planned lines take vtotal as quantity and the link total
                                ' as price, while quantity-planned lines take the link total as
                                ' quantity and keep their price.
                                itemProcSi.Qtde_itsi = IIf(cRsTeldeLin.Fields("G1G2_ins").Value = 1, CDec(vinculoPL(qtdeMesesLoop).Total), CDec(vtotal))
                                itemProcSi.Preco_itsi = IIf(cRsTeldeLin.Fields("G1G2_ins").Value = 1, itemProcSi.Preco_itsi, CDec(vinculoPL(qtdeMesesLoop).Total))
                                itemProcSi.PLMes_itsi = CDate(qCol)
                            End If

                            cItemprocsi.GravarItemProcSi(itemProcSi)
                            primeiroMes = True

                            'OBJETO QUE VAI PODER PEGAR VALORES JA PLANEJADOS
                            servicoSiGerar.empresa = itemProcSi.Empresa_itsi
                            ' These scalar fields are overwritten on each link, so they end up
                            ' holding the keys of the last line processed before GerarSILista
                            ' runs.
                            servicoSiGerar.obra = itemProcSi.Obra_itsi
                            servicoSiGerar.insumo = itemProcSi.InsumoPL_itsi
                            servicoSiGerar.servico = itemProcSi.Comp_itsi
                            servicoSiGerar.item = itemProcSi.Item_itsi
                            servicoSiGerar.mes = CStr(itemProcSi.PLMes_itsi)
                            servicoSiGerar.contrato = itemProcSi.Contrato_itsi
                            servicoSiGerar.produto = itemProcSi.Prod_itsi

                            ' Each link adds one pending SI entry for the target month, with all
                            ' amounts passed as zero.
                            servicoSiGerar.listaSIGerar.Add(New SiPendInfo(itemProcSi.Empresa_itsi, itemProcSi.Obra_itsi, itemProcSi.InsumoPL_itsi, itemProcSi.Comp_itsi, itemProcSi.Item_itsi, 0, 0, CDate(qCol), itemProcSi.Contrato_itsi, itemProcSi.Prod_itsi, 0, 0, 0, 0))
                        Next

                    End If
                Next

                ' Generation runs once per process item, after all its grouped lines. A failed
                ' result is returned as it is, and only the last item's successful result reaches
                ' the final Sucesso = True.
                objRetorno = servicoSiGerar.GerarSILista("ROOT", "R$")

                If Not objRetorno.Sucesso Then
                    Return objRetorno
                End If
            Next


            objRetorno.Sucesso = True
            Return objRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a one-element list holding a new delivery-date history record for the process,
    ''' stamped with the user generating the process and today's date.
    ''' </summary>
    Private Function PreencherInfoHistoricoDtEntrega(processo As ProcessoPagamento, dataEntrega As Date) As List(Of HistoricoDtEntregaInfo)
        Try

            Dim infoHistorico As New HistoricoDtEntregaInfo
            Dim infoHistoricoList As New List(Of HistoricoDtEntregaInfo)

            With infoHistorico
                .Empresa_HDt = processo.Dados_proc.Empresa_proc
                .Obra_HDt = processo.Dados_proc.Obra_Proc
                ' The order number starts at 0; AtualizarOrdemCompraAcompEntrega sets it on the
                ' records held in DadosHistoricoDTEntrega.
                .NumOC_HDt = 0
                .NumProc_HDt = processo.Dados_proc.Num_Proc
                ' Formatting to a short date string and parsing it back drops the time part, using
                ' the current culture's date format; DataAlt_HDt is treated the same way.
                .DataEntrega_HDt = CDate(dataEntrega.ToString("d"))  'data da entrega prevista na OC
                .Anexos_HDt = CByte(0)
                .UsrAlt_HDt = processo.Dados_proc.User_Proc 'o que vai fazer inclusão da data de entrega é o usuário que está gerando o processo
                .DataAlt_HDt = CDate(Now.ToString("d"))
                ' The real delivery date, its user and the confirmation date are left null in the
                ' new record.
                .SetColumnNull(.ColumnNames.DataRealEnt_HDt)
                .SetColumnNull(.ColumnNames.UsrRealEnt_HDT)
                .SetColumnNull(.ColumnNames.DataConf_HDT)

                infoHistoricoList.Add(infoHistorico)
            End With

            Return infoHistoricoList
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


End Class
