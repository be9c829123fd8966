#Region "Importações"

Imports System.Collections.Generic
Imports System.ComponentModel
' System.EventHandler is a delegate, which Imports can't name.
#If False Then
Imports System.EventHandler
#End If
Imports System.Exception
Imports System.Transactions
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Data.Interfaces.Repositories
Imports Talledex.UAU.Obras.Repositories
Imports Newtonsoft.Json
Imports System.Linq
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces

#End Region

<ComClass()>
Partial Public Class GerSiAprov


    ''' <summary>
    ''' Adjustment entries pile up across calls on this instance. Nothing in this class clears
    ''' them.
    ''' </summary>
    Private _valorDeAjusteSis As New List(Of AjusteSI)
    Private _usuario As String
    Private _moedaAtiva As String
    Private _atualizarSI As Boolean = False
    Private _ValorAcumuladoAntecipado As Double
    Private _listaJustificativas As New Dictionary(Of Integer, String)
    Private _lstAprov As New ValidacaoPlanejamento
    Private _retornarSomenteInsumosComCoeficiente As Boolean
    Private _EventosAcoesValue As New ObrasEventos
    Private _DicEmpObrFechamentoAuto As New Dictionary(Of String, Boolean)
    Private _DicApropDataPgProcesso As New Dictionary(Of String, Boolean)

    Private _DicProcPaiEFilhos As New Dictionary(Of String, InfoProcessoPaiEFilhos)
    Private _DicItemProcSI As New Dictionary(Of String, ItemProcSI)


    Public Property Usuario() As String
        Get
            Usuario = _usuario
        End Get
        Set(ByVal value As String)
            _usuario = value
        End Set
    End Property
    Public Property MoedaAtiva() As String
        Get
            MoedaAtiva = _moedaAtiva
        End Get
        Set(ByVal value As String)
            _moedaAtiva = value
        End Set
    End Property
    Public Property AtualizarSI() As Boolean
        Get
            AtualizarSI = _atualizarSI
        End Get
        Set(ByVal value As Boolean)
            _atualizarSI = value
        End Set
    End Property
    Public Property lstAprov() As ValidacaoPlanejamento
        Get
            lstAprov = _lstAprov
        End Get
        Set(ByVal value As ValidacaoPlanejamento)
            _lstAprov = value
        End Set
    End Property

    ''' <summary>
    ''' Em processos de adiantamento/desdobramento, restringe os insumos retornados apenas aqueles que possuirem ao menos um coeficiente preenchido com um percentual > 0
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property RetornarSomenteInsumosComCoeficiente() As Boolean
        Set(ByVal value As Boolean)
            _retornarSomenteInsumosComCoeficiente = value
        End Set
    End Property

    Public ReadOnly Property EventosAcoesValue() As ObrasEventos
        Get
            EventosAcoesValue = _EventosAcoesValue
        End Get
    End Property

    ''' <summary>
    ''' This always reports success. An error from Alter is rethrown, not reported in the
    ''' result.
    ''' </summary>
    Public Function AlterarItemProcSi(ByVal Info As ItemProcSIInfo) As ResultadoExecucao

        Try
            Dim Esp = New ItemProcSI
            Dim Result = New ResultadoExecucao
            Esp.Alter(Info)
            Result.Sucesso = True
            Return Result

        Catch ex As Exception
            Throw
        End Try

    End Function
    Public Function VerificarTotalSIProcessoZerado(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numProcesso As Integer) As ResultadoExecucao

        Dim entidadeItemProcSi As New ItemProcSI
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            ' Sucesso is True only when the total is zero. Here success signals the problem,
            ' and a non-zero total or no row leaves it False.
            resultadoExecucao.Sucesso = False

            With entidadeItemProcSi
                ' The sum covers only this process number, not its child processes.
                .Query.AddResultColumn("SUM(Qtde_itsi * Preco_Itsi)", "TotalSiAp")
                .Where.Empresa_itsi.Value = codigoEmpresa
                .Where.Obra_itsi.Value = codigoObra
                .Where.NumProc_itsi.Value = numProcesso
                .Query.Load("AND")

                If (.RowCount > 0) Then
                    If (MetodosGerais.Dbl((.DefaultView.Fields("TotalSiAp").Value)) = 0) Then
                        resultadoExecucao.Sucesso = True
                        resultadoExecucao.AddMensagem("O valor total das SIs aprovadas do processo [" & numProcesso & "] é igual a zero!" & vbNewLine &
                                                      "Entre em contato com o suporte da Talledex.")
                    End If
                End If
            End With

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function
    Public Function ConsultarItemProcSiProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer,
                                                Optional ByVal codInsumoProc As String = "") As ItemProcSI

        Try
            Dim esp As New ItemProcSI

            With esp
                .Query.AddResultExpression("* ")
                .Query.AddResultColumn("COALESCE(ItemProcSi.Qtde_itsi * ItemProcSi.Preco_itsi, 0)", "TotalItensProcesso")
                ' The window sum covers every row the filter returns. With codInsumoProc set,
                ' TotalProcesso is the total of that input only.
                .Query.AddResultExpression("SUM(qtde_itsi * preco_itsi) OVER()", "TotalProcesso")
                .Where.Empresa_itsi.Value = codEmpresa
                .Where.Obra_itsi.Value = codObra
                .Where.NumProc_itsi.Value = numProcesso
                ' An empty codInsumoProc means no input filter.
                If (codInsumoProc <> "") Then
                    .Where.InsumoProc_itsi.Value = codInsumoProc
                End If
                .Query.Load("AND")
            End With

            Return esp

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function DistribuirDescontoAcrescimoItemProcesso(ByVal codEmpresa As Short,
                                                            ByVal codObra As String,
                                                            ByVal numProcesso As Integer,
                                                            Optional ByVal valorOriginal As Double = 0.0R,
                                                            Optional ByVal valorAlterado As Double = 0.0R,
                                                            Optional ByVal tipo As Integer = -1,
                                                            Optional ByVal obraFechaAutomatico As FechamentoAutomatico = FechamentoAutomatico.fecConsultar,
                                                            Optional ByVal fechandoMes As Boolean = False,
                                                            Optional ByVal dataParcela As String = "",
                                                            Optional ByVal valorDescAcresc As Double = 0.0R,
                                                            Optional ByVal processoComApropDataPgto As ProcessoApropDataPagto = ProcessoApropDataPagto.Consultar) As ResultadoExecucao


        Dim resultado As New ResultadoExecucao
        Dim obraCor As New GerObras
        Dim blnFechamentoAutomatico As Boolean
        Dim projecaoSI As New ProjecaoSI
        Dim gerProcPgto As New GerProcessoPagamento
        Dim itensProcSIAlterados As New List(Of ItemProcSIInfo)
        Dim itensProcSIAlteradosComAjuste As List(Of ItemProcSIInfo) = New List(Of ItemProcSIInfo)
        Dim totalGeralPorMes As Double = 0.0R
        Dim porcentagemSI As Double = 0.0R

        Dim contratoAlterado As Boolean = False
        Dim apropDataPagto As Boolean

        Dim valDescontoCalculado As Double = 0.0R
        Dim valAcrescimoCalculado As Double = 0.0R

        Try

            resultado.Sucesso = True

            '### Verifica se o processo utiliza apropriação de data de pagamento, para determinados casos abaixo
            If (processoComApropDataPgto = ProcessoApropDataPagto.Consultar) Then
                apropDataPagto = VerificarApropDataPagto(codEmpresa, codObra, numProcesso)
            Else
                apropDataPagto = CBool(processoComApropDataPgto)
            End If

            ' This first check always queries and ignores obraFechaAutomatico. The parameter
            ' is honored only in the second check below.
            blnFechamentoAutomatico = VerificarFechamentoAutomatico(codEmpresa, codObra)

            If ((apropDataPagto Or Not String.IsNullOrEmpty(dataParcela)) And Not blnFechamentoAutomatico) Then

                If (apropDataPagto) Then

                    Dim infoDadosProcParam = New DadosProcParamInfo
                    infoDadosProcParam = gerProcPgto.ConsultarDadosProcParamPorChave(codEmpresa, codObra, numProcesso).GetInfoData

                    ' The change is saved, so the process stops using payment-date
                    ' appropriation for good when the site has no automatic closing.
                    infoDadosProcParam.ApropDataPgto_procpar = False
                    gerProcPgto.AlterarDadosProcParam(infoDadosProcParam)

                    apropDataPagto = False

                End If

                'Contratos com apropriação de data podem utilizar os botões Fechamento e não irá chamar a API
                dataParcela = ""

            End If

            '### Regra adicionada pois o ITPLAN e Ajuste de valores não precisam ter seu PLMes Recalculado ao inverso do Fechamento
            If ((Not blnFechamentoAutomatico And (apropDataPagto = True Or dataParcela.Trim() <> ""))) Then
                ' Tela de SI aprovadas habilitada para reprocessar parcial preço entre meses
                resultado = New ResultadoExecucao
                resultado.Sucesso = True
                Return resultado
            End If

            'soh executa se existir apropr de data de pagto no processo ou se o fechamento automatico estiver marcado

            ' Cria a lista de SIs deste pai e seus filhos
            Dim strProcessos = RetornarProcessoPaiEFilhos(codEmpresa, codObra, numProcesso).NumProcessos
            ' Cria um repositorio com a query do carregamento dos itens do pai e seus filhos
            Dim dsItemProcSI As ItemProcSI = BuscarItemProcesso(codEmpresa, codObra, strProcessos)
            Dim dsw As ItemProcSIInfo

            ' No items in the parent or child processes means success with nothing changed.
            If (dsItemProcSI.RowCount = 0) Then
                Return resultado
            End If

            'Verifica se obra possui fechamento automatico das SI com adiantamento e ou desdobramento
            If (obraFechaAutomatico = FechamentoAutomatico.fecConsultar) Then
                blnFechamentoAutomatico = VerificarFechamentoAutomatico(codEmpresa, codObra)
            Else
                blnFechamentoAutomatico = (obraFechaAutomatico = FechamentoAutomatico.fecSim)
            End If

            Dim valorTotalDesconto = 0.0R
            Dim valorTotalAcrescimo = 0.0R

            ' tipo 1 spreads only the discount, 0 only the surcharge, and -1 both. Any other
            ' value spreads neither.
            If ({1, -1}.Contains(tipo)) Then
                If (dataParcela.Trim = "") Then
                    valorTotalDesconto = gerProcPgto.ConsultarDescontoPorProcesso(codEmpresa, codObra, strProcessos, 0, "", "")
                Else
                    ' With a parcel date and tipo -1, the same valorDescAcresc is used as both
                    ' the discount total and the surcharge total.
                    valorTotalDesconto = valorDescAcresc
                End If
            End If

            If ({0, -1}.Contains(tipo)) Then
                If (dataParcela.Trim = "") Then
                    valorTotalAcrescimo = gerProcPgto.ConsultarAcrescimoPorProcesso(codEmpresa, codObra, strProcessos)
                Else
                    valorTotalAcrescimo = valorDescAcresc
                End If
            End If

            ' When closing a month with nothing to spread, the method returns before any item
            ' is touched.
            If (fechandoMes And valorTotalDesconto = 0 And valorTotalAcrescimo = 0) Then
                resultado.Sucesso = True
                Return resultado
            End If

            ' Não havendo a apropriação de data de pagamento e nem o fechamento automático, a função aborta sem percorrer toda a query já obtida
            ' Tela de SI aprovadas habilitada para reprocessar parcial preço entre meses

            ' Verifica se o processo possui apropriação de data de pagamento,
            ' e se possuir calcula o total de itens/subitens distribuídos na data informada (QR955432)
            If (Not String.IsNullOrEmpty(dataParcela)) Then
                ' This filter stays on the view, so the distribution loop, the RecordCount
                ' check and the Status_vo read below all see only the rows of this month.
                ' CDate throws InvalidCastException when dataParcela is not a date.
                dsItemProcSI.Filter = "PlMes_itsi = '" & CDate(dataParcela.ToString) & "'"

                While Not dsItemProcSI.DefaultView.EOF
                    ' The month total adds quantity times price. Example:
                    ' line values 30 and 70 give shares of 0.3 and 0.7.
                    totalGeralPorMes += MetodosGerais.Dbl(dsItemProcSI.DefaultView.Fields("Qtde_itsi").Value) * MetodosGerais.Dbl(dsItemProcSI.DefaultView.Fields("Preco_itsi").Value)
                    dsItemProcSI.DefaultView.MoveNext()
                End While

                If (dsItemProcSI.DefaultView.RecordCount > 0) Then
                    dsItemProcSI.DefaultView.MoveFirst()
                End If
            End If

            Dim valorTotalAcrescimoUtilizado = 0.0
            Dim valorTotalDescontoUtilizado = 0.0

            While Not (dsItemProcSI.DefaultView.EOF)

                ''' Dados do item do Processo
                dsw = dsItemProcSI.GetInfoData()

                ' Calcula a porcentagem do valor cobrito por uma determinada SI no montante posicionado
                porcentagemSI = 0.0R

                Dim ajusteDesconto As Boolean = False
                Dim ajusteAcrescimo As Boolean = False

                ' Without a parcel date the total stays 0, so porcentagemSI is passed as 0 and
                ' the item's stored Porc_itsi is used instead. A zero-price row in a dated
                ' month falls back the same way.
                If (totalGeralPorMes > 0) Then
                    porcentagemSI = MetodosGerais.Dbl(dsw.Qtde_itsi * dsw.Preco_itsi) / MetodosGerais.Dbl(totalGeralPorMes)
                End If
                'Informa dados do Valor de Desconto no Item bem como aplica o arredondamento do mesmo
                If {1, -1}.Contains(tipo) Then
                    ' ValorAnterior and ValorAlterado are passed only when tipo is exactly 1.
                    ' With -1 both are 0, so no change of value is recorded. The last argument
                    ' is True only on the last record, because ADO AbsolutePosition starts at
                    ' 1.
                    ajusteDesconto = Me.DistribuirDescontoItemProcesso(dsw, If(tipo = 1, valorOriginal, 0.0R), If(tipo = 1, valorAlterado, 0.0R),
                                                                   valorTotalDesconto, porcentagemSI,
                                                                   valorTotalDescontoUtilizado, (dsItemProcSI.DefaultView.AbsolutePosition = dsItemProcSI.DefaultView.RecordCount))
                End If

                'Informa dados do Valor de Acrescimo no Item bem como aplica o arredondamento do mesmo
                If {0, -1}.Contains(tipo) Then
                    ajusteAcrescimo = Me.DistribuirAcrescimoItemProcesso(dsw, If(tipo = 0, valorOriginal, 0.0R), If(tipo = 0, valorAlterado, 0.0R),
                                                                   valorTotalAcrescimo, porcentagemSI,
                                                                   valorTotalAcrescimoUtilizado, (dsItemProcSI.DefaultView.AbsolutePosition = dsItemProcSI.DefaultView.RecordCount))
                End If

                'Carrega Array com dados dos itens alterados
                If (ajusteDesconto Or ajusteAcrescimo) Then
                    'Se não existir insumo na lista, adiciona ele para atualização do item na proc_si
                    If itensProcSIAlterados.FindIndex(Function(r) r.Item_itsi = dsw.Item_itsi And
                                                              r.InsumoProc_itsi = dsw.InsumoProc_itsi And
                                                              r.NumProc_itsi = dsw.NumProc_itsi) = -1 Then
                        itensProcSIAlterados.Add(dsw)
                    End If


                    'Se o desconto ou o acrescimo for negativo, fazer ajuste de valores negativos indevidos (pois processado da última pra primeira posição)
                    If (dsw.ValDesconto_itsi < 0) Then

                        AjusteItemProcSIComDescontoNegativo(itensProcSIAlteradosComAjuste, dsw)
                    End If

                    If (dsw.ValAcrescimo_itsi < 0) Then

                        AjusteItemProcSIComAcrescimoNegativo(itensProcSIAlteradosComAjuste, dsw)
                    End If

                    If ((dsw.Qtde_itsi * dsw.Preco_itsi - dsw.ValDesconto_itsi + dsw.ValAcrescimo_itsi) < 0) Then

                        AjusteItemProcSIComValorLiquidoNegativo(itensProcSIAlteradosComAjuste, dsw)

                    End If


                    itensProcSIAlteradosComAjuste.Add(dsw)

                End If

                'Movimenta Recordset
                dsItemProcSI.DefaultView.MoveNext()

            End While

            ' Saving waits until the loop ends because a later item's adjustment can still
            ' change items already in the list.
            For Each item In itensProcSIAlteradosComAjuste
                'Atualiza ItemProcSI com Info reajustado
                AlterarItemProcSi(item)
            Next


            If (Not String.IsNullOrEmpty(dataParcela)) Then
                AtualizaPorcentItemProcSiPorProcesso(codEmpresa, codObra, numProcesso)
            End If

            If (dsItemProcSI.DefaultView.RecordCount > 0) Then

                dsItemProcSI.DefaultView.MoveFirst()

                ''Verifica se processo possui ajuste de valor nas SIs
                If (_valorDeAjusteSis.Sum(Function(x) x.Valor) > 0) Then

                    'Se ajustou algum valor, entao é necessario verificar se SI foi gerada,
                    ' caso tenha sido gerada, setar para pendente

                    If (blnFechamentoAutomatico) Then
                        If (dsItemProcSI.GetColumn("Status_vo") <> 1) Then
                            contratoAlterado = True
                        End If
                    End If
                End If

            End If

            'Movimenta Esp
            If (String.IsNullOrEmpty(dataParcela)) Then
                VerificarDistribuicaoAcrescDesc(codEmpresa, codObra, strProcessos)
            End If

            If (contratoAlterado) Then

                ' A failure here returns after the items above are already saved. They are not
                ' undone here.
                resultado = VerificarValorSiPend(codEmpresa, codObra, numProcesso, dataParcela)

                If Not (resultado.Sucesso) Then
                    Return resultado
                End If

            End If

            '_ValorAcumuladoAntecipado deve ser zerado aqui, pois do contratro de adiantamento com desconto, 
            'onde esse valor serah acumulado, pode ter outros que estejam na lista porem nao possuem descontos.
            _ValorAcumuladoAntecipado = 0

            For Each dsSiItem In itensProcSIAlterados

                '' Toda vez que a alguma modificação nos itens da proc_si, refletir no Status_vo da proc_vo 
                If (Me.AtualizarSI) Then
                    ' Pending SIs are updated only when AtualizarSI is set and valorAlterado
                    ' is positive.
                    If (valorAlterado > 0) Then
                        resultado = Me.AtualizarSiPend(dsSiItem, valorAlterado)
                        If Not (resultado.Sucesso) Then
                            Return resultado
                        End If
                    End If
                End If

                'Adicionando item na Lista de SIs a gerar
                projecaoSI.empresa = dsSiItem.Empresa_itsi
                projecaoSI.obra = dsSiItem.Obra_itsi
                projecaoSI.insumo = dsSiItem.InsumoPL_itsi
                projecaoSI.servico = dsSiItem.Comp_itsi
                projecaoSI.item = dsSiItem.Item_itsi
                projecaoSI.contrato = dsSiItem.Contrato_itsi
                projecaoSI.produto = dsSiItem.Prod_itsi

                projecaoSI.listaSIGerar.Add(New Repositorio.SiPendInfo With {
                                            .Empresa_si = dsSiItem.Empresa_itsi,
                                            .Obra_si = dsSiItem.Obra_itsi,
                                            .Prod_si = dsSiItem.Prod_itsi,
                                            .Contrato_si = dsSiItem.Contrato_itsi,
                                            .Ins_si = dsSiItem.InsumoPL_itsi,
                                            .Comp_si = dsSiItem.Comp_itsi,
                                            .Item_si = dsSiItem.Item_itsi,
                                            .PlMes_si = If(apropDataPagto, dsSiItem.PLMes_itsi, Nothing)
        })

            Next

            projecaoSI.origemGeracaoSi = ProjecaoSI.enumOrigemGeracaoSi.DistrAcrescDesc

            resultado = projecaoSI.GerarSILista(_usuario, _moedaAtiva)

            If Not (resultado.Sucesso) Then
                Return resultado
            End If

            ' Planning links are not refreshed during a month close.
            If Not fechandoMes Then
                Dim geradorControleStatus As New GerControleStatusPlanejamento With {
                    .origemChamada = GerControleStatusPlanejamento.enumOrigemChamada.DistrAcrescDesc
                }
                geradorControleStatus.AtualizarVinculosPLDoProcessoAlterado(codEmpresa, codObra, numProcesso, _usuario)
            End If

            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try

    End Function

    Private Sub AjusteItemProcSIComDescontoNegativo(ByVal listItemProcSI As List(Of ItemProcSIInfo), ByVal infoItemProcSI As ItemProcSIInfo)
        Dim valorRestante = 0.0R
        Try
            If (infoItemProcSI.ValDesconto_itsi < 0) Then
                valorRestante = infoItemProcSI.ValDesconto_itsi
                infoItemProcSI.ValDesconto_itsi = 0

                ' The loop walks back from the most recently added item and takes at most 0.01
                ' from each item with a positive discount, in one pass. Example: -0.02 zeroes
                ' this item and takes one cent from each of the last two items. Any part not
                ' covered by the list is not carried over.
                For i = listItemProcSI.Count - 1 To 0 Step -1

                    If (CDec(valorRestante) >= 0) Then
                        Exit For
                    End If

                    Dim info = listItemProcSI(i)

                    If (info.ValDesconto_itsi > 0) Then
                        info.ValDesconto_itsi -= 0.01
                        valorRestante += 0.01
                    End If

                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AjusteItemProcSIComAcrescimoNegativo(ByVal listItemProcSI As List(Of ItemProcSIInfo), ByVal infoItemProcSI As ItemProcSIInfo)
        Dim valorRestante = 0.0R

        Try

            If (infoItemProcSI.ValAcrescimo_itsi < 0) Then
                valorRestante = infoItemProcSI.ValAcrescimo_itsi
                infoItemProcSI.ValAcrescimo_itsi = 0

                ' This follows the same one-cent-per-item walk as the discount version, but
                ' over ValAcrescimo_itsi.
                For i = listItemProcSI.Count - 1 To 0 Step -1

                    If (CDec(valorRestante) >= 0) Then
                        Exit For
                    End If

                    Dim info = listItemProcSI(i)

                    If (info.ValAcrescimo_itsi > 0) Then
                        info.ValAcrescimo_itsi -= 0.01
                        valorRestante += 0.01
                    End If

                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AjusteItemProcSIComValorLiquidoNegativo(ByVal listItemProcSI As List(Of ItemProcSIInfo), ByVal infoItemProcSI As ItemProcSIInfo)
        Dim valorRestante = 0.0R
        Dim valorLiquido = (infoItemProcSI.Qtde_itsi * infoItemProcSI.Preco_itsi) - infoItemProcSI.ValDesconto_itsi + infoItemProcSI.ValAcrescimo_itsi

        Try

            If (valorLiquido < 0) Then
                valorRestante = valorLiquido
                ' Setting the discount to the gross value plus the surcharge leaves the net
                ' at zero.
                ' The excess discount then moves to earlier items with a positive net.
                ' Example: gross 10.00, discount 10.03 and no surcharge gives a net of -0.03,
                ' so the discount becomes 10.00 and three earlier items each get +0.01.
                infoItemProcSI.ValDesconto_itsi = (infoItemProcSI.Qtde_itsi * infoItemProcSI.Preco_itsi) + infoItemProcSI.ValAcrescimo_itsi

                For i = listItemProcSI.Count - 1 To 0 Step -1

                    ' The remainder is rounded to cents before the test, so float residue from
                    ' adding 0.01 does not keep the loop going.
                    If (MetodosGerais.Round(valorRestante, 2, MidpointRounding.AwayFromZero) >= 0) Then
                        Exit For
                    End If

                    Dim info = listItemProcSI(i)
                    Dim valorLiquidoInfo = (info.Qtde_itsi * info.Preco_itsi) - info.ValDesconto_itsi + info.ValAcrescimo_itsi

                    If (valorLiquidoInfo > 0) Then
                        info.ValDesconto_itsi += 0.01
                        valorRestante += 0.01
                    End If

                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Função que Distribui o valor de Desconto no item baseado na porcentagem desta parcela em relação ao valor total
    ''' </summary>
    ''' <param name="ValorAnterior">total de acréscimo anterior de cada SI</param>
    ''' <param name="ValorAlterado">total de acréscimo para cada SI</param>
    ''' <param name="valorTotalDesconto">soma total do acrescimo para o período</param>
    ''' <param name="porcentagemSI">porcentagem que uma determinada SI representa na soma de todas as SIs do período</param>
    ''' <param name="valDifAp">valor de diferença do Desconto aproveitado para soma no próximo Item proc</param>
    ''' <returns>Retorna True se o Valor do desconto teve que ser alterado</returns>
    ''' <remarks></remarks>
    Private Function DistribuirDescontoItemProcesso(ByVal info As ItemProcSIInfo, ByVal ValorAnterior As Double, ByVal ValorAlterado As Double, ByVal valorTotalDesconto As Double, _
                                                    Optional ByVal porcentagemSI As Double = 0.0R, _
                                                    Optional ByRef valDifAp As Double = 0.0R, Optional ByVal ultimoReg As Boolean = False) As Boolean
        Dim dSi As New ItemProcSIInfo
        Dim valorDesconto As Double
        Dim indice As Integer

        dSi = info

        valorDesconto = dSi.ValDesconto_itsi

        Try
            ' A share of 0 means "use the stored percentage". So an item whose computed share
            ' is really 0 still gets Porc_itsi applied.
            If (porcentagemSI = 0) Then
                porcentagemSI = dSi.Porc_itsi
            End If

            'Regra elaborada para zerar a diferença centesimal na última casa decimal no último Item com Desconto
            If (ultimoReg) Then
                ' The last record takes the rounding remainder carried by the earlier ones.
                ' Example: 100.00 over three items of 1/3 each gives 33.33 and 33.33 with
                ' 0.00667 carried, so the last is 33.34 and the sum is exactly 100.00.
                dSi.ValDesconto_itsi = MetodosGerais.Dbl(MetodosGerais.Round(valorTotalDesconto * porcentagemSI + valDifAp, 2, MidpointRounding.AwayFromZero))
            Else
                dSi.ValDesconto_itsi = MetodosGerais.Dbl(MetodosGerais.Round(valorTotalDesconto * porcentagemSI, 2, MidpointRounding.AwayFromZero))
                ' valDifAp is ByRef (valorTotalDescontoUtilizado in the caller), so the
                ' remainder carries from one item to the next.
                valDifAp = MetodosGerais.Dbl(valDifAp) + (MetodosGerais.Dbl(valorTotalDesconto * porcentagemSI) - MetodosGerais.Dbl(dSi.ValDesconto_itsi))
            End If


            ' Entries are keyed by item, service, input and month. Produto and Contrato are
            ' stored but not compared.
            indice = _valorDeAjusteSis.FindIndex(Function(p) p.Item = dSi.Item_itsi AndAlso p.Servico = dSi.Comp_itsi AndAlso p.Insumo = dSi.InsumoPL_itsi AndAlso p.Mes = dSi.PLMes_itsi)
            If indice = -1 Then
                Dim si As New AjusteSI With {
                    .Item = dSi.Item_itsi,
                    .Produto = dSi.Prod_itsi,
                    .Contrato = dSi.Contrato_itsi,
                    .Servico = dSi.Comp_itsi,
                    .Insumo = dSi.InsumoPL_itsi,
                    .Mes = dSi.PLMes_itsi
                }
                _valorDeAjusteSis.Add(si)
                indice = _valorDeAjusteSis.IndexOf(si)
            End If


            'Se existir alteração de valor (Aumento) então registra o valor que foi alterando para o fechamento processar depois e atualizar proc_si
            If (ValorAnterior > ValorAlterado) Then

                ' The item's share is added only while the rounded sum of all entries is below
                ' the rounded difference. Example: 100 to 90 with a 0.3 share adds 3.00.
                If _valorDeAjusteSis.Sum(Function(si) MetodosGerais.Round(si.Valor, 2, MidpointRounding.AwayFromZero)) < MetodosGerais.Round(ValorAnterior - ValorAlterado, 2, MidpointRounding.AwayFromZero) Then
                    _valorDeAjusteSis(indice).Valor += (ValorAnterior - ValorAlterado) * porcentagemSI

                    'Regra elaborada para zerar a diferença centesimal no último Item com Desconto alterado
                    If (ultimoReg) Then
                        If _valorDeAjusteSis.Sum(Function(si) MetodosGerais.Round(si.Valor, 2, MidpointRounding.AwayFromZero)) > MetodosGerais.Round(ValorAnterior - ValorAlterado, 2, MidpointRounding.AwayFromZero) Then
                            _valorDeAjusteSis(indice).Valor += (MetodosGerais.Round(ValorAnterior - ValorAlterado, 2, MidpointRounding.AwayFromZero) - _valorDeAjusteSis.Sum(Function(si) MetodosGerais.Round(si.Valor, 2, MidpointRounding.AwayFromZero)))
                        End If
                    End If
                End If
            End If

            ' The result is True only when the rounding gave a discount different from the one
            ' stored, and only then is the item saved.
            Return dSi.ValDesconto_itsi <> valorDesconto
        Catch ex As Exception
            Throw
        End Try


    End Function


End Class
