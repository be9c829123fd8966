' Web API actions for payment-process parcels: confirming parcels for emission, emitting payment
' for parcels, and recording a surcharge or discount on a single parcel. The two batch actions
' follow one path. They read the authenticated user and check one permission value against a
' screen code through GerPermissoes. They check the user's access to each company and obra through
' GerObras. They call the GerProcessoPagamento component once per accepted parcel, collecting
' every warning into a single text. An empty text produces Ok with one success
' ResultadoExecucaoResponse; otherwise the whole text is returned as BadRequest, even when some
' parcels were processed.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas
Imports UAU.Fiscal
Imports UAUApi.Models.ProcessoPagamento

Namespace ProcessoPagamento

    Partial Public Class ProcessoPagamentoController
        Inherits ApiController


        <Route("ConfirmarProcessoParaEmissao")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Comp.ResultadoExecucaoResponse))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConfirmarProcessoParaEmissao(request As ConfirmarParcelasRequest) As IHttpActionResult
            Try
                ' The success path returns this as a one-item list, so callers receive the same
                ' list shape as other ResultadoExecucaoResponse endpoints.
                Dim resultadoResponse = New List(Of ResultadoExecucaoResponse)()
                ' Accumulates every warning from the sale-link check, each ConfirmaParcela call
                ' and the access check. Any non-empty content turns the final answer into
                ' BadRequest.
                Dim mensagem As String = String.Empty

                ' Permission value checked against the FIANALISE screen code for the logged-in
                ' user.
                Const PermissaoComPagtoFinanc As Int64 = 64 'Só confirma
                Dim usrLogado As String = AutenticadorHandler.UsuarioAutenticado()
                Dim oProces As New GerProcessoPagamento
                Dim sAvisoNaoTemLimiteDuploProc As String
                Dim sAvisoNaoTemLimiteDuploREOUProc As String
                Dim sAvisoNaoReconherNFConferida As String
                Dim sAvisoSemDocFiscal As String

                Dim oConfig As New GerConfiguracoesUAU

                'Declaração de variáveis
                Dim Parcelas As New List(Of Parc_ProcInfo)
                Dim Processos As New Dados_Proc
                ' Key built from all requested parcels. It drives the batch lookups for mixed
                ' internal/external processes and for processes linked to sales.
                Dim ChaveProcessos As String = String.Empty
                Dim AvisoIncProc As String = String.Empty
                Dim res As New ResultadoExecucaoResponse
                Dim vincProcVend As New VincProcVend
                Dim res1 As New ResultadoExecucao
                Dim obrUsr As New ObrUsr

                Dim oGerObras As New GerObras

                ' Per-request cache of "company-obra" keys. The access lookup runs at most once
                ' per pair, and a denied pair is reported only once.
                Dim obrasSemPermissao As New HashSet(Of String)
                Dim obrasComPermissao As New HashSet(Of String)
                Dim obrasSemPermissaoMsg As New List(Of String)

                Dim oPermissoes As New GerPermissoes
                Dim resultadoPerm As New Talledex.UAU.Comp.Seguranca.ValidadePermissao

                ' An empty list passes this check. With no parcels the loop adds nothing, and the
                ' request ends in the success response.
                If IsNothing(request) OrElse IsNothing(request.parcelas) Then
                    Return ResponseHandler.BadRequest("Informe os dados para realizar a confirmação das parcelas.")
                End If

                ' Batches are capped at 30 parcels; 31 or more are rejected before any permission
                ' or database work.
                If request.parcelas.Count > 30 Then
                    Return ResponseHandler.BadRequest("Limite de itens na lista: 30. Reduza a quantidade para continuar.")
                End If

                'Se o usuário não tem permissão não faz nada
                resultadoPerm = oPermissoes.UsuarioPossuiPermissao(usrLogado, "FIANALISE", PermissaoComPagtoFinanc)
                If Not resultadoPerm.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(resultadoPerm.MensValidacao)
                End If

                ' These four general settings are read once per request and passed unchanged to
                ' every ConfirmaParcela call.
                sAvisoNaoTemLimiteDuploProc = oConfig.ConsultarConfigGerais("ConfGeral", "WValidarDuplicidadeCodBarras")
                sAvisoNaoTemLimiteDuploREOUProc = oConfig.ConsultarConfigGerais("ConfGeral", "WValidaDuploREOUProc")
                sAvisoNaoReconherNFConferida = oConfig.ConsultarConfigGerais("ConfGeral", "WObrigarNfConferidaEnviarEmissao")
                sAvisoSemDocFiscal = oConfig.ConsultarConfigGerais("ConfGeral", "WProvisionamentoDocFiscal")

                Parcelas.AddRange(ConverterRequestParcelaParc_Proc(request))
                ChaveProcessos = oProces.RetornaChaveProcesso(Parcelas)

                ' The internal/external mix check only applies when more than one parcel is sent.
                If request.parcelas.Count > 1 Then
                    If Not oProces.ValidarConfirmacaoProcessoExtInt(Parcelas, ChaveProcessos) Then
                        Processos = oProces.ConsultarDadosProcPorChaveLista(ChaveProcessos)
                        mensagem = "Foram informados processos para a confirmação dos tipos internos e externos. Escolha apenas processos do mesmo tipo."
                        ' Lists every process behind the key with its internal/external type, so
                        ' the caller can see which ones to separate. Nothing is confirmed in this
                        ' case.
                        For Each item In Processos.ToList(Of Dados_ProcInfo)()
                            AvisoIncProc += $"Empresa: {item.Empresa_proc} - Obra: {item.Obra_Proc} - Processo: {item.Num_Proc} - Tipo: {item.IntExt_Proc}" & vbCrLf
                        Next
                        Return ResponseHandler.BadRequest($"{mensagem}{vbCrLf}{AvisoIncProc}")
                    End If
                End If


                'Vincular ao processo uma venda em que a empresa e obra de processo 
                'tem relação com a empresa ou obra da transação financeira:

                vincProcVend = oProces.ConsultarProcessoVinculadoVenda(ChaveProcessos)
                ' Distinct companies of the requested parcels. The bank-account lookup runs once
                ' for all of them rather than per parcel.
                Dim ListEmpresaProc As List(Of Integer) = Parcelas.Select(Function(p) CInt(p.Empresa_proc)).Distinct.ToList

                ' Processes linked to a sale are reported here but do not stop the loop. Because
                ' mensagem becomes non-empty, the request ends in BadRequest even if other parcels
                ' get confirmed.
                If vincProcVend.RowCount > 0 Then
                    For Each item In vincProcVend.ToList(Of VincProcVendInfo)()
                        AvisoIncProc += $"Empresa venda: {item.Empresa_Vpv} - Obra venda: {item.ObraVen_Vpv} - Venda: {item.Venda_Vpv} - Empresa processo: {item.EmpresaProc_Vpv} - Obra processo: {item.ObraProc_Vpv} - Processo: {item.Proc_Vpv}" & vbCrLf
                    Next
                    If Not String.IsNullOrEmpty(AvisoIncProc) Then
                        mensagem &= "Existem processos de transação financeira, que só podem ser confirmados na tela de contas a receber!" & vbCrLf & AvisoIncProc & vbCrLf & vbCrLf
                    End If
                End If

                'Não deixa confirmar processos onde a empresa + Obra o usuário não possui acesso 
                Dim bancoContaUsrs As BancoContaUsuarios = oProces.consultarBancoContaUsuarios(ListEmpresaProc, usrLogado)

                ' Each parcel is confirmed independently. A failure or warning on one does not
                ' prevent the others from being processed.
                For Each itemParc In request.parcelas
                    ' Cleared per parcel so only this parcel's ConfirmaParcela result is appended
                    ' at the end of the iteration.
                    AvisoIncProc = String.Empty

                    If vincProcVend.RowCount > 0 Then
                        ' Narrows the default view of the sale-link table to rows for this
                        ' parcel's company, obra and process. The obra is quoted because it is
                        ' compared as text. The RowCount test that follows gates confirmation.
                        vincProcVend.DefaultView.Filter = $"EmpresaProc_Vpv = {itemParc.codEmpresa} AND ObraProc_Vpv = '{itemParc.codObra}' AND Proc_Vpv = {itemParc.numeroProcesso}"
                    End If
                    'se não tiver processo vinculado a venda pode confirmar
                    If vincProcVend.RowCount = 0 Then
                        ' Example: company 1, obra "OB01" gives "1-OB01". A second parcel with the
                        ' same pair skips the access lookup and uses the cached outcome.
                        Dim keyEmpObr As String = $"{itemParc.codEmpresa.ToString()}-{itemParc.codObra}"
                        If obrasComPermissao.Contains(keyEmpObr) Then
                            AvisoIncProc = oProces.ConfirmaParcela(itemParc.codEmpresa, itemParc.codObra, itemParc.numeroProcesso, itemParc.numeroParcela, usrLogado, sAvisoNaoTemLimiteDuploProc, sAvisoNaoTemLimiteDuploREOUProc, itemParc.confirmaBoletoDivergenteProcesso, sAvisoNaoReconherNFConferida, sAvisoSemDocFiscal, itemParc.confirmaProcessoPagamentoDuplicado, bancoContaUsrs)
                        Else
                            ' A pair already known to be denied is skipped silently; its key was
                            ' already queued for the final permission message.
                            If Not obrasSemPermissao.Contains(keyEmpObr) Then
                                ' Only the first parcel of a pair pays for this lookup. On success
                                ' that parcel is confirmed and the pair is cached as allowed.
                                Dim res2 As ResultadoExecucao = oGerObras.VerificarUsuarioAcessoNaObra(usrLogado.ToUpper(), itemParc.codEmpresa, itemParc.codObra)
                                If res2.Sucesso = True Then
                                    AvisoIncProc = oProces.ConfirmaParcela(itemParc.codEmpresa, itemParc.codObra, itemParc.numeroProcesso, itemParc.numeroParcela, usrLogado, sAvisoNaoTemLimiteDuploProc, sAvisoNaoTemLimiteDuploREOUProc, itemParc.confirmaBoletoDivergenteProcesso, sAvisoNaoReconherNFConferida, sAvisoSemDocFiscal, itemParc.confirmaProcessoPagamentoDuplicado, bancoContaUsrs)
                                    obrasComPermissao.Add(keyEmpObr)
                                Else
                                    obrasSemPermissao.Add(keyEmpObr)
                                    obrasSemPermissaoMsg.Add(keyEmpObr)
                                End If
                            End If
                        End If
                    End If
                    If Not String.IsNullOrEmpty(AvisoIncProc) Then
                        mensagem &= AvisoIncProc & vbCrLf & vbCrLf
                    End If

                    ' Clears any filter left on both tables' default views so the next parcel
                    ' starts from their full row sets.
                    vincProcVend.DefaultView.Filter = ""
                    bancoContaUsrs.DefaultView.Filter = ""
                Next
                ' All denied pairs are reported in one line, e.g. "1-OB01, 2-OB07", after every
                ' parcel has been tried.
                If obrasSemPermissaoMsg.Count > 0 Then
                    mensagem &= $"O usuário não possui permissão nas empresas e obras: {String.Join(", ", obrasSemPermissaoMsg)}" & vbCrLf
                End If

                ' Success requires that no source added text: no sale link, no ConfirmaParcela
                ' warning and no denied obra.
                If String.IsNullOrEmpty(mensagem) Then
                    With res
                        .sucesso = True
                        .mensagem = "Todos os processos foram confirmados!"
                    End With
                    resultadoResponse.Add(res)
                    Return Ok(resultadoResponse)
                End If

                Return ResponseHandler.BadRequest(mensagem)

            Catch ex As Exception
                ' Any exception is rethrown with the request serialized as JSON plus the original
                ' message, so the failing input appears in the error text.
                Throw New Exception($"Error. Params: {Newtonsoft.Json.JsonConvert.SerializeObject(request)} --- {ex.Message}")
            End Try
        End Function

        <Route("EmissaoPagamento")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(UAUApi.Models.ProcessoPagamento.ProcessoPagamento))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function EmissaoPagamento(request As EmitirParcelasRequest) As IHttpActionResult
            ' Unlike the confirmation action, an empty parcel list is rejected here as well as a
            ' missing one.
            If IsNothing(request) OrElse
                IsNothing(request.parcelas) OrElse
                Not request.parcelas.Any() Then
                Return ResponseHandler.BadRequest("Informe os dados para realizar a confirmação das parcelas!")
            End If

            If request.parcelas.Count > 30 Then
                Return ResponseHandler.BadRequest("O número máximo de requisições são 30 por vez")
            End If

            Dim usrLogado = AutenticadorHandler.UsuarioAutenticado()

            ' Permission value checked against the FIEMISSAOPGTO screen code. Without it the
            ' action returns BadRequest with the component's message.
            Const PermissaoComPagtoFinanc As Int64 = 4 'Só confirma
            Dim oPermissoes As New GerPermissoes
            Dim respPermiss = oPermissoes.UsuarioPossuiPermissao(usrLogado, "FIEMISSAOPGTO", PermissaoComPagtoFinanc)
            If Not respPermiss.TemPermissao Then
                Return ResponseHandler.BadRequest(respPermiss.MensValidacao)
            End If

            ' Read once and passed to every EmitirParcela call.
            Dim sAvisoConfirmaAutoContab As String
            sAvisoConfirmaAutoContab = New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral",
                                                                                       "WConfirmaAutoContab")

            Dim obrasSemPermissao As New List(Of String)
            Dim parcelasComCap As New List(Of EmitirParcelaRequest)
            Dim resultadoBuilder As New Text.StringBuilder
            Dim oGerProcess As New GerProcessoPagamento

            ' Each parcel goes through the CAP check and then the obra-access check in the helper.
            ' Only parcels passing both end up in parcelasComCap. Failures are recorded in
            ' obrasSemPermissao or resultadoBuilder.
            For Each item In request.parcelas
                'Validar se o usuário possui acesso na obra e empresa.
                'Caso não possua, adicionar na lista de obrasSemPermissao apenas a chave empresa e obra.
                Dim obraEmpKey As String = $"{item.codEmpresa}-{item.codObra}"
                ValidarObraEAdicionarResultado(item, usrLogado, parcelasComCap, obrasSemPermissao, resultadoBuilder)
            Next
            'Verificações finais e adição de mensagens ao resultadoBuilder
            If obrasSemPermissao.Any() Then
                resultadoBuilder.AppendLine($"O usuário não possui permissão nas empresas e obras: {String.Join(", ", obrasSemPermissao)}")
            End If

            ' Companies are taken only from parcels that passed both checks. When none passed, the
            ' list is empty and the loop below does not run.
            Dim EmpresasDistinct As List(Of Integer) = parcelasComCap.Select(Function(p) p.codEmpresa).Distinct.ToList
            Dim bancoContaUsrs As BancoContaUsuarios = oGerProcess.consultarBancoContaUsuarios(EmpresasDistinct, usrLogado)

            If parcelasComCap.Any Then
                For Each itemParc In parcelasComCap
                    Dim respExec = oGerProcess.EmitirParcela(itemParc.codEmpresa,
                                                             itemParc.codObra,
                                                             itemParc.numeroProcesso,
                                                             itemParc.numeroParcela,
                                                             usrLogado,
                                                             sAvisoConfirmaAutoContab,
                                                             bancoContaUsrs)
                    ' EmitirParcela reports problems as text; an empty or null string counts as
                    ' success for that parcel.
                    If Not String.IsNullOrEmpty(respExec) Then
                        resultadoBuilder.AppendLine(respExec)
                    End If
                    ' Clears any filter left on the shared bank-account table's default view
                    ' before the next parcel uses it.
                    bancoContaUsrs.DefaultView.Filter = ""
                Next
            End If

            ' Success only when neither the checks nor any EmitirParcela call produced text.
            If resultadoBuilder.Length = 0 Then
                Dim resultadoResponse = New List(Of ResultadoExecucaoResponse) From
                {
                   New ResultadoExecucaoResponse With {
                        .sucesso = True,
                        .mensagem = "Todos os processos foram confirmados!"
                    }
                }

                Return Ok(resultadoResponse)
            End If

            Return ResponseHandler.BadRequest(resultadoBuilder.ToString)
        End Function

        <Route("AcrescimoDesconto")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AcrescimoDesconto(request As UAUApi.Models.ProcessoPagamento.GravarAcrescimoDescontoRequest) As IHttpActionResult


            Dim oGerProcess As New Talledex.UAU.Comp.GerProcessoPagamento
            Dim oGerFin As New Talledex.UAU.Comp.GerFinanceiro

            Dim GerValidProc As New Talledex.UAU.Obras.GerValidacoesProcessoPagamento

            Dim ResultadoExecucaoFinal As New Talledex.UAU.Comp.ResultadoExecucao
            Dim ResultadoExecucaoInicial As Talledex.UAU.Comp.ResultadoExecucao
            Dim DescParc_Proc As Object
            Dim DescricaoAcrescimDesconto As String = ""
            Dim sCapAcrescDesconto As String = ""
            Dim sHistoricoContabil As String = ""
            Dim iTipoCalc As Integer = 0

            ' Declared as Object and filled from the request fields; they are passed as is to both
            ' component calls.
            Dim empresa, obra, processo, parcela, data As Object

            'Se o usuário não tem permissão não faz nada
            Const PermissaoComPosPosicao As Int64 = 8 '= Só Receber
            Const PermissaoExcluirPosicao As Int64 = 16 '= Excluir
            Dim usrLogado = AutenticadorHandler.UsuarioAutenticado()

            Dim oPermissoes As New GerPermissoes
            Dim respPermiss = oPermissoes.UsuarioPossuiPermissao(usrLogado, "FIRELPROC", PermissaoComPosPosicao)
            If Not respPermiss.TemPermissao Then
                Return ResponseHandler.BadRequest(respPermiss.MensValidacao)
            End If


            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("Informe os dados para aplicar o acréscimo ou desconto das parcelas")
            End If

            Dim oGerObras As New GerObras
            ' Access is verified for the single company and obra in the request, with the login
            ' upper-cased as in the batch actions.
            Dim resAcessoObra = oGerObras.VerificarUsuarioAcessoNaObra(usrLogado.ToUpper(), request.Empresa, request.Obra)
            If Not resAcessoObra.Sucesso Then
                Return ResponseHandler.BadRequest($"O usuário não possui permissão nas empresas e obras: {request.Empresa}-{request.Obra}")
            End If

            Dim ParcelaProc As New Parc_Proc
            ' The parcel must exist; its stored value, surcharge, discount and provision feed the
            ' limits and calls below.
            ParcelaProc = oGerProcess.ConsultaParcelaProcessoPagamento(request.Empresa, request.Obra, request.NumeroDoProcesso, request.NumeroDaParcela)

            If ParcelaProc.RowCount <= 0 Then
                Return ResponseHandler.BadRequest("A parcela " & request.NumeroDaParcela & " do processo " & request.NumeroDoProcesso & " da obra " & request.Obra & " da empresa " & request.Empresa & " não existe.")
            Else

                empresa = request.Empresa
                obra = request.Obra
                processo = request.NumeroDoProcesso
                parcela = request.NumeroDaParcela
                data = request.Data
                ' Empty or whitespace-only values are rejected before parsing.
                If String.IsNullOrWhiteSpace(request.Valor) Then
                    Return ResponseHandler.BadRequest("O valor não pode estar vazio.")
                End If
                Dim valor As String = request.Valor
                ' The parse uses the current culture. On success DescParc_Proc holds the parsed
                ' Decimal for the digit check that follows.
                If Decimal.TryParse(valor, DescParc_Proc) Then
                    ' Verifica se o valor total excede 18 dígitos
                    If DescParc_Proc.ToString().Replace("-", "").Replace(".", "").Replace(",", "").Length > 18 Then
                        Return ResponseHandler.BadRequest("O valor excede o total de 18 dígitos permitidos para o campo.")
                    End If

                    ' Verifica se o número de casas decimais é maior que 6
                    Dim valorString As String = request.Valor.ToString()
                    ' Decimal places are counted on the raw text split at the current culture's
                    ' decimal separator, the same one used by the parse above. "10.1234567" has 7
                    ' places and is rejected on a culture that uses ".".
                    Dim partesValor() As String = valorString.Split(New String() {System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator}, System.StringSplitOptions.None)

                    If partesValor.Length > 1 AndAlso partesValor(1).Length > 6 Then
                        Return ResponseHandler.BadRequest("O valor possui mais de 6 casas decimais. Por favor, ajuste o valor.")
                    End If
                Else
                    ' Caso em que request.Valor não é um Decimal válido
                    Return ResponseHandler.BadRequest("O valor informado não é um formato numérico válido.")
                End If

                'valida de é acréscimo ou desconto
                DescParc_Proc = request.Valor
                Dim TValInfoParcProc As Double = ParcelaProc.ValorParc_Proc
                ' Net total of the parcel, rounded to 2 places. Value 1000 with surcharge 50 and
                ' discount 20 gives 1030.
                TValInfoParcProc = Math.Round(TValInfoParcProc + ParcelaProc.AcrescParc_Proc - ParcelaProc.DescParc_Proc, 2)
                ' Both flags are 0 for a surcharge and 1 for a discount. FinanceiroTitulo is
                ' passed twice to the validation call and once to the write.
                Dim FinanceiroTitulo As Integer
                Dim FinanceiroAcrescimo As Integer
                Dim tituloMsg As String
                If DescParc_Proc > 0 Then
                    'é acréscimo
                    FinanceiroTitulo = 0
                    FinanceiroAcrescimo = 0
                    tituloMsg = "acréscimo"

                    If Math.Abs(TValInfoParcProc) + DescParc_Proc <= 0 Then 'se o acréscimoa fizer zerar ou negativar o valor da parcela
                        Return ResponseHandler.BadRequest("O valor do acréscimo não pode zerar ou deixar negativo o Total Líquido da parcela!")
                    End If

                    ' A surcharge rejects TipoCalc equal to 1. Other values pass, and iTipoCalc
                    ' stays 0 because it is only set in the discount branch.
                    If Not String.IsNullOrEmpty(request.TipoCalc) And request.TipoCalc = 1 Then
                        Return ResponseHandler.BadRequest("O campo do tipo do cálculo deve ser preenchido apenas se estiver sendo aplicado um desconto")
                    End If

                Else
                    'é desconto
                    FinanceiroTitulo = 1
                    FinanceiroAcrescimo = 1
                    tituloMsg = "desconto"
                    ' The discount's magnitude must be strictly below the net total. With a total
                    ' of 1030, -1030 is rejected and -1029.99 is accepted.
                    If Math.Abs(DescParc_Proc) >= TValInfoParcProc Then
                        Return ResponseHandler.BadRequest("O valor do desconto não pode ser maior que o Total Líquido da parcela!")
                    End If

                    If Not String.IsNullOrEmpty(request.TipoCalc) Then
                        ' The two comparisons cannot both be true, so Xor accepts exactly 0 or 1.
                        ' Any other value is rejected.
                        If request.TipoCalc = 0 Xor request.TipoCalc = 1 Then
                            iTipoCalc = request.TipoCalc
                        Else
                            Return ResponseHandler.BadRequest("O valor do tipo do cálculo deve ser preenchido com 0 ou 1")
                        End If
                    End If

                End If

                ' An empty CAP leaves the default empty string; the same value is sent to both the
                ' validation and the write.
                If Not String.IsNullOrEmpty(request.CAP) Then
                    sCapAcrescDesconto = request.CAP
                End If

                If Not String.IsNullOrEmpty(request.Descricao) Then
                    ' Description is limited to 150 characters and the accounting history to 500.
                    ' Longer text is rejected rather than truncated.
                    If request.Descricao.Length <= 150 Then
                        DescricaoAcrescimDesconto = request.Descricao
                    Else
                        Return ResponseHandler.BadRequest("A descrição está ultrapassando o limite de caracteres (150).")
                    End If
                End If

                If Not String.IsNullOrEmpty(request.HistoricoContabil) Then
                    If request.HistoricoContabil.Length <= 500 Then
                        sHistoricoContabil = request.HistoricoContabil
                    Else
                        Return ResponseHandler.BadRequest("O histórico contábil está ultrapassando o limite de caracteres (500).")
                    End If
                End If


                ' The component validation runs first. The write is attempted only when it
                ' succeeds; otherwise its Mensagem is returned as BadRequest.
                ResultadoExecucaoInicial = oGerProcess.ValidarAcrescimoDesconto(empresa, _
                                                                                obra, _
                                                                                processo, _
                                                                                parcela, _
                                                                                usrLogado, _
                                                                                False, _
                                                                                sHistoricoContabil, _
                                                                                0, _
                                                                                True, _
                                                                                sCapAcrescDesconto, _
                                                                                FinanceiroTitulo, _
                                                                                FinanceiroTitulo, _
                                                                                DescParc_Proc, _
                                                                                data, _
                                                                                ParcelaProc.ValorParc_Proc, _
                                                                                ParcelaProc.ProvParc_Proc, _
                                                                                sCapAcrescDesconto)
                If ResultadoExecucaoInicial.Sucesso Then

                    ' Writes the surcharge or discount with the same amount in both amount
                    ' arguments and the request date in both date positions. Its own failure
                    ' message is returned when the write is refused.
                    ResultadoExecucaoFinal = GerValidProc.GravarAcrescimoDesconto(empresa, _
                                                                                obra, _
                                                                                processo, _
                                                                                parcela, _
                                                                                DescParc_Proc, _
                                                                                DescParc_Proc, _
                                                                                FinanceiroAcrescimo, _
                                                                                FinanceiroTitulo, _
                                                                                True, _
                                                                                False, _
                                                                                DescricaoAcrescimDesconto, _
                                                                                sCapAcrescDesconto, _
                                                                                data, _
                                                                                0, _
                                                                                sHistoricoContabil, _
                                                                                "#,##0.00", _
                                                                                "#,##0.00", _
                                                                                usrLogado, _
                                                                                iTipoCalc, _
                                                                                0, _
                                                                                "R$", _
                                                                                data, _
                                                                                False, _
                                                                                0)

                    'pode dar erro em GerValidProc.GravarAcrescimoDesconto mesmo que o critério feito no GerProcessoPagamento.ValidarAcrescimoDesconto tenha passado
                    'porque ele não reavalia o CAP

                    If ResultadoExecucaoFinal.Sucesso Then
                        ' Success here returns a plain sentence naming the operation and the
                        ' parcel, not the list shape used by the batch actions.
                        Return Ok("Gravação do " & tituloMsg & " para a parcela " & request.NumeroDaParcela & " do processo " & request.NumeroDoProcesso & " da obra " & request.Obra & " da empresa " & request.Empresa & " feita com sucesso")
                    Else
                        Return ResponseHandler.BadRequest(ResultadoExecucaoFinal.Mensagem)
                    End If
                Else
                    Return ResponseHandler.BadRequest(ResultadoExecucaoInicial.Mensagem)
                End If
            End If

        End Function

        ''' <summary>
        ''' Returns True and adds the parcel to parcelasComCap only when both checks pass. The
        ''' caller ignores the return value and relies on the three lists it passes in.
        ''' </summary>
        Private Function ValidarObraEAdicionarResultado(item As EmitirParcelaRequest,
                                                     loginUsrLogado As String,
                                                     ByRef parcelasComCap As List(Of EmitirParcelaRequest),
                                                     ByRef obrasSemPermissao As List(Of String),
                                                     ByRef resultadoBuilder As Text.StringBuilder) As Boolean


            Dim obraEmpKey As String = $"{item.codEmpresa}-{item.codObra}"
            Dim oGerFinanceiro As New GerFinanceiro


            ' The CAP check runs before the access check. A parcel failing it gets its own
            ' explanatory line, and its obra access is never looked up.
            Dim resExecCap = oGerFinanceiro.VerificarCAP(item.codEmpresa,
                                                         item.codObra,
                                                         item.numeroProcesso,
                                                         True)
            If Not resExecCap.Sucesso Then
                resultadoBuilder.AppendLine($"O registro da empresa {item.codEmpresa}, Obra {item.codObra} e Processo {item.numeroProcesso} não pôde ser confirmado: {resExecCap.Mensagem}")
                Return False
            End If

            Dim oGerObras As New GerObras
            Dim resExecAcessObrUsr = oGerObras.VerificarUsuarioAcessoNaObra(loginUsrLogado.ToUpper(),
                                                                            item.codEmpresa,
                                                                            item.codObra)
            ' A denied parcel adds only its "company-obra" key. The caller turns all keys into one
            ' message after the loop.
            If Not resExecAcessObrUsr.Sucesso Then
                obrasSemPermissao.Add(obraEmpKey)
                Return False
            End If

            parcelasComCap.Add(item)
            Return True
        End Function
    End Class

End Namespace
