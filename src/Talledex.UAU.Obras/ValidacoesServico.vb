' Validates a list of replanned service quantities (Comp.Planejamento rows) and returns the first
' failure message as a string, where an empty string means every check passed. ValidarServicos
' checks the user's permission first. It then runs the per-row checks in a fixed order: financial
' transaction, service structure, increased quantity against the planned balance, decreased
' quantity against the tracked quantity, zeroing against existing postings, month inside the
' service period, and budget when the service type validates cost. The list passed in is kept in
' _listaPlanejamento, so VerificarTotalPlanejadoServico can sum sibling rows of the same service.
' Each check creates its own Comp access object and rethrows exceptions unchanged.
Imports System.Text

Public Class ValidacoesServico

    ''' <summary>
    ''' Used only by ValidarPermissaoAlteracaoServicoPlanejamento.
    ''' </summary>
    Dim validacoesGerais As New ValidacoesPlanejamento
    ''' <summary>
    ''' Shared state that is overwritten on every ValidarServicos call.
    ''' VerificarTotalPlanejadoServico reads it, so calling that method directly sees whatever list
    ''' was stored last, or an empty list if none was. Concurrent calls on one instance would see
    ''' each other's list.
    ''' </summary>
    Dim _listaPlanejamento As List (Of Comp.Planejamento) = New List(Of Comp.Planejamento)

    ''' <summary>
    ''' Stops at the first failing check, so later checks and later rows are not evaluated once a
    ''' message is found.
    ''' </summary>
    Public Function ValidarServicos (lista As List(Of Comp.Planejamento), usuarioLogado As String) As String

        Try

            ' Must be stored before the loop because VerificarTotalPlanejadoServico reads the
            ' field rather than a parameter.
            _listaPlanejamento = lista
            
            'Valida se o usuário tem permissão para acessar a função de replanejar
            Dim msgValidacao As String = ValidarPermissaoAlteracaoServicoPlanejamento(usuarioLogado)

            ' A permission failure returns before any row is examined.
            If Not String.IsNullOrEmpty(msgValidacao) Then
                Return msgValidacao
            End If

            For Each planOrig As Comp.Planejamento In lista

                ' A non-empty transaction message ends validation for the whole list, not just
                ' this row.
                msgValidacao = VerificarTransacaoFinanceira(planOrig)

                If Not String.IsNullOrEmpty(msgValidacao) Then
                    Return msgValidacao
                End If

                'Verifica se o serviço possui estrutura, se possui não deixa replanejar.
                msgValidacao = VerificarEstruturaServicoPlan (planOrig)

                If Not String.IsNullOrEmpty(msgValidacao) Then
                    Return msgValidacao
                End If

                'Só verifica se a qtde do serviço aumentou
                If planOrig.Qtde > planOrig.QtdeOriginal Then

                    ' Runs only when the quantity grew. For example, Qtde 12 with QtdeOriginal 10
                    ' is checked, while a row with an unchanged quantity skips both this check and
                    ' the decrease check below.
                    msgValidacao = VerificarTotalPlanejadoServico (planOrig)

                    If Not String.IsNullOrEmpty(msgValidacao) Then
                        Return msgValidacao
                    End If
                End If

                If planOrig.Qtde < planOrig.QtdeOriginal Then
                    ' Runs only when the quantity shrank. A row set to 0 from a positive original
                    ' passes through here before the zeroing check below.
                    msgValidacao = VerificarQtdeAcompServicoMes(planOrig)
                    If Not String.IsNullOrEmpty(msgValidacao) Then
                        Return msgValidacao
                    End If
                End If

                'Verifica se irá zerar serviço que possui apontamento
                If planOrig.Qtde = 0 Then
                    ' ExisteApontamentoServico also tests Qtde = 0 itself, so calling it outside
                    ' this branch would never produce its message for nonzero rows.
                    msgValidacao = ExisteApontamentoServico(planOrig)
                    If Not String.IsNullOrEmpty(msgValidacao) Then
                        Return msgValidacao
                    End If
                End If

                ' Passing True lets a row outside the service period pass when its quantity and
                ' price are both zero.
                msgValidacao = ExisteMesPeriodoServico(planOrig, True)
                If Not String.IsNullOrEmpty(msgValidacao) Then
                    Return msgValidacao
                End If

                'Se o tipo de serviço valida custo (1), verifica se existe verba suficiente
                If 1 = planOrig.ServicoPL.ValidarCusto Then

                    ' The message from the budget check is discarded. Any non-empty result is
                    ' replaced by a generic message naming product, contract, item and service.
                    msgValidacao = VerificarVerbaSuficienteNoServico(planOrig)

                    If Not String.IsNullOrEmpty(msgValidacao) Then

                        Dim msg As String = "Não existe verba suficiente para o serviço: " & planOrig.Produto & ", " & planOrig.Contrato & ", " & planOrig.Item & ", " & planOrig.Servico

                        Return msg
                    End If
                End If

            Next

            ' Also reached for an empty list, after only the permission check.
            Return ""

        Catch ex As Exception
            ' The Catch only rethrows with the original stack, so callers see the exception from
            ' whichever check failed.
            Throw
        End Try

    End Function

    Private Function VerificarVerbaSuficienteNoServico (ByVal planejamento As Comp.Planejamento) As String
        Try
            ' Converts Empresa to Short and passes MesDate and the new Qtde. The trailing False is
            ' passed as given.
            Dim plan As New Comp.GerPlanejamento
            Dim msgErro As String = ""

            Dim retorno As Boolean
            Dim valorExcedente As Double
            retorno = plan.VerificarVerbaSuficienteNoServico (CType (planejamento.Empresa, Short), _
                                                              planejamento.Obra, _
                                                              planejamento.Contrato, _
                                                              planejamento.Produto, _
                                                              planejamento.Item, _
                                                              planejamento.Servico, _
                                                              planejamento.MesDate, _
                                                              planejamento.Qtde, _
                                                              msgErro, _
                                                              valorExcedente, _
                                                              False)

            ' The Boolean result and valorExcedente are not used. The method returns msgErro as it
            ' stands after the call, so an empty string is treated as enough budget.
            Return msgErro

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarTransacaoFinanceira (ByVal planejamento As Comp.Planejamento) As String
        Dim genSi As New GerSi
        Try
            ' Passes the raw Mes, an empty string and True, and returns the result's Mensagem as
            ' text. An empty message lets the row continue.
            Return genSi.VerificaTransacaoFinanceira (CType (planejamento.Empresa, Short), _
                                                      planejamento.Obra, _
                                                      planejamento.Mes, _
                                                      planejamento.Servico, "", True).Mensagem.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function VerificarEstruturaServicoPlan (planejamento As Comp.Planejamento) As String
        Dim plan As New Comp.GerPlanTotal
        Try

            Dim msgErro As String = ""

            ' The lookup is keyed by company, work, product, contract, item and service. Any row
            ' returned means the service has a structure.
            Dim totalEstruturaDoServico = plan.ConsultarEstruturaPlanTotalPorServico (planejamento.Empresa, _
                                                                   planejamento.Obra, _
                                                                   planejamento.Produto, _
                                                                   planejamento.Contrato, _
                                                                   planejamento.Item, _
                                                                   planejamento.Servico)

            ' Any structure row at all blocks replanning on this screen, regardless of the
            ' quantities involved.
            If totalEstruturaDoServico.RowCount > 0 Then
                msgErro = String.Format ("O serviço {0} possui estrutura, portanto não é possível replanejar por esta tela.", planejamento.Servico)
            End If

            Return msgErro

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarTotalPlanejadoServico (ByVal planejamento As Comp.Planejamento) As String
        Dim plan As New Comp.GerPlanTotal
        Dim msgErro As New StringBuilder
        Try

            ' Argument order here is Item, Servico, Produto, Contrato. This differs from the
            ' structure lookup, so keep it aligned with the callee when editing.
            Dim saldoPlanejado As Double = plan.ConsultarSaldoServicoPlanejado (CType (planejamento.Empresa, Short), _
                                                                                planejamento.Obra, _
                                                                                planejamento.Item, _
                                                                                planejamento.Servico, _
                                                                                CType (planejamento.Produto, Short), _
                                                                                CType (planejamento.Contrato, Short))

            ' Selects every row in the stored list with the same product, contract, item and
            ' service, across all months. This includes the row being checked when it belongs to
            ' that list.
            Dim lista As IEnumerable (Of Comp.Planejamento) = _listaPlanejamento.Where (Function (x) x.Produto = planejamento.Produto _
                                                                                          AndAlso x.Contrato = planejamento.Contrato _
                                                                                          AndAlso x.Item = planejamento.Item _
                                                                                          AndAlso x.Servico = planejamento.Servico)

            ' Because the filter already fixed the key, the grouping yields one group, and the
            ' result is total new quantity minus total original quantity, rounded to 6 places away
            ' from zero. For example, rows (Qtde 5, orig 3), (4, 4) and (2, 1) give 11 - 8 = 3.
            ' Against a planned balance of 2, the check fails.
            Dim totalDistribuido As Double = Comp.MetodosGerais.Round (lista.GroupBy (Function (y) New With {Key y.Produto, Key y.Contrato, Key y.Item, Key y.Servico}).Select (Function (g) (g.Sum (Function (x) x.Qtde)) - (g.Sum (Function (x) x.QtdeOriginal))).Sum (), 6, MidpointRounding.AwayFromZero)

            ' Equality passes; only a net increase strictly above the balance is rejected.
            If totalDistribuido > saldoPlanejado Then
                msgErro.AppendLine ("Quantidade acumulada ultrapassou a quantidade total planejada")
                msgErro.AppendLine ("")
                msgErro.AppendLine (String.Format ("Item: {0}", planejamento.Item))
                msgErro.AppendLine (String.Format ("Serviço: {0}", planejamento.Servico))
                ' These lines report the original total, the new total, their difference and the
                ' balance, so the user can see how the net increase compared with the limit.
                msgErro.AppendLine (String.Format ("Qtde. distribuída do serviço atual: {0}", Comp.MetodosGerais.Round (lista.Sum (Function (x) x.QtdeOriginal), 6, MidpointRounding.AwayFromZero)))
                msgErro.AppendLine (String.Format ("Qtde. distribuída do serviço informada: {0}", Comp.MetodosGerais.Round (lista.Sum (Function (x) x.Qtde), 6, MidpointRounding.AwayFromZero)))
                msgErro.AppendLine (String.Format ("Qtde. informada - Qtde atual: {0}", totalDistribuido))
                msgErro.AppendLine (String.Format ("Saldo do serviço planejado: {0}", saldoPlanejado))
            End If

            ' When the limit was not exceeded, the builder is empty and the result is an empty
            ' string.
            Return msgErro.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Not called from ValidarServicos. It compares the row's already distributed total plus the
    ''' service's Qdade_pls against the plan-total quantity Qtde_plt.
    ''' </summary>
    Public Function VerificarTotalPlanejadoServicoTemp (ByVal planejamento As Comp.Planejamento) As String
        Dim plan As New Comp.GerPlanTotal
        Dim g As New Comp.GerPlanejamento
        Try

            Dim msgErro As String = ""

            'Buscar saldo do plantotal
            Dim saldoPlanejado As Double = plan.ConsultarPlanTotalPorChave (planejamento.Empresa, _
                                                                            planejamento.Obra, _
                                                                            planejamento.Item, _
                                                                            planejamento.Servico, _
                                                                            planejamento.Produto, _
                                                                            planejamento.Contrato).Qtde_plt

            ' For example, 90 distributed plus 15 gives 105, which exceeds a planned 100 and
            ' fails. A sum of exactly 100 passes.
            If planejamento.QtdeTotalDistribuidoPl + planejamento.ServicoPL.planServ.Qdade_pls > saldoPlanejado Then
                msgErro = "Quantidade acumulada ultrapassou a quantidade total planejada."
            End If

            Return msgErro
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarQtdeAcompServicoMes (ByVal planejamento As Comp.Planejamento) As String
        Dim dalPlan As New Comp.GerPlanejamento
        Try
            Dim msgErro As String = ""

            ' Fetches the quantity already tracked for this service in the row's month, with Mes
            ' converted by CDate.
            Dim aux23 As Double = dalPlan.ConsultarQtdeAcompServico (planejamento.Empresa, _
                                                                     planejamento.Obra, _
                                                                     planejamento.Contrato, _
                                                                     planejamento.Produto, _
                                                                     planejamento.Item, _
                                                                     planejamento.Servico, _
                                                                     CDate (planejamento.Mes))

            ' The new quantity may equal the tracked amount. With 8 tracked, Qtde 8 passes and
            ' Qtde 7 fails.
            If aux23 > planejamento.Qtde Then
                msgErro = "A quantidade do serviço ficará inferior ao já acompanhado no mês [" & Format (planejamento.Mes, "MM/yyyy") & "]."
            End If

            Return msgErro
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExisteApontamentoServico (ByVal planejamento As Comp.Planejamento) As String
        Dim dalCapacitacao As New Comp.GerCapacitacao
        Try
            Dim msgErro As String = ""

            ' The non-short-circuit And means the posting lookup runs even when Qtde is nonzero.
            ' The message still requires Qtde = 0.
            If dalCapacitacao.ExisteApontamentoServico(planejamento.Empresa, _
                                                       planejamento.Obra, _
                                                       planejamento.Produto, _
                                                       planejamento.Contrato, _
                                                       planejamento.Item, _
                                                       planejamento.Servico, _
                                                       planejamento.Mes) And planejamento.Qtde = 0 Then

                msgErro = "Não será possível zerar a quantidade, porque existe apontamento para o serviço."
            End If

            Return msgErro
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExisteMesPeriodoServico (ByVal planejamento As Comp.Planejamento, ByVal gravReplanej As Boolean) As String

        Dim dalPlanTotal As New Comp.GerPlanTotal
        Dim servico As Repositorio.PlanTotalInfo
        Dim msgErro As New StringBuilder

        Try
            ' Loads the plan-total record by the same key used in
            ' VerificarTotalPlanejadoServicoTemp and reads its info data for the period dates.
            servico = dalPlanTotal.ConsultarPlanTotalPorChave (planejamento.Empresa, _
                                                               planejamento.Obra, _
                                                               planejamento.Item, _
                                                               planejamento.Servico, _
                                                               planejamento.Produto, _
                                                               planejamento.Contrato).GetInfoData

            ' If either period date is null, the method returns only this message and skips the
            ' month comparison.
            If servico.IsColumnNull ("DataIni_plt") Or servico.IsColumnNull ("DataFim_plt") Then
                msgErro.AppendLine ("Serviço não possui período para ser executado.")
                Return msgErro.ToString
            End If

            ' Both sides are formatted as MM/yyyy and parsed back, which drops the day and
            ' compares whole months. With a period from 15/03 to 10/06, a June month passes and
            ' July fails. The round-trip parse depends on the current culture's date format.
            If CDate (CDate (planejamento.Mes).ToString ("MM/yyyy")) < CDate (servico.DataIni_plt.ToString ("MM/yyyy")) _
            OrElse CDate (CDate (planejamento.Mes).ToString ("MM/yyyy")) > CDate (servico.DataFim_plt.ToString ("MM/yyyy")) Then
                ' The empty branch deliberately accepts an out-of-period row when its quantity is
                ' 0, its price is null or 0, and gravReplanej is True. Any other out-of-period row
                ' gets the message.
                If planejamento.Qtde = 0 AndAlso planejamento.Preco.GetValueOrDefault () = 0 AndAlso gravReplanej Then

                Else
                    msgErro.AppendLine (String.Format ("Mês que está sendo alterado ({0}) está fora do período parametrizado no serviço.", CDate (planejamento.Mes).ToString ("MM/yyyy")))
                    msgErro.AppendLine ("")
                    msgErro.AppendLine (String.Format ("Item: {0}", servico.Item_plt))
                    msgErro.AppendLine (String.Format ("Serviço: {0}", servico.Serv_plt))
                    ' The period is shown with full dates, even though the comparison above uses
                    ' months only.
                    msgErro.AppendLine (String.Format ("Período do serviço: {0} até {1}.", Format (servico.DataIni_plt, "dd/MM/yyyy"), Format (servico.DataFim_plt, "dd/MM/yyyy")))
                End If

            End If

            Return msgErro.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarPermissaoAlteracaoServicoPlanejamento (usuarioLogado As String) As String

        Try

            ' Checks change permission on the function code OBPLNOBR for the given user. A
            ' non-empty returned text blocks the whole validation.
            Return validacoesGerais.ValidarPermissao (Comp.EnumPermissaoUAU.Alteracao, "OBPLNOBR", usuarioLogado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Not called from ValidarServicos. It reports whether a plan-total row with this full key is
    ''' flagged as integrated, with Sucesso False and the key fields as the message when one exists.
    ''' </summary>
    Public Function VerificarServicoPlanejamentoIntegradoExterno (empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String, servico As String) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao
        Dim planTotal As New Repositorio.PlanTotal

        Try

            With planTotal
                .Where.Empresa_plt.Value = empresa
                .Where.Obra_plt.Value = obra
                .Where.Prod_plt.Value = produto
                .Where.Contrato_plt.Value = contrato
                .Where.Item_plt.Value = item
                .Where.Serv_plt.Value = servico
                'Validação de serviço de parcela integrado ao financeiro
                .Where.Integrado_plt.Value = 1
                ' All the Where values above are combined with AND, including Integrado_plt = 1.
                .Query.Load ("AND")

                ' Success is set before inspecting the result, so no matching row leaves Sucesso
                ' True with no message.
                resultado.Sucesso = True

                ' Only the first matching row's fields go into the message.
                If Not .DefaultView.EOF Then
                    resultado.AddMensagem ("Empresa  : " & .DefaultView.Fields ("Empresa_plt").Value & vbNewLine &
                                            "Obra     : " & .DefaultView.Fields ("Obra_plt").Value & vbNewLine &
                                            "Produto  : " & .DefaultView.Fields ("Prod_plt").Value & vbNewLine &
                                            "Contrato : " & .DefaultView.Fields ("Contrato_plt").Value & vbNewLine &
                                            "Item     : " & .DefaultView.Fields ("Item_plt").Value & vbNewLine &
                                            "Serviço  : " & .DefaultView.Fields ("Serv_plt").Value & vbNewLine)
                    resultado.Sucesso = False
                End If

            End With

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
