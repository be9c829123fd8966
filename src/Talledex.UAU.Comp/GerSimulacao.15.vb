' Checks whether a quotation simulation may be approved, and whether a quotation may go on to
' order or payment generation. Each check returns a ResultadoExecucao whose Sucesso flag and
' collected messages tell the caller what failed. The approval checks read simulation rows and
' walk them with DefaultView.EOF and MoveNext. For each row they query supplier installments,
' deliveries, company configuration or quotation data. Failures become user text, often through
' RetornaMensagemSimulacaoNaoAprovada, and the aggregate validators call the single-simulation
' checks in turn and merge their texts.
Imports System.Text
Imports Talledex.UAU.DAL

Partial Public Class GerSimulacao

#Region "CRUD"

#Region "Consultar"

#End Region

#End Region

#Region "Funções Criadas"

#Region "Funções de Regras para Carregar Legendas do FlexGrid"

#End Region

#Region "APROVAÇÃO DE SIMULAÇÃO"

    ''' <summary>
    ''' Refuses approval when a conflicting approval already exists. It starts from success, so a
    ''' missing simulation row or no conflict returns Sucesso True with no message.
    ''' </summary>
    Public Function ValidarAprovacaoParaOutrasSimulacoes(ByVal Empresa As Integer, ByVal Cotacao As Integer, ByVal Simulacao As Integer) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim objAprovacaoSimulacao As New Talledex.UAU.Repositorio.AprovacaoSimulacao
            Dim infoSimulacao As New Talledex.UAU.Repositorio.SimulacoesInfo
            Dim objSimulacoes As New Talledex.UAU.Repositorio.Simulacoes
            resultado.Sucesso = True
            objSimulacoes = ConsultarSimulacoes(Empresa, Cotacao, Simulacao)

            If objSimulacoes.RowCount > 0 Then

                ' A positive NumCotG_sml sends the check through the whole general quotation.
                ' Otherwise only approvals on this one quotation are looked up.
                If objSimulacoes.NumCotG_sml > 0 Then

                    ' Saved before objSimulacoes is replaced by the group query, whose rows no
                    ' longer describe the requested simulation.
                    Dim numeroSml As Integer = objSimulacoes.NumSmlG_sml
                    objSimulacoes = ConsultarSimulacoesComAprovacoesPorCotacaoGeral(objSimulacoes.NumCotG_sml)

                    ' Only the current row of the group result is compared. Example: if group 12
                    ' already confirmed simulation 3 on quotation 40, approving simulation 5 fails
                    ' with a text naming 12, 3 and 40.
                    If objSimulacoes.RowCount > 0 AndAlso objSimulacoes.Numero_Sml <> Simulacao Then

                        infoSimulacao.Empresa_sml = Empresa
                        infoSimulacao.NumCot_sml = Cotacao
                        infoSimulacao.Numero_Sml = Simulacao
                        ' The general simulation number comes from the saved value, not from the
                        ' group query row.
                        infoSimulacao.NumSmlG_sml = numeroSml
                        infoSimulacao.NumCotG_sml = objSimulacoes.NumCotG_sml
                        resultado = RetornaMensagemSimulacaoNaoAprovada(infoSimulacao, True, "Ela faz parte da cotação geral '" & infoSimulacao.NumCotG_sml & "' em que a simulação '" & objSimulacoes.Numero_Sml & "' já foi confirmada para a cotação '" & objSimulacoes.NumCot_sml & "'." & Chr(13) & Chr(10) & "Para que a simulação seja aprovada, deve aprovar o mesmo número da que já foi aprovada.", "", "aprovar")

                    End If

                Else

                    ' The path for a quotation outside any general quotation: any row returned
                    ' here blocks the approval.
                    objAprovacaoSimulacao = ConsultarAprovacoesDeOutrasSimulacoesDaAprovada(Empresa, Cotacao, Simulacao)

                    If objAprovacaoSimulacao.RowCount > 0 Then
                        infoSimulacao.Empresa_sml = Empresa
                        infoSimulacao.NumCot_sml = Cotacao
                        infoSimulacao.Numero_Sml = Simulacao
                        ' The message names the simulation number from the current approval row.
                        resultado = RetornaMensagemSimulacaoNaoAprovada(infoSimulacao, False, "Já existe aprovação para a simulação '" & objAprovacaoSimulacao.NumSim_apsim & "'.", "", "aprovar")
                    End If

                End If

            End If

            Return resultado

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace; the Try
            ' block adds no handling of its own.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Confirms that the quotation still has a simulation that has not been approved.
    ''' </summary>
    Public Function ValidarStatusAprovadaDaSimulacao(ByVal Empresa As Integer, ByVal Cotacao As Integer, ByVal CotacaoGeral As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objSimulacoes As New Talledex.UAU.Repositorio.Simulacoes
            Dim objEmpresas As New GerEmpresas
            resultado.Sucesso = True
            ' The simulation argument is fixed at -1 here. CotacaoGeral is not passed to the query
            ' and only decides whether a message is written.
            objSimulacoes = ConsultarSimulacoesComStatusNaoAprovada(Empresa, Cotacao, -1)

            If objSimulacoes.RowCount = 0 Then
                ' An empty result always sets Sucesso to False, but the explanatory text is added
                ' only when CotacaoGeral is 0, so callers inside a general quotation get a failure
                ' with no text.
                If CotacaoGeral = 0 Then
                    ' The company description is fetched through GerEmpresas each time this
                    ' message is built.
                    resultado.AddMensagem("Não foi possível aprovar a simulação." & Chr(13) & Chr(10) & _
                        "Empresa: " & Empresa & " - " & objEmpresas.ConsultarEmpresaChave(Empresa).Desc_emp & Chr(13) & Chr(10) & _
                        "Cotação: " & Cotacao & Chr(13) & Chr(10) & _
                        "Motivo : " & Chr(13) & Chr(10) & _
                        "*" & " Esta simulação já foi aprovada ou excluída por um outro usuário! Por favor, atualize a lista de simulação.")

                End If

                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that each supplier row of the simulation has installment terms for its simulated
    ''' condition. Every miss is collected into one message instead of stopping at the first.
    ''' </summary>
    Public Function ValidarParcelamentoDoFornecedorDaSimulacao(ByVal Empresa As Integer, ByVal Cotacao As Integer, ByVal Simulacao As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objSimulacao As New Talledex.UAU.Repositorio.ItensSimulados
            Dim objParcelamentos As New Talledex.UAU.Repositorio.Parcela_cot
            Dim objFornecedor As New GerPessoas
            Dim Mensagem As String = ""
            resultado.Sucesso = True

            objSimulacao = ConsultarFornecedorSimuladoPeloItemDaSimulacao(Empresa, Cotacao, Simulacao)

            ' An empty supplier result skips the loop and returns the initial success.
            Do While Not objSimulacao.DefaultView.EOF

                ' The lookup is keyed by supplier and condition together, so a supplier with
                ' installments only under another condition still counts as missing.
                objParcelamentos = ConsultarParcelamentoDoFornecedor(Empresa, Cotacao, objSimulacao.CodForn_Sim, objSimulacao.Condicao_Sim)

                If objParcelamentos.RowCount = 0 Then
                    ' Each miss appends one line, " - Fornecedor <code> - <name>", followed by CR
                    ' LF. A supplier that appears on two rows is listed twice. Example: suppliers
                    ' 101 and 205 missing give two lines, in row order.
                    Mensagem = Mensagem & " - " & "Fornecedor " & objSimulacao.CodForn_Sim & " - " & objFornecedor.ConsultarPessoasPorChave(objSimulacao.CodForn_Sim).Nome_pes & Chr(13) & Chr(10)


                    resultado.Sucesso = False
                End If

                objSimulacao.DefaultView.MoveNext()
            Loop

            ' Inside the loop, Sucesso becomes False only when a line is appended, so the single
            ' summary message is added only after at least one miss.
            If Not (resultado.Sucesso) And Mensagem <> vbNullString Then
                resultado.AddMensagem("Na Simulação [" & Simulacao & "]" & " da cotação [" & Cotacao & "]" & " não tem Parcelamento da compra para o(s) seguinte(s) fornecedor(es) : " & Chr(13) & Chr(10) _
                                        & Mensagem & "Retorne ao Mapa de Cotação e verifique os Parcelamentos de cada fornecedor.")
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the installment check, but it requires delivery records for each supplier
    ''' and condition.
    ''' </summary>
    Public Function ValidarEntregaDoFornecedorDaSimulacao(ByVal Empresa As Integer, ByVal Cotacao As Integer, ByVal Simulacao As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objSimulacao As New Talledex.UAU.Repositorio.ItensSimulados
            Dim objEntregas As New Talledex.UAU.Repositorio.Entrega
            Dim objFornecedor As New GerPessoas
            Dim Mensagem As String = ""
            resultado.Sucesso = True

            objSimulacao = ConsultarFornecedorSimuladoPeloItemDaSimulacao(Empresa, Cotacao, Simulacao)

            Do While Not objSimulacao.DefaultView.EOF

                ' Keyed by company, quotation, supplier code and simulated condition, exactly like
                ' the installment lookup.
                objEntregas = ConsultarEntregaDoFornecedor(Empresa, Cotacao, objSimulacao.CodForn_Sim, objSimulacao.Condicao_Sim)

                If objEntregas.RowCount = 0 Then
                    ' One line per missing row, with the name read through GerPessoas; repeated
                    ' suppliers are not merged.
                    Mensagem = Mensagem & " - " & "Fornecedor " & objSimulacao.CodForn_Sim & " - " & objFornecedor.ConsultarPessoasPorChave(objSimulacao.CodForn_Sim).Nome_pes & Chr(13) & Chr(10)


                    resultado.Sucesso = False
                End If

                objSimulacao.DefaultView.MoveNext()
            Loop

            ' The summary is added once, after the loop, and only when some supplier lacked
            ' deliveries.
            If Not (resultado.Sucesso) And Mensagem <> vbNullString Then
                resultado.AddMensagem("Na Simulação [" & Simulacao & "]" & " da cotação [" & Cotacao & "]" & " não possue entregas para o(s) seguinte(s) fornecedor(es) : " & Chr(13) & Chr(10) _
                                        & Mensagem & "Retorne ao Mapa de Cotação e verifique a entrega dos itens deste fornecedor ")
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the installment check and the delivery check for every not-yet-approved simulation row
    ''' selected by the info row. Their distinct failure texts are merged into one refusal.
    ''' </summary>
    Public Function ValidaEntregaParcelamentoFornecedorParaSimulacao(ByVal infoSimulacoes As Talledex.UAU.Repositorio.SimulacoesInfo) As ResultadoExecucao
        Try
            Dim objSimulacao As New GerSimulacao
            Dim infoSimulacao As New Talledex.UAU.Repositorio.Simulacoes
            Dim resultado2 As New ResultadoExecucao
            Dim Mensagem As String = ""
            resultado2.Sucesso = True

            ' A present, positive NumSmlG_sml selects the general-simulation lookup. Otherwise
            ' rows come from the single quotation. In both cases each row passes its own company,
            ' quotation and simulation to the checks.
            If Not infoSimulacoes.IsColumnNull("NumSmlG_sml") AndAlso infoSimulacoes.NumSmlG_sml > 0 Then
                infoSimulacao = objSimulacao.ConsultarSimulacoesComStatusNaoAprovadaPorSimGeral(infoSimulacoes.NumSmlG_sml, infoSimulacoes.NumCotG_sml, infoSimulacoes.Numero_Sml)
            Else
                infoSimulacao = objSimulacao.ConsultarSimulacoesComStatusNaoAprovada(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml)
            End If

            Do While Not infoSimulacao.DefaultView.EOF
                ' resultado2 is overwritten by every check; only its Mensagem is kept, and only
                ' when that check fails.
                resultado2 = objSimulacao.ValidarParcelamentoDoFornecedorDaSimulacao(infoSimulacao.Empresa_sml, infoSimulacao.NumCot_sml, infoSimulacao.Numero_Sml)
                If resultado2.Sucesso = False Then

                    ' InStr returns 0 when the text is not yet in the collected message, so an
                    ' identical failure text from another row or check is not added twice.
                    If InStr(Mensagem, resultado2.Mensagem) = 0 Then
                        Mensagem = Mensagem & Chr(13) & Chr(10) & resultado2.Mensagem
                    End If

                End If

                ' The delivery check runs even when the installment check failed, so both kinds of
                ' problem are reported together.
                resultado2 = objSimulacao.ValidarEntregaDoFornecedorDaSimulacao(infoSimulacao.Empresa_sml, infoSimulacao.NumCot_sml, infoSimulacao.Numero_Sml)
                If resultado2.Sucesso = False Then

                    If InStr(Mensagem, resultado2.Mensagem) = 0 Then
                        Mensagem = Mensagem & Chr(13) & Chr(10) & resultado2.Mensagem
                    End If

                End If
                infoSimulacao.DefaultView.MoveNext()
            Loop

            ' Trimming drops the CR LF placed before the first block. With nothing collected, the
            ' last check result is returned, or the initial success when there were no rows.
            If Trim(Mensagem) <> vbNullString Then
                Return RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, Mensagem.Trim, "", "aprovar")
            Else
                Return resultado2
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Blocks approval when a row's company has WHistoricoContabil set to SIM, compared in upper
    ''' case, and that row's quotation lacks either ledger history field.
    ''' </summary>
    Public Function ValidarHistoricoContabilParaSimulacao(ByVal infoSimulacoes As Talledex.UAU.Repositorio.SimulacoesInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objSimulacao As New GerSimulacao
            Dim infoSimulacao As New Talledex.UAU.Repositorio.Simulacoes
            Dim objDtoAprovacaoSimulacao As New DtoDadosAprovacaoSimulacao
            Dim objConfigEmpresa As New Talledex.UAU.Repositorio.ConfigEmpresas
            Dim infoConfigEmpresa As New Talledex.UAU.Repositorio.ConfigEmpresasInfo
            Dim objCotacao As New GerCotacao
            Dim infoCotacao As New Talledex.UAU.Repositorio.Cotacao
            resultado.Sucesso = True
            If Not infoSimulacoes.IsColumnNull("NumSmlG_sml") AndAlso infoSimulacoes.NumSmlG_sml > 0 Then
                infoSimulacao = objSimulacao.ConsultarSimulacoesComStatusNaoAprovadaPorSimGeral(infoSimulacoes.NumSmlG_sml, infoSimulacoes.NumCotG_sml, infoSimulacoes.Numero_Sml)
            Else
                infoSimulacao = objSimulacao.ConsultarSimulacoesComStatusNaoAprovada(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml)
            End If

            Do While Not infoSimulacao.DefaultView.EOF
                ' A new info object is built on each pass, because each row may carry a different
                ' company.
                infoConfigEmpresa = New Talledex.UAU.Repositorio.ConfigEmpresasInfo
                infoConfigEmpresa.CodEmp_cfg = infoSimulacao.Empresa_sml
                infoConfigEmpresa.Configuracao_cfg = "WHistoricoContabil"
                objConfigEmpresa = objDtoAprovacaoSimulacao.ConsultarConfigEmpresaPorConfiguracao(infoConfigEmpresa)
                If Not objConfigEmpresa.DefaultView.EOF AndAlso objConfigEmpresa.Valor_cfg.ToUpper = "SIM" Then
                    infoCotacao = objCotacao.ConsultarCotacaoPorChave(infoSimulacao.Empresa_sml, infoSimulacao.NumCot_sml)
                    ' Or evaluates both sides. The quotation fails when either HistLanc_cot or
                    ' HistLancPago_cot has no text, and only when the quotation row exists.
                    If Not infoCotacao.DefaultView.EOF AndAlso (infoCotacao.HistLanc_cot.ToString = vbNullString Or infoCotacao.HistLancPago_cot.ToString = vbNullString) Then
                        resultado.Sucesso = False
                        ' A later failing row replaces the earlier result with the same text, and
                        ' a passing row does not reset it, so any failure is kept.
                        resultado = RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "Não existe histórico de lançamento contábil para a cotação." _
                                                                         , "", "aprovar")
                    End If
                End If
                infoSimulacao.DefaultView.MoveNext()
            Loop

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "APROVAÇÃO DE SIMULAÇÃO PARA ENVIO DO PEDIDO"
    ''' <summary>
    ''' Reports every row the query returns as an item whose delivery quantity differs from the
    ''' simulated quantity. One such row fails the whole check.
    ''' </summary>
    Public Function ValidarDiferencaQtdeEntregaComQtdeSimulada(empresa As Short, cotacao As Integer, cotacaoGeral As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try

            Dim rsItens As UAUADODB.Recordset = ConsultarDiferencaQtdeEntregaComQtdeSimulada(empresa, cotacao, cotacaoGeral)
            resultado.Sucesso = True
            ' The header message comes first, then a block of labelled lines per row, each block
            ' ending in a blank entry that separates it from the next.
            If rsItens.RecordCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Há insumo(s) com quantidade de entrega diferente da quantidade simulada. É" & " necessário atualizar os dados da entrega.")
                Do While Not rsItens.EOF
                    resultado.AddMensagem(String.Format("Empresa        : {0} - {1}", rsItens.Fields("Codigo_emp").Value, rsItens.Fields("Desc_emp").Value))
                    ' The general quotation line appears only for rows whose NumCotG_sml value is
                    ' positive.
                    If (Dbl(rsItens.Fields("NumCotG_sml").Value) > 0) Then
                        resultado.AddMensagem(String.Format("Cotação geral  : {0}", rsItens.Fields("NumCotG_sml").Value))
                    End If
                    resultado.AddMensagem(String.Format("Cotação        : {0}", rsItens.Fields("NumCot_ItensEnt").Value))
                    resultado.AddMensagem(String.Format("Condição       : {0}", rsItens.Fields("Condicao_Sim").Value))
                    resultado.AddMensagem(String.Format("Fornecedor     : {0} - {1}", rsItens.Fields("CodForn_ItensEnt").Value, rsItens.Fields("nome_pes").Value))
                    resultado.AddMensagem(String.Format("Insumo         : {0} - {1}", rsItens.Fields("CodIns_ItensEnt").Value, rsItens.Fields("Descr_ins").Value))
                    ' The Format pattern groups thousands and fixes six decimals. Example: 1234.5
                    ' shows as 1,234.500000, with the current culture's separators.
                    resultado.AddMensagem(String.Format("Qtde. Entrega  : {0}", Format(rsItens.Fields("QtdeEntrega").Value, "###,###,###,###,##0.000000")))
                    resultado.AddMensagem(String.Format("Qtde. Simulada : {0}", Format(rsItens.Fields("QtdeSimu_Sim").Value, "###,###,###,###,##0.000000")))
                    resultado.AddMensagem(String.Format(""))
                    rsItens.MoveNext()
                Loop
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when a quotation of type 2 has a row in AprovacaoSimulacaoConf for itself or, when it
    ''' belongs to a general quotation, for any quotation of that same group.
    ''' </summary>
    Public Function CotacaoServicoPossuiAprovacaoConfirmacaoPorObra(empresa As Integer, cotacao As Integer) As Boolean
        Dim objCot As New Talledex.UAU.Repositorio.Cotacao
        Try

            ' The UNION branch joins AprovacaoSimulacaoConf to Cotacao aliased c and matches
            ' c.NumCotG_cot to the outer row's group. The NumCotG_cot > 0 guard stops quotations
            ' with a zero group number from matching one another.
            objCot.loadDefaultView(String.Format("  SELECT empresa_cot, NumCotG_cot 
                                      FROM Cotacao 
                                     Where Empresa_cot = {0}
                                       AND Num_cot = {1}
                                       AND Tipo_cot = 2
                                       AND EXISTS (SELECT Empresa_apSC 
                                                     From AprovacaoSimulacaoConf  
                                                    Where Empresa_apSC = Cotacao.Empresa_cot 
                                                      AND NumCot_apSC = Cotacao.Num_cot 
                                                    UNION
                                                   SELECT Empresa_apSC
                                                     FROM AprovacaoSimulacaoConf 
                                               INNER Join Cotacao As c 
                                                       ON Empresa_apSC = c.Empresa_cot 
                                                      AND NumCot_apSC = c.Num_cot 
                                                    WHERE C.NumCotG_cot = Cotacao.NumCotG_cot 
                                                      AND cotacao.NumCotG_cot > 0)", empresa, cotacao))
            ' The values are formatted straight into the SQL text, and only whether any row came
            ' back is used.
            Return objCot.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides whether the simplified payment process may be generated. An existing confirmation
    ''' approval stops it at once; otherwise type 2 quotations go through the confirmed-return
    ''' check.
    ''' </summary>
    Public Function ValidarGeracaoProcessoSimplificadoCotacaoServico(empresa As Integer, cotacao As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objCot As New Talledex.UAU.Repositorio.Cotacao
        Dim objGerItensSimuladosConf As New GerItensSimuladosConf
        Try

            resultado.Sucesso = True
            ' Loaded first so that the group number is at hand for the message below.
            objCot.LoadByPrimaryKey(empresa, cotacao)

            If (CotacaoServicoPossuiAprovacaoConfirmacaoPorObra(empresa, cotacao)) Then
                ' A positive group number selects the message naming the general quotation.
                ' Otherwise the message names only this quotation.
                If (Dbl(objCot.GetColumn("NumCotG_cot")) > 0) Then
                    resultado.AddMensagem("Só será permitido gerar o processo de pagamento pela tela de fechamento " &
                                  "de compra, pois a cotação <" & String.Format("{0}", cotacao) &
                                  "> faz parte da cotação geral <" & objCot.GetColumn("NumCotG_cot") & "> " &
                                  "que já possui uma ou mais cotações com aprovação na confirmação de cotação por obra.")
                Else
                    resultado.AddMensagem("Só será permitido gerar o processo de pagamento pela tela de fechamento " &
                                  "de compra, pois a cotação <" & String.Format("{0}", cotacao) &
                                  "> já possui aprovação na confirmação de cotação por obra.")
                End If
                resultado.Sucesso = False
                ' An empty message entry follows the reason, as in the type 2 branch below.
                resultado.AddMensagem("")

                Return resultado
            End If

            ' Reached only when no confirmation approval exists. Other types keep the initial
            ' success.
            If objCot.Tipo_cot = 2 Then

                ' The confirmed-return check's result replaces this one entirely, keeping its own
                ' messages.
                resultado = objGerItensSimuladosConf.ValidarRetornoDeCompraQueFoiConfirmada(empresa, "", cotacao, objCot.Tipo_cot)

                If Not resultado.Sucesso Then
                    resultado.AddMensagem("")
                    resultado.Sucesso = False
                End If

            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads ItensManut rows matched to ItensCot_temp rows on five column pairs (Empresa, Obra,
    ''' ItemPed, NumPedido, Insumo), filtered on the temp table's company, quotation and input.
    ''' </summary>
    Private Function ConsultarItensCotTempComItensManut(ByVal Empresa As Integer, ByVal Cotacao As Integer, ByVal Insumo As String) As Repositorio.ItensManut
        Try
            Dim objItensManut As New Repositorio.ItensManut
            Dim objItensCotTemp As New Repositorio.ItensCot_temp
            Dim strSQL As New StringBuilder

            ' The join must be registered before its column pairs can be set through
            ' Joins("ItensCot_temp").
            objItensManut.Joins.Add("ItensCot_temp", JoinParameter.enumJoinType.Inner)

            objItensManut.Joins("ItensCot_temp").Empresa_ItensMnt.JoinColumn = "Empresa_temp"
            objItensManut.Joins("ItensCot_temp").Obra_ItensMnt.JoinColumn = "Obra_temp"
            objItensManut.Joins("ItensCot_temp").ItemPed_ItensMnt.JoinColumn = "ItemPed_Temp"
            objItensManut.Joins("ItensCot_temp").NumPedido_ItensMnt.JoinColumn = "NumPedido_temp"
            objItensManut.Joins("ItensCot_temp").Insumo_ItensMnt.JoinColumn = "Insumo_temp"

            ' The where parameters are built on the ItensCot_temp entity and attached to the
            ' ItensManut query, so the filters apply to the joined table's columns.
            objItensCotTemp.Where.Empresa_temp.Operator = WhereParameter.Operand.Equal
            objItensCotTemp.Where.Empresa_temp.Value = Empresa
            objItensManut.Query.AddWhereParemeter(objItensCotTemp.Where.Empresa_temp)

            objItensCotTemp.Where.Cotacao_temp.Operator = WhereParameter.Operand.Equal
            objItensCotTemp.Where.Cotacao_temp.Value = Cotacao
            objItensManut.Query.AddWhereParemeter(objItensCotTemp.Where.Cotacao_temp)

            objItensCotTemp.Where.Insumo_temp.Operator = WhereParameter.Operand.Equal
            objItensCotTemp.Where.Insumo_temp.Value = Insumo
            objItensManut.Query.AddWhereParemeter(objItensCotTemp.Where.Insumo_temp)

            ' "AND" combines the three filters, so each returned row must match company, quotation
            ' and input at once.
            objItensManut.Query.Load("AND")

            Return objItensManut
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#End Region

End Class
