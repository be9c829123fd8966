' Generates bank boletos for a set of installments and queries sale maintenance histories.
' GerarBoletoBancario first purges the user's expired boletos and then validates the request: a
' non-negative value, a single company/obra/sale for a partial boleto, and a single company when a
' collection pattern is given. It encodes each installment into a delimited key string, an SQL
' filter fragment and a receipt DTO. Once the boleto manager accepts the partial generation, it
' calls CalculoVendas.GravaBoletoBancario and maps the result matrix to BoletoGerado items.
' CalculoVendas is disposed in Finally, and failures are rethrown with the serialized request
' attached. ConsultarHistoricos turns the sale list into one of two concatenated ID formats,
' validates the maintenance types and hands everything to the sales manager.
Imports UAU.VendasProxy
Imports UAUApi.Models.Venda
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports Newtonsoft.Json
Imports Talledex.UAU.Helpers.Extensoes

Namespace Venda
Partial Public Class VendaController
    Inherits ApiController

    ''' <summary>
    ''' Returns 400 for validation failures and when no boleto row came back, and 200 with
    ''' ParcelasBoletoRetorno otherwise. Unexpected failures are not turned into a response. They
    ''' are rethrown with the request JSON and a "Params" tag that shows which Catch wrapped them,
    ''' and the outermost Catch wraps them once more as "Params 3".
    ''' </summary>
    <Route("GerarBoletoBancario")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ParcelasBoletoRetorno))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function GerarBoletoBancario(request As GerarBoletoBancarioRequest) As IHttpActionResult
        Try
            Dim calculoVendas As CalculoVendas = Nothing
            Dim parcelasBoletoRetorno As New ParcelasBoletoRetorno
            Dim cont As Integer = 0
            Dim verificacao As String = String.Empty
            Dim venda As New Talledex.UAU.Vendas.Gerenciadores.GerBoleto()
            Dim concatFiltro As String = String.Empty
            Dim dtorecebimentoparcela As New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela)
            ' userPa is the UAU site user from authentication. An empty value means UsuarioUauSite
            ' was not sent, and the request is refused.
            Dim userPa As String = AutenticadorHandler.UsuarioUAU


            Dim Boleto As Double
            Dim Taxa As Double
            Dim usarAntigaTela As Boolean


            Dim gerParametroCobranca As New Talledex.UAU.Comp.GerParametroCobranca()
            Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto()

            Try
                'Sempre antes de gerar boletos de qualquer venda exclui os expirados do usuário/contratos vendas
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.CustomToUpper(), Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.ApiGerarBoleto)

                Try

                    ' This check comes after the expired-boleto purge above, so a Nothing request
                    ' still triggers the purge first.
                    If IsNothing(request) Then Return ResponseHandler.BadRequest("A requisição não possui dados.", "")
                    If String.IsNullOrEmpty(userPa) Then
                        Return BadRequest("Não foi informado o parâmetro 'UsuarioUauSite' no método de autenticação")
                    End If


                    ' A failed TryParse leaves 0 or False, so an unparsable value behaves like a
                    ' non-partial boleto with no boleto reuse.
                    Double.TryParse(request.ValorBoleto.ToString, Boleto)
                    Boolean.TryParse(request.ReaproveitarBoleto.ToString, usarAntigaTela)
                    Double.TryParse(request.ValorTaxaBoleto.ToString, Taxa)


                    ' Zero is allowed and means a full, non-partial boleto; only a negative value
                    ' is rejected.
                    If Boleto < 0 Then
                        Return ResponseHandler.BadRequest("O valor do boleto não pode ser negativo.", "")
                    End If

                    ' Distinct company/obra/sale triples of the installments. The count of triples
                    ' drives both the partial-boleto rule and the reuse flag below.
                    Dim listaEmpObraVenda = (From parc In request.parcelas
                                             Select parc.Empresa_reaj, parc.Obra_reaj, parc.NumVenda_reaj).Distinct()
                    ' A positive ValorBoleto means a partial boleto, allowed for a single
                    ' company/obra/sale only. Only then does the filter start with " AND (",
                    ' before the loop appends one clause per installment.
                    If Boleto > 0 Then
                        If listaEmpObraVenda.Count > 1 Then
                            Return BadRequest("Só é permitido gerar boleto parcial de uma única empresa, obra e venda.")
                        Else
                            concatFiltro = " AND ("
                        End If
                    End If

                    ' Reuse of an earlier boleto is turned off, not rejected, when the
                    ' installments span more than one sale key.
                    If usarAntigaTela AndAlso listaEmpObraVenda.Count > 1 Then
                        usarAntigaTela = False
                    End If

                    ' A given PadraoCobranca must apply to one company only; whether the pattern
                    ' is active for that company is checked after the loop.
                    If Not IsNothing(request.PadraoCobranca) Then
                        If (From parc In request.parcelas
                            Select parc.Empresa_reaj).Distinct().Count() > 1 Then
                            Return BadRequest("Só é permitido informar o padrão de cobrança ao gerar boleto para parcelas de uma única empresa.")
                        End If
                    End If

                    parcelasBoletoRetorno.Advertencias = String.Empty
                    parcelasBoletoRetorno.Mensagens = String.Empty

                    ' Created inside the Try so the outer Finally can dispose it even when a later
                    ' step returns or throws.
                    calculoVendas = CriarInstanciaCalculoVendas()

                Catch ex As Exception
                    ' Failures during request validation are rethrown with the request JSON, and
                    ' the outer handlers wrap that message again.
                    Throw New Exception("Erro. --- Params: " & JsonConvert.SerializeObject(request) & " --- " & ex.Message)
                End Try

                ' A non-empty result from ValidarParcelasBoleto is sent back as the 400 message.
                verificacao = ValidarParcelasBoleto(request.parcelas)
                If Not String.IsNullOrEmpty(verificacao) Then
                    Return BadRequest(verificacao)
                End If

                ' One key per installment: company, obra, sale, type, NumParcGer and NumParc
                ' joined by "¬", then "|" and the advance discount. For example,
                ' 1¬OB01¬10¬PM¬1¬3|0,00 is produced when the discount is not numeric. A numeric
                ' discount is formatted with two decimals using the current culture's separator.
                Dim boletosGerados(request.parcelas.Count - 1) As String
                Dim valordescon As Double

                For Each parc In request.parcelas
                    boletosGerados(cont) = parc.Empresa_reaj
                    boletosGerados(cont) += "¬" & parc.Obra_reaj
                    boletosGerados(cont) += "¬" & parc.NumVenda_reaj
                    boletosGerados(cont) += "¬" & parc.Tipo_reaj
                    boletosGerados(cont) += "¬" & parc.NumParcGer_reaj
                    boletosGerados(cont) += "¬" & parc.NumParc_reaj
                    If IsNumeric(parc.ValorDescAnt_reaj) Then
                        valordescon = parc.ValorDescAnt_reaj
                        boletosGerados(cont) += "|" & valordescon.ToString("#0.00")
                    Else
                        boletosGerados(cont) += "|0,00"
                    End If
                    ' Each installment appends "(NumParc_prc = n AND NumParcGer_prc = g AND
                    ' Tipo_prc = 't') OR", with single quotes in the type doubled. The whole
                    ' string goes unchanged to ValidarGeracaoBoletoParcialVenda.
                    concatFiltro += " (NumParc_prc = " & parc.NumParc_reaj &
                        " AND NumParcGer_prc = " & parc.NumParcGer_reaj &
                        " AND  Tipo_prc = '" & Replace(parc.Tipo_reaj, "'", "''") & "') OR"
                    ' The same installments as DTOs, passed to the partial-boleto validation
                    ' together with the filter text.
                    dtorecebimentoparcela.Add(New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela With {
                        .NumParc = parc.NumParc_reaj,
                        .NumParcGer = parc.NumParcGer_reaj,
                        .ValorDescAdiant = parc.ValorDescAnt_reaj,
                        .TipoParc = parc.Tipo_reaj,
                        .NumVenda = parc.NumVenda_reaj,
                        .Obra = parc.Obra_reaj
                    })
                    cont += 1
                Next

                ' Only a positive pattern is checked, against the first installment's company; the
                ' single-company rule above makes that company apply to all installments.
                If request.PadraoCobranca IsNot Nothing AndAlso request.PadraoCobranca > 0 AndAlso Not gerParametroCobranca.VerificarParametroCobrancaAtivo(request.PadraoCobranca.Value, request.parcelas(0).Empresa_reaj) Then
                    Return BadRequest("Não foi possível encontrar o padrão de cobrança, verifique se está inativo ou inválido.")
                End If

                ' Uses the first installment's company, obra and sale, which are the only ones
                ' when a partial value is set. The calculation date is cut to its date part.
                verificacao = venda.ValidarGeracaoBoletoParcialVenda(concatFiltro,
                                                                Boleto,
                                                                request.parcelas(0).Empresa_reaj,
                                                                request.parcelas(0).Obra_reaj,
                                                                request.parcelas(0).NumVenda_reaj,
                                                                request.data_calculo.Date(),
                                                                request.antecipar,
                                                                request.usarpadraoboleto_avulso,
                                                                dtorecebimentoparcela,
                                                                userPa)
                If Not String.IsNullOrEmpty(verificacao) Then
                    Return BadRequest(verificacao)
                End If

                ' Each row of the returned matrix is read as bank, seu número, nosso número, print
                ' flag and portfolio status (columns 0 to 4). An absent PadraoCobranca or
                ' ExcluirBoletosExistentes becomes 0 or False. The fee is rounded to two decimals,
                ' e.g. 3.456 becomes 3.46.
                Dim sBoletos(,) As String

                'Efetua o cálculo do reajuste de valor
                sBoletos = calculoVendas.GravaBoletoBancario(
                                    boletosGerados,
                                    request.data_calculo.ToShortDateString(), 'dataCalc,
                                    request.antecipar, 'antecipar,
                                    request.reajustar, 'Reajustar,
                                    request.excluirboleto_expirado, 'VerificarBoletosExpirados,
                                    request.formaarquivo_cobranca, 'TipoCobrancaBancaria.Remessa,
                                    request.boletosacado_detalhado, 'imprimirinstrucoesreajuste,
                                    request.carnetres_vias, 'AglutinarParcelas,
                                    request.naovalidardados_pendentes, 'InibirValidacoesDadosPendentes,
                                    request.acrescentar_residuo,
                                    request.usarpadraoboleto_avulso,
                                    request.agrupar_parcelas,
                                    request.formaagruparpor_vendas,
                                    0, 'diasImprimirBoleto,
                                    Boleto, 'ValorBoleto,
                                    IIf(request.PadraoCobranca IsNot Nothing, request.PadraoCobranca, 0),
                                    IIf(request.ExcluirBoletosExistentes IsNot Nothing, request.ExcluirBoletosExistentes, False),
                                    usarAntigaTela,
                                    Math.Round(Taxa, 2))


                If Not sBoletos Is Nothing Then
                    ' UBound on dimension 1 gives the last row index, so every returned row
                    ' becomes a BoletoGerado.
                    For i As Integer = 0 To UBound(sBoletos, 1)
                        Dim boletoGerado As New BoletoGerado
                        boletoGerado.Banco = sBoletos(i, 0)
                        boletoGerado.SeuNumero = sBoletos(i, 1)
                        boletoGerado.NossoNumero = sBoletos(i, 2)
                        boletoGerado.ImprimirBoleto = sBoletos(i, 3)
                        boletoGerado.StatusCarteira = sBoletos(i, 4)
                        ' A row counts as generated only when both bank and SeuNumero are
                        ' non-empty; otherwise it is still listed with Gerou False.
                        If boletoGerado.Banco <> "" AndAlso boletoGerado.SeuNumero <> "" Then
                            boletoGerado.Gerou = True
                        Else
                            boletoGerado.Gerou = False
                        End If
                        parcelasBoletoRetorno.BoletosGerados.Add(boletoGerado)
                    Next i
                End If

                ' Errors collected by the module abort the request even when boletos were mapped
                ' above. This exception is caught below and wrapped as "Params 2", then as "Params
                ' 3".
                If calculoVendas.Ambiente.ModuloUAU.Erros IsNot Nothing Then
                    Dim ex As Exception = New Exception(
                        MontarMensagemExceptionValidacaoUAU(calculoVendas.Ambiente.ModuloUAU.Erros))
                    Throw New Exception("Erro. --- Params 0: " & JsonConvert.SerializeObject(request) & " --- " & ex.Message)
                End If

                ' Module alerts do not fail the call; they are appended to Advertencias in the
                ' response.
                If calculoVendas.Ambiente.ModuloUAU.MensagensAlerta <> "" Then
                    parcelasBoletoRetorno.Advertencias &= calculoVendas.Ambiente.ModuloUAU.MensagensAlerta
                End If

                ' Boleto events are appended to Mensagens with a leading space. Mensagens is also
                ' the 400 body when no boleto was mapped.
                If calculoVendas.Ambiente.BoletoUAU.ExisteEvento Then
                    parcelasBoletoRetorno.Mensagens &= " " & calculoVendas.Ambiente.BoletoUAU.Eventos
                End If
            Catch ex As Talledex.UAU.Comp.ExceptionValidacaoUAU
                ' UAU validation exceptions are formatted by MontarMensagemExceptionValidacaoUAU
                ' before being rethrown with the request JSON.
                Dim exValidacao = New Exception(MontarMensagemExceptionValidacaoUAU(ex))
                Throw New Exception("Erro. --- Params 1: " & JsonConvert.SerializeObject(request) & " --- " & exValidacao.Message)
            Catch ex As Exception
                Throw New Exception("Erro. --- Params 2: " & JsonConvert.SerializeObject(request) & " --- " & ex.Message)
            Finally
                ' Also runs on the early Returns inside the Try, so a created CalculoVendas is
                ' disposed on every path.
                If Not calculoVendas Is Nothing Then calculoVendas.Dispose()
            End Try

            ' With no mapped boleto the collected Mensagens, possibly empty, become the 400 body.
            If parcelasBoletoRetorno.BoletosGerados.Count = 0 Then
                Return BadRequest(parcelasBoletoRetorno.Mensagens)
            End If

            Return Ok(parcelasBoletoRetorno)
        Catch ex As Exception
            Throw New Exception("Erro. --- Params 3: " & JsonConvert.SerializeObject(request) & " --- " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds sale or company/obra identifiers from the request and returns the manager's histories
    ''' translated into objects. Validation problems give 400, and other exceptions give a
    ''' server-error response.
    ''' </summary>
    <Route("ConsultarHistoricos")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of HistoricoVenda)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function ConsultarHistoricos(request As ConsultarHistoricosRequest) As IHttpActionResult
        Try
            Dim gerPermissoes As New Talledex.UAU.Comp.GerPermissoes

            '' Inicializar gerenciador
            Dim gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim dtoHistoricoVenda As New Talledex.UAU.Vendas.DTOs.HistoricoVenda.DTOHistoricoVenda
            Dim IDsVendasConcat = ""
            Dim IDsObraConcat = ""


            If String.IsNullOrEmpty(AutenticadorHandler.UsuarioUAU()) Then
                Return BadRequest("Não foi informado o parâmetro 'UsuarioUauSite' no método de autenticação")
            End If

            ' Entries must be uniform: either every entry has a Venda number or none does. A mix
            ' is rejected, and a Nothing list leaves both ID strings empty.
            If Not IsNothing(request.Vendas) Then
                If request.Vendas.Where(Function(v) Not v.Venda.HasValue).Count <> 0 _
                    AndAlso request.Vendas.Where(Function(v) Not v.Venda.HasValue).Count <> request.Vendas.Count Then
                    Return BadRequest("O preenchimento da lista de vendas, devem ser preenchidos de forma padronizada, " &
                                      "ou preenche todas as vendas com o número da venda, ou todas com apenas empresa e obra.")
                End If

                ' Without sale numbers the IDs are empresa|obra pairs, e.g. "1|OB01,2|OB02", and
                ' Mid removes the trailing comma.
                If request.Vendas.Where(Function(v) Not v.Venda.HasValue).Count > 0 Then
                    For Each venda As VendasComManutencao In request.Vendas
                        IDsObraConcat &= venda.Empresa & "|" & venda.Obra & ","
                    Next
                    IDsObraConcat = Mid(IDsObraConcat.ToString, 1, IDsObraConcat.Length - 1)
                ElseIf request.Vendas.Where(Function(v) Not v.Venda.HasValue).Count = 0 Then
                    For Each venda As VendasComManutencao In request.Vendas
                        ' With sale numbers each ID is empresa-obra/venda, e.g.
                        ' "1-OB01/10,1-OB01/11".
                        IDsVendasConcat &= venda.Empresa & "-" & venda.Obra & "/" & venda.Venda & ","
                    Next
                    If IDsVendasConcat.Length > 0 Then
                        IDsVendasConcat = Mid(IDsVendasConcat.ToString, 1, IDsVendasConcat.Length - 1)
                    End If
                End If

            End If

            If String.IsNullOrEmpty(request.TipoManutencao) Then
                Return BadRequest("Não foi informado o parâmetro 'TipoManutencao'.")
            End If

            ' Every comma-separated piece must pass IsNumeric, so "1,2,4" passes and "1,a" is
            ' rejected.
            If If(request.TipoManutencao, "") <> "" Then
                Dim tiposManutencao = Split(request.TipoManutencao, ",")
                For Each t In tiposManutencao
                    If Not IsNumeric(t) Then
                        Return ResponseHandler.BadRequest("O valor de tipo de manutenção deve ser numérico e caso tenha mais de um, devem ser separados por vírgula. Exemplo: 1,2,4.", "")
                    End If
                Next
            End If

            ' Only one of the two ID strings is filled, depending on whether sale numbers were
            ' given; the other is passed empty.
            dtoHistoricoVenda = gerVenda.ConsultarHistoricosVendas(IDsVendasConcat, IDsObraConcat, request.DataInicio, request.DataFim, request.TipoManutencao)


            ' The manager's DTO is translated into the response objects before being returned with
            ' 200.
            Return Ok(TraduzRecordSetVendasHistEmObjeto(dtoHistoricoVenda))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class
End Namespace
