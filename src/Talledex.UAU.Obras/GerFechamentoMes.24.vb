' Runs two month-closing jobs for a construction site (obra). The first job blocks the close while
' quantity-type (Qtde) planning insumos still have a balance: it builds block messages and writes
' one log per closing month. The second job moves those balances into the next planning month. It
' rates the pending quantity against the service quantity that was not tracked, queues SQL for
' CompIns and InsumoMes, and raises SI projections and planning-change records. A second group
' handles folha insumos: it zeroes unapproved lines, recalculates encargo prices and records an
' event, using SQL read helpers keyed by empresa, obra and month.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public Class GerFechamentoMes

#Region "Transferir Saldo de Insumo Tipo Qtde para o mês subsequente"


#Region "Métodos Públicos"


  ''' <summary>
  ''' Returns Sucesso True with no messages when the list is empty. Otherwise it fills the result
  ''' with a header and per-insumo blocks, logs them grouped by closing month, and returns Sucesso
  ''' False, so a caller can treat False as "closing blocked".
  ''' </summary>
  <ComVisible(False)>
  Public Function MontarMensagemBloqueioInsumosQtdeComSaldo(
                                     listaInsumosQtde As List(Of InsumosQuantidadeSaldoPL),
                                     dadosObra As DadosObraFecharMes) As ResultadoExecucao

    Try
      Dim strMensagem As String = String.Empty
      Dim resultado As New ResultadoExecucao
      ' Date.MinValue marks "no previous month yet", so the first entry never triggers a group
      ' flush.
      Dim mesFechamento As Date = Date.MinValue
      ' Position in the sorted sequence; it is compared with the list count to spot the last
      ' entry.
      Dim i As Integer = 0

      resultado.Sucesso = True
      ' Header lines take empresa and obra from the first entry only, so every entry is expected
      ' to belong to one obra.
      If listaInsumosQtde.Count <> 0 Then

        '=====MENSAGENS
        resultado.AddMensagem("Não foi possível prosseguir com o fechamento do mês. Os insumos listados do tipo (1 - Qtde) possuem saldo de planejamento sendo necessário ser transferido ou zerado.")
        ' Header messages stay in the result, and resultado.Mensagem is prefixed to every month's
        ' log text.
        resultado.AddMensagem("Empresa: " & CStr(listaInsumosQtde.First.Empresa) & " - " & Me.DescEmpresa)
        resultado.AddMensagem("Obra: " & listaInsumosQtde.First.Obra & " - " & Me.DescObra)
        resultado.AddMensagem("")

        '=====LOGS
        'Inserir log apontando os insumos que possuem saldo e que não foram transferidos para o próximo mês
        For Each dadosInsumo In listaInsumosQtde.OrderBy(Function(x) x.MesFechamento).ToList

          ' Example with months Jan, Jan, Feb: entries 1 and 2 accumulate A+B, entry 3 flushes Jan
          ' with A+B, then as the last entry logs Feb with C.
          i = i + 1

          ' Entries are sorted by month, so a change of month marks a group boundary. The last
          ' entry always flushes whatever text is left. At a boundary the accumulated text of
          ' the previous month is logged under that month before the current entry is added.
          If (mesFechamento <> dadosInsumo.MesFechamento And
                                  mesFechamento <> Date.MinValue) Then
            ' Arguments 7, 1 and False are passed unchanged to every log written here, so both
            ' flush points produce the same kind of entry.
            Me.AddLogFechamentoAutomatico(dadosObra,
                          mesFechamento,
                          7,
                          resultado.Mensagem & strMensagem,
                          1,
                          False)

            strMensagem = ""
          End If

          ' The current entry's block is appended only after a possible flush, so it lands in its
          ' own month's group.
          strMensagem = strMensagem & MontarMensagemDadosInsumoQtdeComSaldo(dadosInsumo)

          ' The final entry is flushed here because no later month change would trigger it.
          If i = listaInsumosQtde.Count Then

            Me.AddLogFechamentoAutomatico(dadosObra,
                          dadosInsumo.MesFechamento,
                          7,
                          resultado.Mensagem & strMensagem,
                          1,
                          False)

            strMensagem = ""
          End If

          ' Remembered after the append so the next iteration can detect the month change.
          mesFechamento = dadosInsumo.MesFechamento

        Next
        ' Reached only for a non-empty list, after all logs are written.
        resultado.Sucesso = False

      End If

      Return resultado

    Catch ex As Exception
      Throw
    End Try
  End Function
#End Region

#Region "Métodos Privados"

  ''' <summary>
  ''' Formats one insumo as seven CRLF-terminated lines plus a blank line, so consecutive blocks
  ''' concatenate into a readable list.
  ''' </summary>
  Private Function MontarMensagemDadosInsumoQtdeComSaldo(dadosInsumo As InsumosQuantidadeSaldoPL) As String
    Try
      Dim mensagem As String

      mensagem = "Insumo: " & dadosInsumo.InsumoPl & " - " & dadosInsumo.DescInsumoPl & vbCrLf
      mensagem = mensagem & "Serviço: " & dadosInsumo.Servico & " - " & dadosInsumo.DescServico & vbCrLf
      mensagem = mensagem & "Produto: " & CStr(dadosInsumo.Produto) & vbCrLf
      mensagem = mensagem & "Contrato: " & CStr(dadosInsumo.Contrato) & vbCrLf
      mensagem = mensagem & "Item: " & dadosInsumo.ItemPl & vbCrLf
      ' CStr renders the month and balance with the current culture's formats.
      mensagem = mensagem & "Mês: " & CStr(dadosInsumo.MesFechamento) & vbCrLf
      mensagem = mensagem & "Saldo: " & CStr(dadosInsumo.QuantidadePendente) & vbCrLf & vbCrLf

      Return mensagem
    Catch ex As Exception
      Throw
    End Try
  End Function


  ''' <summary>
  '''  REGRAS:
  '''   1 - Quando o insumo está sendo transferido entre obras, esse processo deve ser feito normalmente. 
  '''       Contudo, o Saldo que será calculado para ele, deve considerar a quantidade de serviço que  seria 
  '''       transferido para o mês subsequente, caso o seviço não tivesse sido acompanhado 
  '''       (CompPl.Qtde_cpl - Servicos não apropriados).
  '''   2 - A distribuição da quantidade será RATEADA da Mesma forma que será rateado o saldo de planejamento
  '''   3 - Quando o mês subsequente não possui insumos de planejamento, deverá ser feito de acordo com o serviço
  '''       Ex: Serviço A (Insumo X e Y)
  '''           Mês de fechamento      = Saldo
  '''           Mês subsequente zerado = OK
  '''   4 - Se o serviço não for aprovado a quantidade não é transferida
  '''   5 - Somente serviços aprovados não devem ser considerados mesmo que a ação seja transferência
  '''       1 - FechaMesPermiteApropManual==1, 2 - FechaMesPermiteAbertApropNaoAprovada, 3 - FechaMesPermitePagtoManual
  ''' </summary>
  ''' <param name="dadosObra"></param>
  ''' <returns></returns>
  Private Function TransferirSaldoInsumoQtde(
                                dadosObra As DadosObraFecharMes,
                                mesFechamento As Date,
                                usuario As String) As ResultadoExecucao
    ' The transfer touches only insumos whose MesFechamento equals mesFechamento. The InsumoMes
    ' rows and all SQL are executed after the loop, and SI generation and history follow that.
    Try
      Dim mesSubsequente As Date
      Dim resultadoTransferencia As New ResultadoExecucao
      Dim listaNaoAcompanhada As New List(Of ServicosNaoAcompanhados)
      Dim listaServNaoAcompapProc As New List(Of ServicosNaoAcompanhados)
      Dim listaInsumosQtdeMesOrigem As New List(Of InsumosQuantidadeSaldoPL)
      Dim listaInsumosQtdeMesSubsequente As New List(Of InsumosQuantidadeSaldoPL)

      Dim qtdeServCompplSubtraindo As Double
      Dim qtdePlMedioRateio As Double
      Dim percRateio As Double
      Dim precoRateio As Double
      Dim precoZerado As Boolean
      Dim retorno As Boolean
      Dim comandos As New ComandosSQLNoQuery

      ''Menssageiro para geração do si
      Dim menssageiroSI As New ProjecaoSI
      Dim compInsMes As New Repositorio.InsumoMes
      Dim geraPl As New Comp.Planejamento.Compins
      Dim gerPlanejamento As New GerPlanejamento
      Dim strComp As String = ""

      resultadoTransferencia.Sucesso = True
      ' Nothing to transfer: returns success without loading data or touching SIs.
      If Me.ListaInsumosQtdeComSaldo.Count = 0 Then Return resultadoTransferencia

      'BUSCA OS SERVIÇOS NÃO ACOMPANHADOS
      listaNaoAcompanhada = Me.MontaListaServicoMesSubsequente(dadosObra)

      'BUSCA OS INSUMOS QTDE PARA O MÊS SUBSEQUENTE
      listaInsumosQtdeMesSubsequente = Me.MontaListaInsumosQtdeMesSubsequente(dadosObra)

      ' Distinct insumo codes as strings. The same list feeds all three planning loads below, so
      ' gerPlanejamento holds InsumoMes, general insumo and obra insumo data only for these codes.
      Dim codigosInsumos As Object = Me.ListaInsumosQtdeComSaldo.Select(Function(x) $"{x.InsumoPl}").Distinct.ToList

      'Carregar insumos de planejamento necessário para o cálculo (Preço)
      gerPlanejamento.CarregarInsumoMesPorListaInsumos(
              CShort(dadosObra.Empresa),
              dadosObra.Obra,
              codigosInsumos)

      gerPlanejamento.CarregarInsumosGeralPorListaInsumos(
          codigosInsumos)

      ' ListaInsumoMes filled here is checked inside the loop before a new planning insumo is
      ' created.
      gerPlanejamento.CarregarInsumosPorListaInsumos(
              CShort(dadosObra.Empresa),
              dadosObra.Obra,
              codigosInsumos)

      'Para cada insumo do tipo Q que possui saldo para o mês de fechamento
      For Each dadosInsumo In Me.ListaInsumosQtdeComSaldo.Where(Function(x) x.MesFechamento = mesFechamento).ToList
        'Buscar serviço do insumo não acompanhado
        listaServNaoAcompapProc = listaNaoAcompanhada.Where(Function(a)
                                                              ' A service row matches on produto, item, servico,
                                                              ' contrato and on its planning month equal to the
                                                              ' insumo's closing month.
                                                              Return a.Produto = dadosInsumo.Produto And
                                                              a.ItemPl = dadosInsumo.ItemPl And
                                                              a.Servico = dadosInsumo.Servico And
                                                              a.Contrato = dadosInsumo.Contrato And
                                                              a.MesPl = dadosInsumo.MesFechamento
                                                            End Function).ToList
        ' Without an untracked service row there is no base quantity to rate against, so the
        ' balance is not transferred.
        If listaServNaoAcompapProc.Count() = 0 Then Continue For

        'Capurar a produtividade do insumo
        If (New Byte() {1, 2}).Contains(dadosInsumo.TipoInsumo) Then ' calculo se for material ou serviço/ produtividade
          ' Types 1 and 2 use the service row's ProdEquiq as a productivity divisor. Any other
          ' type uses 1, leaving the quantity unscaled.
          qtdeServCompplSubtraindo = listaServNaoAcompapProc.FirstOrDefault().ProdEquiq
        Else
          qtdeServCompplSubtraindo = 1
        End If

        'Se Empresa Multiproduto verificar se é insumo Material ou Serviço ($,!,$$)

        'Capturar a quantidade de serviço não acompanhado
        qtdePlMedioRateio =
          CDec(listaServNaoAcompapProc.FirstOrDefault().QtdeServico)

        'Capturar o mes subsequente para inserir como origem de transferencia (Se isento esta com mes anterior)
        mesSubsequente = listaServNaoAcompapProc.First.MesPl

        ' Matching includes the insumo code, so FirstOrDefault takes the coefficient and price of
        ' this insumo's next-month line of this service.
        listaInsumosQtdeMesOrigem = listaInsumosQtdeMesSubsequente.Where(Function(x) x.ItemPl = dadosInsumo.ItemPl And
                                                                                     x.InsumoPl = dadosInsumo.InsumoPl And
                                                                                     x.Servico = dadosInsumo.Servico And
                                                                                     x.Produto = dadosInsumo.Produto And
                                                                                     x.Contrato = dadosInsumo.Contrato).ToList

        ' If the insumo already has a line in the next month, the rate blends the pending balance
        ' with that line's coefficient applied to the service quantity still to be tracked.
        If listaInsumosQtdeMesOrigem.Count <> 0 Then
          Dim qtdeDeServAcompanhar As Double
          ' The untracked service quantity minus what approved services already moved on. The
          ' subtraction is non-zero only when the obra's action for untracked services is 2.
          qtdeDeServAcompanhar = CDbl(Dec(qtdePlMedioRateio) - Dec(Me.RetornaQtdeServTransferidaParaMesSubsequente(dadosObra, mesFechamento, dadosInsumo.Produto, dadosInsumo.Contrato, dadosInsumo.Servico, dadosInsumo.ItemPl)))
          ' Division binds before the addition: (pending + toTrack × coef / prod) / qtdeServ /
          ' prod. Example: pending 30, qtdeServ 10, already moved 4 (toTrack 6), coef 2, prod 2
          ' gives (30 + 12/2) / 10 / 2 = 1.8.
          percRateio = CDbl(CDec(dadosInsumo.QuantidadePendente) + (CDec(qtdeDeServAcompanhar) * CDec(listaInsumosQtdeMesOrigem.FirstOrDefault.Coeficiente)) / CDec(qtdeServCompplSubtraindo)) / qtdePlMedioRateio / qtdeServCompplSubtraindo

          ' The next month's price is used unless it is zero, in which case the closing month's
          ' price carries over. The next-month line kept its price, so precoZerado stays False.
          precoRateio = CDbl(If(CDec(listaInsumosQtdeMesOrigem.FirstOrDefault.Preco) = 0, CDec(dadosInsumo.Preco), CDec(listaInsumosQtdeMesOrigem.FirstOrDefault.Preco)))
          precoZerado = False

        Else
          'Se o insumo está sendo transferido, porém, não é um insumo que estivesse sendo considerado apontamento e rateio com o mês de fechamento
          percRateio = CDbl(CDec(dadosInsumo.QuantidadePendente) / CDec(qtdePlMedioRateio) / CDec(qtdeServCompplSubtraindo))
          ' With no next-month line the rate is pending / qtdeServ / prod in Decimal. Example: 30
          ' / 10 / 2 = 1.5. A zero divisor here raises DivideByZeroException, which the Catch
          ' rethrows.
          precoRateio = CDbl(CDec(dadosInsumo.Preco))
          precoZerado = True

          ' The lookup key is empresa, obra, item, servico and insumo code, without the month.
          ' Only when no such InsumoMes row is loaded is a planning insumo created in the target
          ' month.
          If gerPlanejamento.ListaInsumoMes.Where(Function(x) x.Empresa_insm = dadosInsumo.Empresa And
                                                            x.Obra_insm = dadosInsumo.Obra And
                                                            x.Item_insm = dadosInsumo.ItemPl And
                                                            x.Serv_insm = dadosInsumo.Servico And
                                                            x.CodIns_insm = dadosInsumo.InsumoPl).ToList.Count = 0 Then
            'insumo não pode ser nulo
            geraPl = New Comp.Planejamento.Compins
            ' The new planning line is seeded with the closing month's price carried in
            ' precoRateio.
            geraPl = gerPlanejamento.CriarInsumoNoServicoPL(
                                      New Comp.Planejamento With {
                                           .Empresa = dadosInsumo.Empresa,
                                           .Obra = dadosInsumo.Obra,
                                           .Produto = dadosInsumo.Produto,
                                           .Contrato = dadosInsumo.Contrato,
                                           .Item = dadosInsumo.ItemPl,
                                           .Servico = dadosInsumo.Servico,
                                           .Insumo = dadosInsumo.InsumoPl,
                                           .Mes = mesSubsequente,
                                           .Preco = precoRateio
                                           },
                                                     usuario)
            ' Adding the created row to the cached list makes later iterations with the same key
            ' skip creation.
            If geraPl.InsumoMes IsNot Nothing Then
              compInsMes.AddNew(geraPl.InsumoMes)
              gerPlanejamento.ListaInsumoMes.Add(geraPl.InsumoMes)
            End If

            ' The discount insert text from the created planning insumo is queued with the CompIns
            ' commands.
            comandos.AdicionarComando(geraPl.StringInsertDescontosInsumo)
          End If

        End If

        'Atualiza o custo, porém não atualiza o preço, caso este necessite ser atualizado deve ser feito manualmente via tela de planejamento
        strComp = MontarInsertUpdateCompIns(dadosInsumo.Empresa,
                                            dadosInsumo.Obra,
                                            dadosInsumo.ItemPl,
                                            dadosInsumo.Produto,
                                            dadosInsumo.Contrato,
                                            dadosInsumo.Servico,
                                            dadosInsumo.InsumoPl,
                                            mesSubsequente,
                                            percRateio,
                                            percRateio,
                                            precoRateio,
                                            Not precoZerado,
                                            "",
                                            False)

        ' Commands only accumulate here; nothing reaches the database until after the loop.
        comandos.AdicionarComando(strComp)

        ' These scalar fields are overwritten on every iteration, so only listaSIGerar accumulates
        ' across insumos.
        menssageiroSI.empresa = dadosInsumo.Empresa
        menssageiroSI.obra = dadosInsumo.Obra
        menssageiroSI.insumo = dadosInsumo.InsumoPl
        menssageiroSI.servico = dadosInsumo.Servico
        menssageiroSI.item = dadosInsumo.ItemPl

        'Para garantir que atualize no mês subsequente
        menssageiroSI.mes = mesSubsequente
        menssageiroSI.contrato = dadosInsumo.Contrato
        menssageiroSI.produto = dadosInsumo.Produto
        ' Each transferred insumo queues one pending SI for the target month, with zeros for the
        ' numeric fields not set here.
        Dim siPendGerar = New SiPendInfo(CShort(dadosInsumo.Empresa), dadosInsumo.Obra, dadosInsumo.InsumoPl, dadosInsumo.Servico, dadosInsumo.ItemPl, 0, 0, mesSubsequente, dadosInsumo.Contrato, dadosInsumo.Produto, 0, 0, 0, 0)
        menssageiroSI.listaSIGerar.Add(siPendGerar)

        'Deve ser gerado alteração de PLs para gerar as solicitações de insumos
        gerPlanejamento.AddListaPLAlterado(CShort(dadosInsumo.Empresa),
                                                  dadosInsumo.Obra,
                                                  dadosInsumo.Produto,
                                                  dadosInsumo.Contrato,
                                                  dadosInsumo.ItemPl,
                                                  dadosInsumo.Servico,
                                                  dadosInsumo.InsumoPl,
                                                  mesSubsequente,
                                                  percRateio,
                                                  EnumTipoAlteracaoPlanejamento.Custo)
      Next

      ' InsumoMes rows created in the loop are saved before the queued CompIns commands run.
      If compInsMes.RowCount > 0 Then compInsMes.Save(False)

      retorno = comandos.ExecutarComandos("CompIns", True, False)
      ' SI generation runs after the SQL. Its result replaces the method's result, so an SI
      ' failure is returned before any history is written.
      resultadoTransferencia = menssageiroSI.GerarSILista("ROOT", "R$")

      If Not (resultadoTransferencia.Sucesso) Then
        Return resultadoTransferencia
      End If
      ' History is recorded only after SI generation succeeded, from the planning changes gathered
      ' in the loop.
      gerPlanejamento.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.FechamentoMes, 0) 'SI
      resultadoTransferencia.Sucesso = True
      Return resultadoTransferencia
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Gives the service quantity already moved to the next month by approved services. This amount
  ''' is subtracted from the untracked quantity in the rating formula.
  ''' </summary>
  Private Function RetornaQtdeServTransferidaParaMesSubsequente(
                              dadosObra As DadosObraFecharMes,
                              mesFechamento As Date,
                              produto As Integer, contrato As Integer, servico As String, item As String) As Double
    Try
      ' Only action 2 subtracts approved quantities; under any other action the full untracked
      ' quantity is used.
      If dadosObra.infoVoltaAutomatico.AcaoServicoNaoAcompanhado_va = 2 Then
        ' Takes Qtde_sf of the first approved service matching month, produto, contrato, service
        ' and item, or the default value when none match.
        Return ListaServicosAprovados.Where(Function(x) x.MesVo_sf = mesFechamento And
                                     x.Prod_sf = produto And
                                     x.Contrato_sf = contrato And
                                     x.Comp_sf = servico And
                                     x.Item_sf = item).Select(Function(x) x.Qtde_sf).FirstOrDefault
      End If
      Return 0
    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region

#End Region

#Region "Atualizar CompIns Folha"

  ''' <summary>
  ''' Order matters: unapproved folha quantities are zeroed before encargos are recalculated, and
  ''' the event records both. Returns True unless a step throws.
  ''' </summary>
  Public Function ExecutarAcoesInsumosFolha(
                            dadosObra As Obras.DadosObraFecharMes,
                            mesFechamento As Date) As Boolean
    Try

      'Caso tenha SI pendente para o insumo de folha no mês de fechamento e na data de fechamento
      ZerarQtdeCompInsFolhaSemAprovacoes(CShort(dadosObra.Empresa), dadosObra.Obra, mesFechamento)
      RecalcularEncargos(CShort(dadosObra.Empresa), dadosObra.Obra, mesFechamento)
      ' The user comes from the instance field _usuario rather than a parameter.
      GravarEventosRecalcularEncargos(dadosObra, mesFechamento, _usuario)

      Return True
    Catch ex As Exception
      Throw
    End Try
  End Function

  Private Sub GravarEventosRecalcularEncargos(
                            dadosObra As DadosObraFecharMes,
                            mesFechamento As Date,
                            usuario As String)
    Try

      Dim dadosEvento As String = String.Empty
      Dim strDescricao As New StringBuilder
      Dim objEventos As New GerEventos
      ' Event key joins empresa, obra and the closing month in MM/yyyy.
      dadosEvento = CStr(dadosObra.Empresa) & " - " & dadosObra.Obra & " - " & mesFechamento.ToString("MM/yyyy")

      ' The description text is fixed and states that unapproved folha SIs were removed and
      ' encargo prices recalculated.
      objEventos.InserirEventos(New EventosInfo(dadosEvento,
                                                      String.Format("Fecham. {0}", mesFechamento.ToString("MM/yyyy")),
                                                      Date.Today,
                                                      Date.Now,
                                                      "Fecham. Obra",
                                                      usuario,
                                                      "Gestão de Fechamento",
                                                      "O fechamento de mês excluiu todas as SIs de folha que não foram aprovadas e, realizou o recálculo de preço dos insumos do tipo encargo automaticamente."))

    Catch ex As Exception
      Throw
    End Try
  End Sub

#Region "Métodos de Acesso à Dados para Atualizar Insumo CompIns"


  Private Function ConsultarInsumosFolhaSemAprovacao(
                              empresa As Int16,
                              obra As String,
                              mesFechamento As Date) As Recordset
    ' Folha CompIns lines for the month are those of type 1 with Encargo 0. The LEFT JOIN with
    ' "Empresa_itsi IS NULL" keeps only lines that have no ItemProcSi row for the same key.
    Try
      Dim rst As Recordset
      Dim sComm As New StringBuilder
      Dim objCompIns As New Repositorio.CompIns
      'Selects insumos de folha
      sComm.Append($"DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {empresa};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{Replace(obra, "'", "''")}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{mesFechamento.ToString("MM/dd/yyyy")}'; 
                      SELECT CompIns.* 
                            FROM CompIns
                      INNER JOIN Insumos WITH(NOLOCK)
                             ON  Insumos.Empresa_ins = CompIns.Empresa_cins
                             AND Insumos.Obra_ins = CompIns.Obra_cins
                             AND Insumos.Cod_ins = CompIns.Ins_cins
                         LEFT JOIN ItemProcSi
                             ON  ItemProcSi.Empresa_itsi = CompIns.Empresa_cins
                             AND ItemProcSi.Obra_itsi = CompIns.Obra_cins
                             AND ItemProcSi.Item_itsi = CompIns.Item_cins
                             AND ItemProcSi.PLMes_itsi = CompIns.Mes_cins
                             AND ItemProcSi.Comp_itsi = CompIns.Comp_cins
                             AND ItemProcSi.Prod_itsi = CompIns.Prod_cins
                             AND ItemProcSi.Contrato_itsi = CompIns.Contrato_cins
                             AND ItemProcSi.InsumoPL_itsi = CompIns.Ins_cins
                           WHERE Empresa_cins = @EmpresaPar
                             AND Obra_cins = @ObraPar
                             AND Mes_cins = @MesPar
                             AND Tipo_ins = 1
                             AND Encargo_ins = 0
                             AND Empresa_itsi IS NULL")

      ' The repository loads the SQL into its DefaultView, which is returned to the caller as a
      ' Recordset.
      objCompIns.loadDefaultView(sComm.ToString)
      rst = objCompIns.DefaultView
      Return rst
    Catch ex As Exception
      Throw
    End Try
  End Function

  Private Function RetornarCodigosInsumosFolha(
                              empresa As Int16,
                              obra As String,
                              mesFechamento As Date) As String
    ' Returns the distinct folha insumo codes (type 1, non-encargo) planned in InsumoMes for the
    ' month, comma-joined.
    Try
      Dim insumos As String = String.Empty
      Dim objInsumoMes As New Repositorio.InsumoMes
      Dim sComm As New StringBuilder

      'Selects insumos de folha
      sComm.Append($"DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {empresa};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{Replace(obra, "'", "''")}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{mesFechamento.ToString("MM/dd/yyyy")}';
                     SELECT DISTINCT CodIns_insm
                           FROM InsumoMes
                     INNER JOIN Insumos WITH(NOLOCK)
                             ON InsumoMes.Empresa_insm = Insumos.Empresa_ins
                            AND InsumoMes.Obra_insm = Insumos.Obra_ins
                            AND InsumoMes.CodIns_insm = Insumos.Cod_ins
                          WHERE Empresa_insm = @EmpresaPar
                            AND Obra_insm = @ObraPar
                            AND Mes_insm = @MesPar
                            AND Tipo_ins = 1
                            AND Encargo_ins = 0")

      objInsumoMes.loadDefaultView(sComm.ToString)
      ' Every code is appended with a trailing comma; for example, codes X1 and X2 build "X1,X2,".
      While Not objInsumoMes.DefaultView.EOF
        insumos = insumos & objInsumoMes.CodIns_insm & ","
        objInsumoMes.MoveNext()
      End While

      ' The trailing comma is cut, giving "X1,X2". With no rows the result stays an empty string.
      If Not String.IsNullOrEmpty(insumos) Then
        insumos = Mid(insumos, 1, Len(insumos) - 1)
      End If

      Return insumos
    Catch ex As Exception
      Throw
    End Try
  End Function

  Private Function ConsultarInsumosComCalculoDeEncargo(
                              empresa As Int16,
                              obra As String,
                              mesFechamento As Date) As Recordset
    ' Lists distinct insumo codes of type 1 flagged as encargo (Encargo_ins = 1) in the month's
    ' CompIns, which are the candidates for price recalculation.
    Try
      Dim rst As Recordset
      Dim sComm As New StringBuilder
      Dim objCompIns As New Repositorio.CompIns
      'Selects insumos de folha
      sComm.Append($" DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {empresa};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{Replace(obra, "'", "''")}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{mesFechamento.ToString("MM/dd/yyyy")}';
                      SELECT DISTINCT Ins_cins
                            FROM CompIns
                      INNER JOIN Insumos WITH(NOLOCK)
                             ON  Insumos.Empresa_ins = CompIns.Empresa_cins
                             AND Insumos.Obra_ins = CompIns.Obra_cins
                             AND Insumos.Cod_ins = CompIns.Ins_cins
                           WHERE Empresa_cins = @EmpresaPar
                             AND Obra_cins = @ObraPar
                             AND Mes_cins = @MesPar
                             AND Tipo_ins = 1
                             AND Encargo_ins = 1 ")

      objCompIns.loadDefaultView(sComm.ToString)
      rst = objCompIns.DefaultView
      Return rst
    Catch ex As Exception
      Throw
    End Try
  End Function

  Private Function ConsultarDadosInsumoEncargo(
                              empresa As Int16,
                              obra As String,
                              insumoPL As String,
                              mesPL As Date,
                              itemPL As String,
                              servicoPL As String,
                              produtoPL As Integer,
                              contratoPl As Integer) As Recordset
    ' Reads one CompIns line fully keyed by obra, month, insumo, item, service, produto and
    ' contrato, limited to type 1 encargo insumos. Obra and text keys have single quotes doubled
    ' before insertion.
    Try
      Dim rst As Recordset
      Dim sComm As New StringBuilder
      Dim objCompIns As New Repositorio.CompIns
      'Selects insumos de folha
      sComm.Append($"DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {empresa};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{Replace(obra, "'", "''")}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{mesPL.ToString("MM/dd/yyyy")}';
                        DECLARE @InsumoPar VARCHAR(10);
                        SET @InsumoPar = '{Replace(insumoPL, "'", "''")}';
                        DECLARE @ItemPar VARCHAR(50);
                        SET @ItemPar = '{Replace(itemPL, "'", "''")}';
                        DECLARE @ServicoPar VARCHAR(10);
                        SET @ServicoPar = '{Replace(servicoPL, "'", "''")}';
                        DECLARE @ProdutoPar INT;
                        SET @ProdutoPar = {produtoPL};
                        DECLARE @ContratoPar INT;
                        SET @ContratoPar = {contratoPl};
                      SELECT Coef_cins,
                                 Ins_cins,
                                 G1G2_ins,
                                 Encargo_ins,
                                 Qdade_pls
                            FROM CompIns
                      INNER JOIN Insumos WITH(NOLOCK)
                              ON Insumos.Empresa_ins = CompIns.Empresa_cins
                             AND Insumos.Obra_ins = CompIns.Obra_cins
                             AND Insumos.Cod_ins = CompIns.Ins_cins
                    LEFT JOIN PlanServ WITH(NOLOCK)
                              ON PlanServ.Empresa_pls = CompIns.Empresa_cins
                             AND PlanServ.Obra_pls = CompIns.Obra_cins
                             AND PlanServ.Contrato_pls = CompIns.Contrato_cins
                             AND PlanServ.Prod_pls = CompIns.Prod_cins
                             AND PlanServ.Item_pls = CompIns.Item_cins
                             AND PlanServ.Serv_pls = CompIns.Comp_cins
                             AND PlanServ.Mes_pls = CompIns.Mes_cins
                           WHERE Empresa_cins = @EmpresaPar
                             AND Obra_cins = @ObraPar
                             AND Mes_cins = @MesPar
                             AND Ins_cins = @InsumoPar
                             AND Item_cins = @ItemPar
                             AND Comp_cins = @ServicoPar
                             AND Prod_cins = @ProdutoPar
                             AND Contrato_cins = @ContratoPar
                             AND Tipo_ins = 1
                             AND Encargo_ins = 1 ")

      ' Qdade_pls comes through a LEFT JOIN on PlanServ for the same month, so it is NULL when the
      ' service has no planning row.
      objCompIns.loadDefaultView(sComm.ToString)
      rst = objCompIns.DefaultView
      Return rst
    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region

#End Region

End Class
