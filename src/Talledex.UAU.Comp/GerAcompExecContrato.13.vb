' Reads contract execution tracking rows (AcompExecContrato), with or without the matching
' contract item's description and price, and records a tracking entry's link to a budget service
' item. GravarAcompContratoComVinculoOrcamentoDireto maps repository records onto an
' AcompContrato.Acompanhamento and may first undo a link from an earlier month. It then deletes
' any existing budget link for the tracking key and calls GravarAcompContratoComVinculoOrcamento.
' That method validates the month, the quantity and the user's permission before inserting one
' AcompExeOrcamento row and one PlanilhaAcServico row that share a tracking number. Every method
' rethrows any exception unchanged.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerAcompExecContrato
    ''' <summary>
    ''' Filters by company, contract and service code only, so the returned entity can hold several
    ''' rows, one for each tracked item of the contract using that service. The inner join to
    ''' ItensContrato adds each item's description and price, and it drops tracking rows that have
    ''' no matching contract item.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoPorCodigoServico(codEmpresa As Integer, numContrato As Integer, codItemServ As String) As AcompExecContrato
        Try

            Dim acomp As New AcompExecContrato()

            ' The table wildcard keeps all tracking columns in the result alongside the two item
            ' columns added next.
            acomp.Query.AddResultExpression("AcompExecContrato.*")
            acomp.Query.AddResultColumn("Descr_itens")
            acomp.Query.AddResultColumn("Preco_itens")
            acomp.Joins.Add("ItensContrato", JoinParameter.enumJoinType.Inner)
            ' These three column pairs together (company, contract, item) tie each tracking row to
            ' exactly one contract item.
            acomp.Joins("ItensContrato").Empresa_aec.JoinColumn = "Empresa_itens"
            acomp.Joins("ItensContrato").Contrato_aec.JoinColumn = "Contrato_itens"
            acomp.Joins("ItensContrato").Item_aec.JoinColumn = "Item_itens"

            acomp.Where.Empresa_aec.Value = codEmpresa
            acomp.Where.Contrato_aec.Value = numContrato
            acomp.Where.Serv_aec.Value = codItemServ

            ' "AND" makes the row satisfy every Where value set above at once.
            acomp.Query.Load("AND")
            Return acomp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other two queries there is no join here, so Descr_itens and Preco_itens are not
    ''' loaded. The filter adds the item code to the service code.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoPorItemEServico(codEmpresa As Integer, numContrato As Integer, codigoItem As String, codigoServico As String) As AcompExecContrato
        Try
            Dim acomp As New AcompExecContrato()

            acomp.Where.Empresa_aec.Value = codEmpresa
            acomp.Where.Contrato_aec.Value = numContrato
            acomp.Where.Item_aec.Value = codigoItem
            acomp.Where.Serv_aec.Value = codigoServico

            acomp.Query.Load("AND")

            Return acomp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same join as the service-code query, but narrows the result to a single tracking
    ''' code Cod_aec within the contract.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoPorChave(codEmpresa As Integer, numContrato As Integer, codAec As Integer) As AcompExecContrato
        Try
            Dim acomp As New AcompExecContrato()

            acomp.Query.AddResultExpression("AcompExecContrato.*")
            acomp.Query.AddResultColumn("Descr_itens")
            acomp.Query.AddResultColumn("Preco_itens")
            acomp.Joins.Add("ItensContrato", JoinParameter.enumJoinType.Inner)
            acomp.Joins("ItensContrato").Empresa_aec.JoinColumn = "Empresa_itens"
            acomp.Joins("ItensContrato").Contrato_aec.JoinColumn = "Contrato_itens"
            acomp.Joins("ItensContrato").Item_aec.JoinColumn = "Item_itens"

            acomp.Where.Empresa_aec.Value = codEmpresa
            acomp.Where.Contrato_aec.Value = numContrato
            acomp.Where.Cod_aec.Value = codAec

            acomp.Query.Load("AND")

            Return acomp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a result that starts out valid with an empty message. Nothing is written and the
    ''' result stays valid when numeroOrcamento is zero or less, or when Porc_aec is not exactly
    ''' 100. Every rejection sets AcompValido to False, ValorRetorno to 0 and a user-facing message,
    ''' then returns at once. Writes happen only after every check has passed.
    ''' </summary>
    Private Function GravarAcompContratoComVinculoOrcamento(tpAcao As Enumeradores.AcaoRegistro, acomp As AcompContrato.Acompanhamento, codigoObra As String, usuarioLogado As String, qtdeCasaDec As Byte) As AcompContrato.ValidadeAcompanhamento
        Try

            Dim player As New AcompExeOrcamentoInfo
            Dim pas As New PlanilhaAcServicoInfo
            Dim pasrepository As New PlanilhaAcServico()
            Dim planExec As New PlanilhaCronograma()
            Dim planRepository As New Planilha()
            Dim gerComposicoes As New GerComposicoes()
            Dim compRepository As New Composicoes()
            Dim valAcomp As New AcompContrato.ValidadeAcompanhamento(True, String.Empty, Nothing)
            Dim vp As New UAU.Comp.Seguranca.ValidadePermissao
            Dim resValida As New ResultadoExecucao
            ' Quantity already tracked against the budget service through other months or sheets.
            ' It is only filled when the entry carries no sequence.
            Dim quantidadeJaAcompanhada As Double
            Dim nPas As Integer

            'Grava novo registro em planilhaAcServico com o numero orçamento/item/serviço e Porcentagem de execução = 0
            If acomp.numeroOrcamento > 0 Then

                ' If the structure check fails, the method returns the untouched, still-valid
                ' result without writing anything.
                If VerificarEstruturaAoGravarVinculoContratoComOrca(acomp, codigoObra) = False Then Return valAcomp

                'Grava o vínculo do acompanhamento com a planilha de medição
                If acomp.Porc_aec = 100 Then

                    'Resgata o próximo número de acompanhamento do serviço no orçamento
                    nPas = RetornarProximoNumeroAcompanhamentoServicoOrc(acomp.Empresa_aec, codigoObra, acomp.numeroOrcamento, acomp.Serv_aec, acomp.itemOrcamento, acomp.mesVinculoOrcAcompanhamento)

                    ' player is only filled when Porc_aec is 100. nPas is shared with pas below,
                    ' so both inserted rows carry the same tracking number.
                    ' ConsultarAcompanhamentoVincOrcamento later joins the two rows on that
                    ' number.
                    With player
                        .Empresa_AcOrc = acomp.Empresa_aec
                        .Contrato_AcOrc = acomp.Contrato_aec
                        .CodAcomp_AcOrc = acomp.Cod_aec

                        ' MesPl_AcOrc is only set for a real month, not an empty date or the
                        ' 30/12/1899 value. When the month is missing, the period check just below
                        ' returns before player is ever written.
                        If acomp.mesVinculoOrcAcompanhamento <> Nothing AndAlso acomp.mesVinculoOrcAcompanhamento <> CDate("#12:00:00 AM#") AndAlso acomp.mesVinculoOrcAcompanhamento <> New Date(1899, 12, 30) Then
                            .MesPl_AcOrc = acomp.mesVinculoOrcAcompanhamento
                        End If
                        .Item_AcOrc = acomp.itemOrcamento
                        .Servico_AcOrc = acomp.Serv_aec
                        .NumOrca_AcOrc = acomp.numeroOrcamento
                        .NumPas_AcOrc = nPas
                    End With

                End If

                'OBS: Vínculo com as aplicações de acordo com o valor do campo "Porc_aec" (Porcentagem de execução) 
                'da tabela AcompExecContrato - SE = 100 - SIM/SE < 100 - NÃO

                If acomp.Porc_aec = 100 Then

                    'Valida o período
                    If acomp.mesVinculoOrcAcompanhamento = Nothing OrElse acomp.mesVinculoOrcAcompanhamento = CDate("#1/1/0001 12:00:00 AM#") OrElse acomp.mesVinculoOrcAcompanhamento = New Date(1899, 12, 30) Then
                        ' An empty or 1899 month is rejected here, before any budget sheet lookup.
                        valAcomp.MensValidacao = "O mês para o vínculo do orçamento deve ser informado."
                        valAcomp.AcompValido = False
                        valAcomp.ValorRetorno = 0

                        Return valAcomp
                    Else

                        ' The budget sheet row is keyed by company, item, budget number, building
                        ' and service. If this row or the service composition is not found, all
                        ' period and quantity checks are skipped and flow goes straight on to the
                        ' permission check and the inserts.
                        planRepository.LoadByPrimaryKey(acomp.Empresa_aec, acomp.itemOrcamento, acomp.numeroOrcamento, codigoObra, acomp.Serv_aec)

                        If planRepository.RowCount > 0 Then

                            compRepository = gerComposicoes.ConsultarComposicoesPorChave(acomp.Serv_aec)

                            If compRepository.RowCount > 0 Then
                                resValida.Sucesso = True

                                ' Three cases are checked, each at month precision, because the
                                ' dates are reduced to "MM/yyyy" before comparing. Case one: no
                                ' start date is always an error. Case two: with only a start date,
                                ' the link month must equal the start month. Case three: with both
                                ' dates, the month must fall inside the range. Example: start in
                                ' March and end in June; a link month of July fails, and any day
                                ' in May passes.
                                If planRepository.Dini_pla = Nothing Then
                                    resValida.Sucesso = False
                                    resValida.Mensagem = "Período não definido para o serviço do orçamento. " & vbNewLine &
                                    "Serviço: " & compRepository.Cod_comp & " - " & compRepository.Descr_comp & vbNewLine &
                                    "Item: " & planRepository.Item_pla & vbNewLine &
                                    "Orçamento: " & planRepository.NumOrca_pla

                                ElseIf planRepository.Dini_pla <> Nothing And planRepository.Dfim_pla = Nothing Then

                                    ' Formatting to "MM/yyyy" and parsing it back turns both sides
                                    ' into the first day of their month, so the days of the month
                                    ' cannot affect the comparison.
                                    If CDate(acomp.mesVinculoOrcAcompanhamento.ToString("MM/yyyy")) <> CDate(planRepository.Dini_pla.ToString("MM/yyyy")) Then
                                        resValida.Sucesso = False
                                        resValida.Mensagem = "O mês para o vínculo do orçamento deve ser igual ao mês do período inicial do serviço do orçamento quando o mesmo não possuir data final. " & vbNewLine &
                                        "Serviço: " & compRepository.Cod_comp & " - " & compRepository.Descr_comp & vbNewLine &
                                        "Item: " & planRepository.Item_pla & vbNewLine &
                                        "Período inicial: " & planRepository.Dini_pla.ToString("MM/yyyy") & vbNewLine &
                                        "Orçamento: " & planRepository.NumOrca_pla
                                    End If

                                ElseIf planRepository.Dini_pla <> Nothing And planRepository.Dfim_pla <> Nothing Then

                                    If CDate(acomp.mesVinculoOrcAcompanhamento.ToString("MM/yyyy")) < CDate(planRepository.Dini_pla.ToString("MM/yyyy")) Or CDate(acomp.mesVinculoOrcAcompanhamento.ToString("MM/yyyy")) > CDate(planRepository.Dfim_pla.ToString("MM/yyyy")) Then
                                        resValida.Sucesso = False
                                        resValida.Mensagem = "O mês para o vínculo do orçamento está fora do período do serviço do orçamento. " & vbNewLine &
                                        "Serviço: " & compRepository.Cod_comp & " - " & compRepository.Descr_comp & vbNewLine &
                                        "Item: " & planRepository.Item_pla & vbNewLine &
                                        "Período inicial: " & planRepository.Dini_pla.ToString("MM/yyyy") & vbNewLine &
                                        "Período final: " & planRepository.Dfim_pla.ToString("MM/yyyy") & vbNewLine &
                                        "Orçamento: " & planRepository.NumOrca_pla
                                    End If

                                End If

                                ' resValida.Sucesso was set to True above and is only cleared by a
                                ' failed period branch.
                                If resValida.Sucesso = False Then
                                    valAcomp.MensValidacao = resValida.Mensagem
                                    valAcomp.AcompValido = False
                                    valAcomp.ValorRetorno = 0

                                    Return valAcomp
                                End If

                                'Verifica se ja existe alguma quantidade/porcentagem já acompanhada
                                'via outro mês,planilha,obra,orçamento
                                'Caso já possua, a quantidade total cadastrada via orçamento/planilha nao podera ser menor
                                'que essa quantidade. (Tb não pode ser 0 - Para o acompanhamento no orçamento sempre devera ser possivel fazer algum acompanhamento)
                                If String.IsNullOrEmpty(acomp.Sequencia_aec) OrElse acomp.Sequencia_aec = "0" Then
                                    ' Without a sequence, the budget total must cover the quantity
                                    ' already tracked plus the new one. Example: Qdade_pla 100,
                                    ' already tracked 80, new 25 gives 105, which is over 100, so
                                    ' the entry is rejected and the message shows a difference of
                                    ' -5. Both sides are converted to Decimal before the
                                    ' comparison.
                                    quantidadeJaAcompanhada = ConsultarQtdeAcompanhadaOrcaPorServico(acomp.Empresa_aec, codigoObra, acomp.numeroOrcamento, acomp.Serv_aec, acomp.itemOrcamento)

                                    If CDec(planRepository.Qdade_pla) < CDec(quantidadeJaAcompanhada + acomp.QtdeAcomp_aec) Then


                                        valAcomp.MensValidacao = String.Format("A quantidade informada para o serviço {0} - {1} irá extrapolar a quantidade total do serviço do orçamento.{2}{3}", compRepository.Cod_comp, compRepository.Descr_comp, Environment.NewLine, Environment.NewLine) & _
                                                                 String.Format("Quantidade do serviço: {0}{1}", planRepository.Qdade_pla.ToString("N2"), Environment.NewLine) & _
                                                                 String.Format("Quantidade já acompanhada: {0}{1}", quantidadeJaAcompanhada.ToString("N2"), Environment.NewLine) & _
                                                                 String.Format("Quantidade informada: {0}{1}", acomp.QtdeAcomp_aec.ToString("N2"), Environment.NewLine) & _
                                                                 String.Format("Diferença: {0}{1}", (planRepository.Qdade_pla - (quantidadeJaAcompanhada + acomp.QtdeAcomp_aec)).ToString("N2"), Environment.NewLine)
                                        valAcomp.AcompValido = False
                                        valAcomp.ValorRetorno = 0

                                        Return valAcomp
                                    End If
                                Else
                                    ' With a sequence, validation is handed to
                                    ' ValidarAcompanhamentoEstruturaOrca, which gets the caller's
                                    ' decimal-place count. The empty string is passed as its
                                    ' seventh argument.
                                    resValida = ValidarAcompanhamentoEstruturaOrca(acomp.Empresa_aec, codigoObra, acomp.numeroOrcamento, acomp.Serv_aec, acomp.itemOrcamento, acomp.Sequencia_aec, "", acomp.QtdeAcomp_aec, qtdeCasaDec)

                                    If resValida.Sucesso = False Then
                                        valAcomp.MensValidacao = resValida.Mensagem
                                        valAcomp.AcompValido = False
                                        valAcomp.ValorRetorno = 0

                                        Return valAcomp
                                    End If
                                End If

                            End If
                        End If

                    End If

                    'Verifica permissão do usuário
                    Using vPerm As New GerPermissoes
                        ' Only Inserir and Alterar map to a permission. Any other action leaves
                        ' tpPerm at its default enum value.
                        Dim tpPerm As EnumPermissaoUAU
                        Select Case tpAcao
                            Case Enumeradores.AcaoRegistro.Inserir
                                tpPerm = EnumPermissaoUAU.Inclusao
                            Case Enumeradores.AcaoRegistro.Alterar
                                tpPerm = EnumPermissaoUAU.Alteracao

                        End Select
                        ' Permission is checked on the "OBORCACSERV" resource for the entry's
                        ' company and building. This runs even when the sheet or composition
                        ' lookup found nothing.
                        vp = vPerm.UsuarioPossuiPermissao(usuarioLogado, acomp.Empresa_aec, codigoObra, "OBORCACSERV", tpPerm)
                    End Using

                    ' A denied permission returns the message produced by the permission check
                    ' itself.
                    If vp.TemPermissao = False Then
                        valAcomp.MensValidacao = vp.MensValidacao
                        valAcomp.AcompValido = False
                        valAcomp.ValorRetorno = 0

                        Return valAcomp
                    End If

                    'Grava vinculo do acompanhamento com a planilha de medição
                    With pas
                        ' The sheet entry records the building, budget item, service, month and
                        ' tracked quantity, stamped with the logged user and the current time.
                        ' ConsultarAcompanhamentoVincOrcamento later matches on that user and that
                        ' day.
                        .Empresa_pas = acomp.Empresa_aec
                        .Obra_pas = codigoObra
                        .NumOrca_pas = acomp.numeroOrcamento
                        .Serv_pas = acomp.Serv_aec
                        .Item_pas = acomp.itemOrcamento
                        .Periodo_pas = acomp.mesVinculoOrcAcompanhamento
                        .Qtde_pas = acomp.QtdeAcomp_aec
                        .UsrCad_pas = usuarioLogado
                        .DataCad_pas = Date.Now

                        ' Sequencia_pas is only filled when the entry has a sequence above zero;
                        ' otherwise it keeps its default.
                        If acomp.Sequencia_aec IsNot Nothing And acomp.Sequencia_aec > 0 Then
                            .Sequencia_pas = acomp.Sequencia_aec
                        End If

                        ' This is the same number stored in player.NumPas_AcOrc, which keeps the
                        ' two rows paired.
                        .Num_pas = nPas
                    End With

                    'Grava a tabela AcompExeOrcamento
                    InserirAcomExeOrcamento(player)

                    'Grava a tabela PlanilhaAcServico
                    pasrepository.Insert(pas)

                End If
            End If

            ' Reached with the initial valid result both after a successful write and when no
            ' budget link applied.
            Return valAcomp
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads the budget items linked to one contract item. The entity can hold more than one row
    ''' when the contract item maps to several budget items.
    ''' </summary>
    Public Function ConsultarItensContOrcamentoPorItem(empresa As Short, contrato As Integer, item As Integer) As ItensContOrcamento
        Try
            Dim icOrcamento As New ItensContOrcamento
            icOrcamento.Where.Empresa_icorc.Value = empresa
            icOrcamento.Where.Contrato_icorc.Value = contrato
            icOrcamento.Where.ItemCont_icorc.Value = item

            icOrcamento.Query.Load("AND")

            Return icOrcamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a tracking entry from the stored tracking record plus its contract-item budget link,
    ''' replaces any previous budget link for that tracking key, and converts the validation outcome
    ''' into a ResultadoExecucao.
    ''' </summary>
    Public Function GravarAcompContratoComVinculoOrcamentoDireto(acompExecContrato As Repositorio.AcompExecContratoInfo, itensContOrcamento As Repositorio.ItensContOrcamentoInfo,
                                                                 obra As String, usuario As String, Optional mes As String = "") As ResultadoExecucao

        Dim res As New ResultadoExecucao
        Dim acomp As New Comp.AcompContrato.Acompanhamento

        Try

            With acomp
                .Empresa_aec = acompExecContrato.Empresa_aec
                .Contrato_aec = acompExecContrato.Contrato_aec
                .Cod_aec = acompExecContrato.Cod_aec
                .Serv_aec = acompExecContrato.Serv_aec
                .Item_aec = acompExecContrato.Item_aec
                .numeroOrcamento = itensContOrcamento.NumOrca_icorc
                .CodItem_aec = acompExecContrato.CodItem_aec

                ' A parseable month string is normalised to day 1 of its month, so any day given
                ' selects the whole month. A blank or unparseable value leaves the month empty,
                ' and the save then rejects it when Porc_aec is 100.
                If mes.Trim <> "" AndAlso IsDate(mes) Then .mesVinculoOrcAcompanhamento = New Date(Date.Parse(mes).Year, Date.Parse(mes).Month, 1)

                .itemOrcamento = itensContOrcamento.Item_icorc
                .Sequencia_aec = acompExecContrato.Sequencia_aec
                .QtdeAcomp_aec = acompExecContrato.Qtde_aec
                .Porc_aec = acompExecContrato.Porc_aec
            End With

            ' Reads the current budget link for this tracking key, if there is one, to decide
            ' whether an earlier month's tracking must be undone.
            Dim aecOrca As AcompExeOrcamento = ConsultarAcompExeOrcamentoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
            Dim exeOrca As AcompExeOrcamentoInfo = aecOrca.GetInfoData()

            ' An existing month link combined with a percentage now below 100 means the entry no
            ' longer qualifies for linking. If the removal succeeds, the method returns its result
            ' immediately and skips the delete and save below.
            If exeOrca.IsColumnNull("MesPl_AcOrc") = False AndAlso acompExecContrato.Porc_aec < 100 Then

                res = RemoverAcompanhamentoMesAlterado(acomp.Empresa_aec, obra, acomp.numeroOrcamento, acomp.Serv_aec, acomp.itemOrcamento, exeOrca.MesPl_AcOrc, acomp.QtdeAcomp_aec, acompExecContrato.Cod_aec)

                If res.Sucesso = True Then Return res

            End If

            'Excluir o registro da aec orça que pode estar associado ao acompanhamento de contrato.
            ExcluirAcomExeOrcamentoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)

            ' The previous link was deleted just above, so the save always runs as an insert. It
            ' passes 6 as the decimal-place count.
            Dim valida As AcompContrato.ValidadeAcompanhamento = GravarAcompContratoComVinculoOrcamento(Enumeradores.AcaoRegistro.Inserir, acomp, obra, usuario, 6)

            If valida.AcompValido = False Then res.Mensagem = valida.MensValidacao

            ' Success is derived only from whether a message was produced, either by the removal
            ' attempt or by the validation.
            res.Sucesso = (res.Mensagem.Trim = "")

            Return res

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds the sheet entry that was written together with one tracking link. Contract item and
    ''' item-budget tables tie the link to its building and budget item. The PlanilhaAcServico row
    ''' must then match on quantity, tracking number, creation day, user, and an OrigemOrc_pas that
    ''' is null or 0. GROUP BY folds duplicate rows produced by the joins into one per distinct
    ''' combination.
    ''' </summary>
    Private Function ConsultarAcompanhamentoVincOrcamento(empresa As Short, contrato As Integer, codAcomp As Short) As AcompExeOrcamento

        Dim aex As New AcompExeOrcamento
        Dim sqlComando As New StringBuilder

        Try

            sqlComando.Append(String.Format("SELECT AcompExeOrcamento.Empresa_AcOrc, AcompExeOrcamento.CodAcomp_AcOrc, AcompExeOrcamento.Item_AcOrc, AcompExeOrcamento.Servico_AcOrc, AcompExeOrcamento.MesPl_AcOrc,
                                AcompExecContrato.Qtde_aec, ItensContOrcamento.Obra_icorc, ItensContOrcamento.Contrato_icorc, ItensContOrcamento.ItemCont_icorc, ItensContOrcamento.NumOrca_icorc, Num_pas   
                         FROM AcompExeOrcamento  WITH(NOLOCK)
                         INNER JOIN AcompExecContrato WITH(NOLOCK) ON AcompExeOrcamento.Empresa_AcOrc = AcompExecContrato.Empresa_aec AND AcompExeOrcamento.Contrato_AcOrc = AcompExecContrato.Contrato_aec AND AcompExeOrcamento.CodAcomp_AcOrc = AcompExecContrato.Cod_aec
                         INNER JOIN ItensContrato WITH(NOLOCK) ON AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens AND AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens AND AcompExecContrato.Item_aec =ItensContrato.Item_itens
                         INNER JOIN ItensContOrcamento WITH(NOLOCK) ON ItensContrato.Empresa_itens = ItensContOrcamento.Empresa_icorc AND ItensContrato.Contrato_itens = ItensContOrcamento.Contrato_icorc AND ItensContrato.Item_itens = ItensContOrcamento.ItemCont_icorc
                         INNER JOIN planilhaAcServico WITH(NOLOCK) ON ItensContOrcamento.Empresa_icorc = planilhaAcServico.Empresa_pas AND ItensContOrcamento.Obra_icorc = planilhaAcServico.Obra_pas 
                         AND ItensContOrcamento.NumOrca_icorc = planilhaAcServico.NumOrca_pas AND ItensContOrcamento.Serv_icorc = planilhaAcServico.Serv_pas 
                         AND ItensContOrcamento.Item_icorc = planilhaAcServico.Item_pas AND AcompExecContrato.Qtde_aec = planilhaAcServico.Qtde_pas 
                         AND AcompExeOrcamento.NumPas_AcOrc = planilhaAcServico.Num_pas
                         AND CAST(AcompExecContrato.DtCriacao_aec AS DATE) = CAST(planilhaAcServico.DataCad_pas AS DATE)
                         AND AcompExecContrato.Usuario_aec = planilhaAcServico.UsrCad_pas AND COALESCE(planilhaAcServico.OrigemOrc_pas,0) = 0 
                         WHERE Empresa_AcOrc = {0}
                         AND Contrato_AcOrc = {1} 
                         AND CodAcomp_AcOrc = {2}
                         GROUP BY Empresa_AcOrc, CodAcomp_AcOrc, Servico_AcOrc, Item_AcOrc, MesPl_AcOrc, Qtde_aec, Obra_icorc, Contrato_icorc, ItemCont_icorc, NumOrca_icorc, Num_pas ", empresa, contrato, codAcomp))

            ' The raw SQL result is loaded into the entity's default view for the caller to read.
            aex.loadDefaultView(sqlComando.ToString)

            Return aex

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
