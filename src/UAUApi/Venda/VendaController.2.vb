' Serves HTTP routes for sale discount campaigns and for starting and polling a receivables
' recalculation service. BuscarCampanhaDescontoVenda reads the campaign in force for a company,
' work and sale and returns it with its rate rows. CalcularDescontoCampanhaAntecipacao gets back a
' campaign with the same fields, plus the instalments. It picks a rate from those fields and fills
' each instalment's ValorDescontoCalculado. The two recalculation routes reach a remote
' calculation service through FabricaServicos and turn its status into a
' StatusCalculoContasReceberCalc. Two private helpers check a nullable date and a list of boleto
' instalments.
Imports System.Web.Http
Imports System.Net
Imports System.Net.Http
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.CalcularDesconto
Imports System.Text
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.Infra.WcfHelpers
Imports System.ServiceModel
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas
Imports UAUADODB
Namespace Venda
Partial Public Class VendaController
    Inherits ApiController

    ''' <summary>
    ''' Returns False when the date is Nothing or Date.MinValue and True otherwise. With no declared
    ''' return type the result comes back as a boxed Boolean in an Object.
    ''' </summary>
    Private Function DataEhValida(data As Date?)
        If IsNothing(data) Then
            Return False
        End If

        Return data <> Date.MinValue
    End Function

    ''' <summary>
    ''' Builds one message line for each problem found, so an empty string means every instalment
    ''' passed. An instalment can add two lines: one when it is missing from receivables and one
    ''' when it repeats an earlier key.
    ''' </summary>
    Private Function ValidarParcelasBoleto(parcelas As List(Of Models.Venda.ParcelasBoleto)) As String
        Dim entrada As New StringBuilder
        Try

            Dim linhasProcessadas As New List(Of String)

            ' The Using block disposes the receivables manager after the loop, including when a
            ' query throws.
            Using objVendas As New GerContasReceber
                For Each parcela In parcelas
                    Dim recContasReceber As New ContasReceber

                    ' A row count of zero means no receivables record matches all six key parts of
                    ' the instalment.
                    If objVendas.ConsultarContasReceberPorChave(parcela.Empresa_reaj, parcela.NumParc_reaj,
                                                                parcela.NumParcGer_reaj, parcela.NumVenda_reaj, parcela.Obra_reaj, parcela.Tipo_reaj).RowCount = 0 Then
                        entrada.AppendLine($"[{parcela.Empresa_reaj}]-[{parcela.Obra_reaj}]-[{parcela.NumVenda_reaj}]-[{parcela.NumParc_reaj}]-[{parcela.NumParcGer_reaj}]-[{parcela.Tipo_reaj}] A parcela informada não existe em contas a receber!")
                    End If
                    ' The duplicate key includes Empresa_reaj and ignores case. The same work,
                    ' sale and instalment under two companies therefore counts as distinct.
                    If linhasProcessadas.Contains($"{parcela.Empresa_reaj}|{parcela.Obra_reaj}|{parcela.NumVenda_reaj}|{parcela.NumParc_reaj}|{parcela.NumParcGer_reaj}|{parcela.Tipo_reaj}", StringComparer.CurrentCultureIgnoreCase) Then
                        entrada.AppendLine($"[{parcela.Empresa_reaj}]-[{parcela.Obra_reaj}]-[{parcela.NumVenda_reaj}]-[{parcela.NumParc_reaj}]-[{parcela.NumParcGer_reaj}]-[{parcela.Tipo_reaj}] A parcela está duplicada na lista!")
                    End If

                    ' The key is recorded even for missing or repeated instalments. With three
                    ' identical rows, the second and third are each reported as duplicates and the
                    ' first is not.
                    linhasProcessadas.Add($"{parcela.Empresa_reaj}|{parcela.Obra_reaj}|{parcela.NumVenda_reaj}|{parcela.NumParc_reaj}|{parcela.NumParcGer_reaj}|{parcela.Tipo_reaj}")

                Next
            End Using

            Return entrada.ToString()

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack, so callers see the repository error
            ' unchanged.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retornar as informações da Campanha de Desconto
    ''' </summary>
    ''' <param name="request">CampanhaVendaRequest</param>
    ''' <returns>OK - CampanhaVenda</returns>
    ''' <remarks>SERVICE / METODO: listar / GerCampanhaDesconto.RetornaCampanhasVigentes e
    ''' Tabela: TP_CampanhaDesconto e EV_CampanhaDesAliquota</remarks>
    <Route("BuscarCampanhaDescontoVenda")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.CalcularDesconto.CampanhaVenda))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function BuscarCampanhaDescontoVenda(request As CampanhaVendaRequest) As IHttpActionResult
        Dim objVenda As New GerCampanhaDesconto
        Dim usuarioUAU As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Dim linhas As New List(Of String)
        Try
            Dim bolUsaFaixaPorUsuario As Boolean
            ' The returned recordset is used both as the campaign row (Num_cd, TipoFaixa_cd and so
            ' on) and as the input to the sale filter below.
            Dim rscbCampanhaDesconto = objVenda.RetornaCampanhasVigentes(request.Empresa, request.Obra, request.DataCalculo)

            Dim campanhaVenda As New Models.CalcularDesconto.CampanhaVenda
            ' When no campaign is in force, the caller gets an empty CampanhaVenda with OK instead
            ' of an error.
            If (rscbCampanhaDesconto.DefaultView.EOF) Then
                Return Ok(campanhaVenda)
            End If

            ' When the filter returns True, the response is again the empty CampanhaVenda, so this
            ' sale gets no campaign.
            If objVenda.FiltrarCampanhaEncontradaPorVendas(rscbCampanhaDesconto, request.Empresa, request.Obra, request.Venda) Then
                Return Ok(campanhaVenda)
            End If

            campanhaVenda = New Models.CalcularDesconto.CampanhaVenda
            campanhaVenda.Numero = rscbCampanhaDesconto.Num_cd
            campanhaVenda.Empresa = request.Empresa
            campanhaVenda.Obra = request.Obra
            campanhaVenda.Venda = request.Venda
            campanhaVenda.QuantidadeMinima = rscbCampanhaDesconto.QtdeParcelasRec_cd
            campanhaVenda.TiposParcelasPermitidos = objVenda.BuscarListaDeTiposDeParcelasCampanha(rscbCampanhaDesconto.Num_cd)
            campanhaVenda.ValorMinimo = rscbCampanhaDesconto.ValMinimoRecebimento_cd
            campanhaVenda.TipoFaixa = rscbCampanhaDesconto.TipoFaixa_cd
            Dim Telavenda As Recordset = objVenda.BuscarDadosParcelasVenda(request.Empresa, request.Obra, request.Venda)

            ' A positive TotParcelaDescQuitacao from the sale's instalment data is used as the
            ' payoff total. Zero or less falls back to the separate total-by-sale query.
            If Telavenda.Fields("TotParcelaDescQuitacao").Value > 0 Then
                campanhaVenda.TotalParaQuitacao = Telavenda.Fields("TotParcelaDescQuitacao").Value
            Else
                campanhaVenda.TotalParaQuitacao = objVenda.BuscarTotalParcelasPorVenda(request.Empresa, request.Obra, request.Venda)
            End If

            ' Appending "" turns a null field into an empty string, and VB treats Nothing as equal
            ' to "". A sale with no delivery date gets TipoObraVenda 0, and any date gives 1.
            If (Telavenda.Fields("DataEntrega_obe").Value & "") = Nothing Then
                campanhaVenda.TipoObraVenda = 0
            Else
                campanhaVenda.TipoObraVenda = 1
            End If

            Dim bolUtilizaFaixa As Boolean
            ' TipoFaixa_cd 1 selects range mode, and only then is the per-user range setting
            ' queried. In any other mode bolUsaFaixaPorUsuario stays False.
            If rscbCampanhaDesconto.TipoFaixa_cd = 1 Then
                bolUsaFaixaPorUsuario = objVenda.UtilizaFaixaPorUsuario(rscbCampanhaDesconto.Num_cd)
                bolUtilizaFaixa = True
            Else
                bolUtilizaFaixa = False
            End If

            ' The rate query gets UsuarioUAU, not the upper-cased UsuarioAutenticado read at the
            ' top of the method.
            Dim aliquotas = objVenda.BuscarCampanhaDescontoAliquotasInfo(rscbCampanhaDesconto.Num_cd, bolUtilizaFaixa, bolUsaFaixaPorUsuario, AutenticadorHandler.UsuarioUAU())

            For Each al In aliquotas
                Dim campanhaAliquota As New CampanhaAliquota
                ' Range mode fills Faixa, DoMes and AteMes. The other mode puts the same start and
                ' end instalment columns into FaixaInicio and FaixaFinal and adds the habite-se,
                ' rate-type and work-type fields. The calculation route reads only the second set
                ' when TipoFaixa is 0.
                If bolUtilizaFaixa Then
                    campanhaAliquota.Faixa = CInt(MetodosGerais.Dbl(al.Num_cda))
                    campanhaAliquota.DoMes = CInt(MetodosGerais.Dbl(al.ParcelaInicial_cda))
                    campanhaAliquota.AteMes = CInt(MetodosGerais.Dbl(al.ParcelaFinal_cda))
                    campanhaAliquota.Porcentagem = al.PorcDesconto_cda
                    campanhaAliquota.TipoDesconto = al.Tipo_cda
                Else
                    campanhaAliquota.FaixaInicio = CInt(MetodosGerais.Dbl(al.ParcelaInicial_cda))
                    campanhaAliquota.FaixaFinal = CInt(MetodosGerais.Dbl(al.ParcelaFinal_cda))
                    campanhaAliquota.AteHabitese = al.AteHabiteSe_cda
                    campanhaAliquota.Porcentagem = al.PorcDesconto_cda
                    campanhaAliquota.TipoAliquota = al.TipoDesconto_cda
                    campanhaAliquota.TipoObra = al.TipoObra_cda
                    campanhaAliquota.TipoDesconto = al.Tipo_cda
                End If

                campanhaVenda.Aliquotas.Add(campanhaAliquota)
            Next

            Return Ok(campanhaVenda)

        Catch ex As Exception
            ' Any failure while reading the campaign is returned as a server error, not a partial
            ' campaign.
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Calcular desconto Campanha de Antecipação
    ''' </summary>
    ''' <param name="request">ParcelasCalculadasCampanhaRequest</param>
    ''' <returns>OK - ParcelaCalculadaCampanha</returns>
    ''' <remarks>SERVICE / METODO: listar / GerVenda.InserirDescontosParcelas e Venda.
    ''' \AptoAutoCons\AddIn\GerVenda.Cls(10110) TESTE</remarks>
    <Route("CalcularDescontoCampanhaAntecipacao")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of Models.CalcularDesconto.ParcelaCalculadaCampanha)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function CalcularDescontoCampanhaAntecipacao(request As ParcelasCalculadasCampanhaRequest) As IHttpActionResult
        ' This upper-cased user is passed to InserirDescontosParcelas. The range-mode path
        ' upper-cases UsuarioAutenticado instead.
        Dim usuarioUAU As String = UCase(AutenticadorHandler.UsuarioUAU())
        Try
            Dim objVenda As New GerCampanhaDesconto
            Dim listaDadosParcelasVenda As New List(Of DTODadosParcelaVenda)
            Dim numeroOrdenacaoParcelas As Integer

            Dim parcelasCalculadas = request.ParcelasCalculadas
            Dim CampanhaDeDesconto = request.CampanhaDeDesconto
            Dim tiposPermitidos = request.CampanhaDeDesconto.TiposParcelasPermitidos

            ''Variável para ser usada na apuração da quitação comprometida.
            Dim totalDeParcelasComDesconto As Integer
            totalDeParcelasComDesconto = 0

            'Percorre todas as linhas da tabela Para carregar lista de Parcelas para pegar a data de quitação
            Dim descontoAntecipadoPorFaixa = New DescontoAntecipado.DescontoAntecipadoPorFaixa()
            ' Each incoming discount is reset to 0 before its DTO is built. Every early return
            ' below therefore sends all instalments back with zero discount.
            For Each Parcela In request.ParcelasCalculadas
                Parcela.ValorDescontoCalculado = 0
                Dim DtoDadosParcelaVenda As New DTODadosParcelaVenda(Parcela.Empresa, Parcela.Obra, Parcela.Venda, Parcela.Numero, Parcela.NumeroGeral, 1, Parcela.Tipo,
                                                                        Parcela.DataVencimento, Parcela.ValorCorrigido, Parcela.DataInicioJuros, request.DataCalculo,
                                                                        Parcela.ValorDescontoCalculado, Parcela.DesconsiderarQuitacao, "")
                listaDadosParcelasVenda.Add(DtoDadosParcelaVenda)

                ' Only instalments whose type is allowed by the campaign count toward the discount
                ' range.
                If objVenda.ConsiderarParcelaAntecipacao(tiposPermitidos, Parcela.Tipo) Then
                    ' The instalment must fall due on or after the calculation date and be at
                    ' least one whole 30-day block away by Dias360. For example, if Dias360
                    ' returns 29, Int(29/30) is 0 and the instalment is not counted; if it returns
                    ' 45, it gives 1 and the instalment is counted.
                    If Parcela.DataVencimento >= request.DataCalculo AndAlso CInt(Int((Talledex.UAU.Vendas.Utilitarios.Funcoes.Dias360(request.DataCalculo, Parcela.DataVencimento, 0)) / 30)) > 0 Then
                        totalDeParcelasComDesconto += 1
                    End If
                End If
                ' This counts instalments not flagged DesconsiderarQuitacao, whatever their type.
                ' It is compared with TotalParaQuitacao to decide whether the request settles the
                ' sale.
                If Not Parcela.DesconsiderarQuitacao Then
                    numeroOrdenacaoParcelas += 1
                End If
            Next

            ' If the summed DTO values fall below the campaign minimum, no discount is applied.
            If listaDadosParcelasVenda.Sum(Function(x) x.valor) < CampanhaDeDesconto.ValorMinimo Then
                Return Ok(parcelasCalculadas)
            End If

            Dim aliquotas As New List(Of CampanhaAliquota)
            Dim faixaSelecionada As New CampanhaAliquota

            ' Fewer qualifying instalments than QuantidadeMinima also means no discount.
            If totalDeParcelasComDesconto < CampanhaDeDesconto.QuantidadeMinima Then

                Return Ok(parcelasCalculadas)
            End If

            If CampanhaDeDesconto.TipoFaixa = 0 Then
                'Seleciona faixa
                aliquotas = CampanhaDeDesconto.Aliquotas.Where(Function(x) totalDeParcelasComDesconto >= x.FaixaInicio AndAlso totalDeParcelasComDesconto <= x.FaixaFinal).ToList
                If aliquotas.Count <= 0 Then
                    Return Ok(parcelasCalculadas)
                End If

                ' When the non-excluded instalments reach the payoff total, payoff rates
                ' (TipoDesconto 1) are preferred if any exist, otherwise all matching rates stay.
                ' Below the payoff total only TipoDesconto 0 rates qualify, and none means no
                ' discount.
                If CampanhaDeDesconto.TotalParaQuitacao <= numeroOrdenacaoParcelas Then
                    If aliquotas.Where(Function(x) x.TipoDesconto = 1).Count > 0 Then
                        aliquotas = aliquotas.Where(Function(x) x.TipoDesconto = 1).ToList
                    End If
                Else
                    aliquotas = aliquotas.Where(Function(x) x.TipoDesconto = 0).ToList
                    If aliquotas.Count <= 0 Then
                        Return Ok(parcelasCalculadas)
                    End If
                End If

                ' Every remaining row already contains the count, so this takes the first one in
                ' list order.
                For Each aliq In aliquotas
                    If totalDeParcelasComDesconto >= aliq.FaixaInicio AndAlso totalDeParcelasComDesconto <= aliq.FaixaFinal Then
                        faixaSelecionada = aliq
                        Exit For
                    End If
                Next
                ' A chosen row with 0 percent is replaced by the remaining row with the highest
                ' FaixaFinal.
                If faixaSelecionada.Porcentagem = 0 Then
                    faixaSelecionada = aliquotas.OrderByDescending(Function(x) x.FaixaFinal).First
                End If
            End If

            If CampanhaDeDesconto.TipoFaixa = 0 Then
                ' A non-positive percentage skips the calculation and returns the zeroed
                ' discounts.
                If faixaSelecionada.Porcentagem <= 0 Then
                    GoTo RetornaCalc
                End If

                ' The discount is applied to the DTO list in place: the loop below reads each
                ' DTO's valorDoDesconto after this call.
                Dim resultado = New Gerenciadores.GerVenda().InserirDescontosParcelas(CampanhaDeDesconto.Empresa, CampanhaDeDesconto.Obra, 1,
                                                                          faixaSelecionada.TipoAliquota, faixaSelecionada.AteHabitese,
                                                                          faixaSelecionada.Porcentagem, 0, False, True, usuarioUAU,
                                                                          listaDadosParcelasVenda, CampanhaDeDesconto.ValorMinimo, CampanhaDeDesconto.TiposParcelasPermitidos)

                If resultado.Sucesso Then
                    For Each par In listaDadosParcelasVenda
                        ' Results are matched back by company, work, sale and NumeroGeral. First
                        ' throws when no incoming instalment matches, and that ends in the
                        ' server-error branch.
                        parcelasCalculadas.Where(Function(x) x.Empresa = par.empresa AndAlso x.Obra = par.obra AndAlso x.Venda = par.venda AndAlso x.NumeroGeral = par.numeroGeralDaParcela).First.ValorDescontoCalculado = par.valorDoDesconto
                    Next
                Else
                    ' A calculation that reports failure becomes a bad request carrying its
                    ' message.
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If
            Else
                ' Any TipoFaixa other than 0 uses the range calculator, which is loaded with every
                ' instalment, not only the counted ones.
                For Each par In listaDadosParcelasVenda
                    descontoAntecipadoPorFaixa.CarregarParcelas(par.empresa, par.obra, par.venda, par.numeroDaParcela, par.numeroGeralDaParcela,
                            par.tipoDaParcela, par.dataDeVencimento, par.valor, par.empresa, request.DataCalculo)
                Next

                descontoAntecipadoPorFaixa.CalcularDescontosParcelas(request.DataCalculo, UCase(AutenticadorHandler.UsuarioAutenticado), 0)

                For Each proc In listaDadosParcelasVenda
                    ' Each discount is looked up by six key fields in parcelasComDesconto. An
                    ' instalment with no calculated entry makes First throw, and the whole request
                    ' becomes a server error.
                    parcelasCalculadas.Where(Function(x) x.Empresa = proc.empresa AndAlso x.Obra = proc.obra AndAlso x.Venda = proc.venda AndAlso x.NumeroGeral = proc.numeroGeralDaParcela).First.ValorDescontoCalculado = descontoAntecipadoPorFaixa.parcelasComDesconto.Where(Function(x) x.EmpresaDaParcela = proc.empresa AndAlso x.ObraDaParcela = proc.obra AndAlso x.VendaDaParcela = proc.venda AndAlso x.NumeroDaParcela = proc.numeroDaParcela AndAlso x.NumeroGeralDaParcela = proc.numeroGeralDaParcela AndAlso x.TipoDaParcela = proc.tipoDaParcela).First.ValorDoDesconto
                Next
            End If

' Reached both by the GoTo for a zero percentage and by normal completion of either branch.
RetornaCalc:
            Return Ok(parcelasCalculadas)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

#Region "Rota CalcularContasReceberCalc"

    ''' <summary>
    ''' Faz o recalculo das contas a receber pelo CalculoParcelas
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>SERVICE / METODO: listar / CalcularParcelasProUAU.Call() - EXECUTAR CALCULO PARCELAS <c>ok settar</c></remarks>
    <Route("CalcularContasReceberCalc")>
    Public Function CalcularContasReceberCalc() As IHttpActionResult
        Try
            ' A new service instance is created on each call and asked to recalculate as of the
            ' current date.
            Dim resultado = FabricaServicos.CriarInstanciaServico(Of ICalculoParcelasProUAU)().CalcularParcelasProUAU(Date.Now, True, True, True)

            Dim retorno = New Models.StatusCalculoContasReceberCalc()

            ' The status enum is sent as its name, not its numeric value.
            retorno.Status = resultado.statusExecucao.ToString()
            retorno.DetalheStatus = resultado.DetalheStatus

            Return Ok(retorno)
        Catch ex As EndpointNotFoundException
            Return ResponseHandler.ServerError(ex, "->Verifique se o serviço no Servidor de aplicação está iniciado. Não foi possivel conectar no servidor. ")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
#End Region

#Region "Rota BuscarStatusCalculoContasReceberCalc"

    ''' <summary>
    ''' Busca o Status do recalculo das contas a receber pelo CalculoParcelas
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>SERVICE / METODO: listar / UAU.CalculoParcelas.Services.Interfaces.ICalculoParcelasProUAU - BUSCA CALCULO PARCELAS <c>ok settar</c></remarks>
    <Route("BuscarStatusCalculoContasReceberCalc")>
    Public Function BuscarStatusCalculoContasReceberCalc() As IHttpActionResult
        Try
            ' Only asks the service for the state of the last recalculation and does not start a
            ' new one.
            Dim resultado = FabricaServicos.CriarInstanciaServico(Of ICalculoParcelasProUAU)().StatusExecucaoContasReceberCalc()

            Dim retorno = New Models.StatusCalculoContasReceberCalc()

            retorno.Status = resultado.statusExecucao.ToString()
            retorno.DetalheStatus = resultado.DetalheStatus

            Return Ok(retorno)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
#End Region

End Class
End Namespace
