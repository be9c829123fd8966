' Validates and assembles the data for a contract measurement (medição), and serves read endpoints
' for measurements. ValidarGravarMedicao is the entry point for saving. It checks the registering
' user, the supplier, the city and the approval state, then calls GerarListaItensMedicao. That
' call fills the shared listaItensMedicao field, which ValidarGravarMedicao resets first and
' afterwards passes to the component validator, so the two must run in that order.
' AtualizarAdiantamentosMedicao records advances and reports failure through a ResultadoExecucao
' rather than an exception. The query actions map the first table of the component's data set onto
' Medicao models.
Imports System.Net
Imports System.Net.Http
Imports System.Web.Http
Imports UAUApi.Models
Imports UAUApi.Models.Medicao
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL

Namespace Medicao

Partial Public Class MedicaoController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Turns each request item that carries a follow-up code into an ItensMedicaoInfo appended to
    ''' listaItensMedicao. The list is not cleared here, so callers must reset it first, as
    ''' ValidarGravarMedicao does. The first ineligible item stops the loop and returns an
    ''' unsuccessful result with its message, and items already appended stay in the list.
    ''' </summary>
    Private Function GerarListaItensMedicao(request As ManterMedicaoRequest, usuario As String) As Comp.ResultadoExecucao

        Dim gerAcompaEmExecContrato As New Comp.GerAcompExecContrato()
        Dim geracontratos As New Comp.GerContratos()

        Dim listaAcompanhamento As List(Of Repositorio.AcompExecContratoInfo)
        Dim listaItensContratos As List(Of Repositorio.ItensContratoInfo)

        Dim resposta As New Comp.ResultadoExecucao

        Try
            ' An empty item list counts as success straight away, without loading any follow-ups
            ' or contract items.
            If request.Itens.Count = 0 Then
                resposta.Sucesso = True
                Return resposta
            End If

            ' Both lookups are loaded once, before the loop, and every request item is matched in
            ' memory against these lists rather than by a query per item.
            listaAcompanhamento = CType(gerAcompaEmExecContrato.RetornarAcompanhamentosParaVinculoEmMedicao(
                                        request.Empresa, request.NumeroContrato, 6, 6), BusinessEntity).GetToList(Of Repositorio.AcompExecContratoInfo)()
            listaItensContratos = CType(geracontratos.ConsultarItensContratoPorEmpresaContrato(request.Empresa, request.NumeroContrato), BusinessEntity).GetToList(Of Repositorio.ItensContratoInfo)()

            ' Items with CodigoAcompanhamento 0 are skipped entirely, so they add nothing to
            ' listaItensMedicao.
            For Each ItemMedicao In request.Itens.FindAll(Function(x) x.CodigoAcompanhamento <> 0)
                ' A follow-up matches only when both its code and its contract item equal the
                ' request item's. The same code under another item yields -1.
                Dim linha As Integer = listaAcompanhamento.FindIndex(Function(x) x.Cod_aec = ItemMedicao.CodigoAcompanhamento And x.Item_aec = ItemMedicao.Item)

                If linha = -1 Then
                    resposta.Mensagem = String.Format("O acompanhamento informado de código {0} não existe para o item {1} ou não está elegível para vínculo em medição do contrato {2} da empresa {3}.", ItemMedicao.CodigoAcompanhamento, ItemMedicao.Item, request.NumeroContrato, request.Empresa)
                    ' The message covers both likely causes, because the eligibility query may
                    ' filter out follow-ups that are not fully confirmed or are already tied to
                    ' another measurement.
                    resposta.Mensagem &= " Se existir verifique se está 100% confirmado ou se não foi vinculado à outras medições."
                    Return resposta
                End If

                ' Even when a match is found, the follow-up must be at exactly 100 percent. For
                ' example, 99.5 is rejected with its own message.
                If listaAcompanhamento(linha).Porc_aec <> 100 Then
                    resposta.Mensagem = String.Format("O acompanhamento informado de código {0} não está 100% confirmado e portanto, não está elegível para vínculo em medição do contrato {1} da empresa {2}.", ItemMedicao.CodigoAcompanhamento, request.NumeroContrato, request.Empresa)
                    Return resposta
                End If

                ' Unit price and unit come from the contract item whose number equals the request
                ' item's, matched on item number alone.
                Dim linhaItensContratos As Integer = listaItensContratos.FindIndex(Function(x) _
                                                                                   x.Item_itens = ItemMedicao.Item)

                ' The input code is the text before the first hyphen in the follow-up's service
                ' text, trimmed. For example, "ABC01 - Pintura" gives "ABC01". Quantity comes from
                ' the follow-up, and discount and readjustment are fixed at zero.
                listaItensMedicao.Add(New Repositorio.ItensMedicaoInfo() With {
                    .Empresa_Item = request.Empresa,
                    .Contrato_Item = request.NumeroContrato,
                    .CodMed_Item = request.NumeroMedicao,
                    .Ins_Item = listaAcompanhamento(linha).Serv_aec.Split(CChar("-")).ToList().FirstOrDefault().Trim(),
                    .Qtde_Item = listaAcompanhamento(linha).Qtde_aec,
                    .PrecoUnit_Item = listaItensContratos(linhaItensContratos).Preco_itens,
                    .Desc_Item = 0,
                    .Reaj_item = 0,
                    .Unid_Item = listaItensContratos(linhaItensContratos).Unid_itens,
                    .ItensCont_Item = listaAcompanhamento(linha).Item_aec
            })
            Next

            ' Success is derived from the message rather than set directly: it is true only when
            ' no message was written.
            resposta.Sucesso = (resposta.Mensagem.Trim() = "")

            Return resposta
        Catch ex As Exception
            ' Rethrowing keeps the original stack trace, and the exception propagates to the
            ' caller.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the pre-save checks in a fixed order and returns at the first failure. The final
    ''' ResultadoExecucao comes from the measurement component's own validation.
    ''' </summary>
    Private Function ValidarGravarMedicao(request As ManterMedicaoRequest, usuario As String) As Comp.ResultadoExecucao

        Dim gerLocalidade As New Comp.GerLocalidade()
        Dim geraMedicao As New Comp.GerMedicao()
        Dim resultado As New Comp.ResultadoExecucao
        Dim gerUsuarios As New Comp.GerUsuarios()

        ' Resetting the shared item list here keeps items from an earlier call out of this
        ' validation.
        listaItensMedicao = New List(Of Repositorio.ItensMedicaoInfo)()

        Try
            ' An explicitly given registering user must exist. When none is given, the
            ' authenticated user passed in is written back into the request, so later steps and
            ' the component see a filled UsrCadastro.
            If Not String.IsNullOrEmpty(request.UsrCadastro) Then
                If CType(gerUsuarios.ConsultarUsuarioPorChave(request.UsrCadastro), BusinessEntity).RowCount = 0 Then
                    resultado.Mensagem = String.Format("O usuário informado <{0}> não está cadastrado.", request.UsrCadastro)
                    Return resultado
                End If
            Else
                request.UsrCadastro = usuario
            End If

            If Not String.IsNullOrEmpty(request.CNPJFornecedor) Then
                ' The CPF/CNPJ is resolved only when no supplier code was sent. When both are
                ' present, the code wins and the CNPJ is not checked.
                If request.CodigoFornecedor = 0 Then
                    Dim codigoFornecedor As Integer
                    ' The CNPJ result replaces resultado. On success, its codigoFornecedor output
                    ' is copied into the request for the component call.
                    resultado = ValidarCNPJAoGravarMedicao(request.CNPJFornecedor, codigoFornecedor)
                    If Not resultado.Sucesso Then Return resultado
                    request.CodigoFornecedor = codigoFornecedor
                End If
            End If

            ' City code 0 means no city was given and skips the lookup. Any other value must
            ' exist.
            If request.NumCidadePrestacaoServ <> 0 AndAlso CType(gerLocalidade.ConsultarCidadeChave(request.NumCidadePrestacaoServ), BusinessEntity).RowCount = 0 Then
                resultado.Mensagem = "O código do município informado não está cadastrado."
                resultado.Sucesso = False
                Return resultado
            End If

            Dim repAprovacao = CType(geraMedicao.ConsultaAprovacaoMedicao(CType(request.Empresa, Integer), request.NumeroContrato, request.NumeroMedicao), BusinessEntity)
            ' Any approval row for this company, contract and measurement blocks the save, because
            ' an approved measurement cannot be updated.
            If repAprovacao.RowCount <> 0 Then
                resultado.AddMensagem("Existe aprovação para essa medição, nesse caso ela não poderá ser atualizada.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' The item list must be built before the component call below, which reads
            ' listaItensMedicao.
            resultado = GerarListaItensMedicao(request, request.UsrCadastro)
            If Not resultado.Sucesso Then Return resultado

            ' AcaoRegistro.Ambos is passed to the component together with the built item list. The
            ' component's result is returned unchanged.
            resultado = geraMedicao.ValidarGravarMedicao(request.Empresa, "", request.NumeroContrato, request.NumeroMedicao, request.CodigoFornecedor, request.UsrCadastro, listaItensMedicao, Comp.Enumeradores.AcaoRegistro.Ambos)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up a person by CPF/CNPJ. On success, it sets codigoFornecedor through ByRef. On
    ''' failure, codigoFornecedor keeps whatever value the caller passed.
    ''' </summary>
    Public Function ValidarCNPJAoGravarMedicao(CNPJ As String, ByRef codigoFornecedor As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao

        Dim geraPessoas As New Comp.GerPessoas()
        Try
            Dim repPessoas As Repositorio.Pessoas = geraPessoas.ConsultarPessoasPorCpfCnpj(CNPJ, 2)
            ' No matching person gives an unsuccessful result whose message names the missing
            ' supplier.
            If repPessoas.RowCount = 0 Then
                resultado.Mensagem = "Não existe fornecedor cadastrado no sistema para o CPF/CNPJ informado."
                Return resultado
            End If

            ' The view is sorted on the active/inactive column before the flag is read. A value of
            ' 1 is treated as inactive and rejected.
            repPessoas.DefaultView.Sort = "AtInat_pes"
            If repPessoas.AtInat_pes = 1 Then
                resultado.Mensagem = "O fornecedor informado está inativo."
                Return resultado
            End If

            ' Success again depends on the message being empty. The supplier code is assigned only
            ' after that check.
            resultado.Sucesso = (resultado.Mensagem.Trim() = "")
            codigoFornecedor = repPessoas.Cod_pes
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one insert command per discount and runs each one separately. Value, type and
    ''' observation come from the request, and the other fields are fixed as empty or zero.
    ''' </summary>
    Private Sub InserirDescontosMedicao(empresa As Short, contrato As Integer, medicao As Integer, DescontosMedicao As List(Of DescontoMedicaoRequest))
        Dim repDescontosMedicao As New Repositorio.DescMedicao()
        Dim ObrasMedicaoContrato As New Obras.MedicaoContrato()

        Try

            For Each descontoRequest In DescontosMedicao
                repDescontosMedicao.ExecuteSql(ObrasMedicaoContrato.RetornarComandoInsercaoDescMedicao(empresa, contrato, medicao, descontoRequest.Valor, "", descontoRequest.Tipo, 0, 0, 0, descontoRequest.Observacao, 0))
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Records advances in one of two ways, depending on whether the contract has ItensContSi rows.
    ''' With no rows, advances must be registered for the contract's obra. Otherwise, they are
    ''' recorded per measurement or per item. The first failing advance stops processing.
    ''' </summary>
    Private Function AtualizarAdiantamentosMedicao(request As ManterMedicaoRequest) As Comp.ResultadoExecucao
        Dim resposta As New Comp.ResultadoExecucao

        ''Adiantamentos à Nível de Contrato e Não de Centro de Custo            
        Dim GeradorAdiantamentoMedicao As New Obras.GerAdiantamentoContrato
        Dim repItensContSI As New Repositorio.ItensContSi()

        Try

            repItensContSI.ConsultarItensContSIPorContrato(request.Empresa, request.NumeroContrato)

            Dim listaItensContSI = repItensContSI.GetToList(Of Repositorio.ItensContSiInfo)()

            ' A contract with no ItensContSi rows cannot take item-level advance discounts.
            ' Sending any of them is rejected before anything is recorded.
            If listaItensContSI.Count = 0 And request.Itens.Any(Function(x) x.DescontosAdiantamentos.Count <> 0) Then
                resposta.Mensagem = "O Contrato não é vinculado por item, porém foi informado adiantamento diretamente em item específico da medição, nesse caso somente adiantamentos a nível de medição devem ser informados."
                Return resposta
            End If

            ' Success is preset, so the branches that record nothing return a successful result.
            resposta.Sucesso = True
            Select Case listaItensContSI.Count
                Case 0

                    If request.Adiantamentos.Count = 0 Then Return resposta

                    Dim repAdiantamentoCont As New Repositorio.AdiantamentoContrato
                    Dim gerContratos As New Comp.GerContratos()
                    Dim contrato As Repositorio.Contratos = gerContratos.ConsultarContrato(request.Empresa, request.NumeroContrato)

                    For Each item In request.Adiantamentos
                        ' Each process number is looked up as an advance of the contract's obra
                        ' (Obra_cont). That obra is read once before the loop.
                        repAdiantamentoCont = gerContratos.ConsultarAdiantamentoContrato(request.Empresa, contrato.Obra_cont, item.NumeroProcesso)

                        If repAdiantamentoCont.RowCount = 0 Then
                            resposta.Mensagem = String.Format("O processo informado <{0}> não está vinculado como adiantamento para o contrato de número {1}.", item.NumeroProcesso, request.NumeroContrato)
                            resposta.Sucesso = False
                            Return resposta
                        End If

                        ' The advance registration number (Num_AdCont) is recorded rather than the
                        ' process number the caller sent.
                        resposta = GeradorAdiantamentoMedicao.AdicionarAdiantamentoMedicao(request.Empresa, request.NumeroContrato, request.NumeroMedicao, repAdiantamentoCont.Num_AdCont, item.Valor, "", False)
                        If Not resposta.Sucesso Then Return resposta
                    Next
                Case Else
                    ' When measurement-level advances are sent, they are recorded and the method
                    ' returns. Any item-level advances in the same request are then not recorded.
                    If request.Adiantamentos.Count <> 0 Then

                        For Each adiantamento In request.Adiantamentos
                            ' Measurement-level advances pass item 0 and
                            ' DistribuicaoAdiantamento.NaoSeAplica.
                            resposta = GeradorAdiantamentoMedicao.AdicionarAdiantamentoMedicao(request.Empresa, request.NumeroContrato, request.NumeroMedicao, adiantamento.NumeroProcesso,
                                                                                           adiantamento.Valor, Obras.GerAdiantamentoContrato.DistribuicaoAdiantamento.NaoSeAplica,
                                                                                           request.UsrCadastro, "", False, 0, "")
                            If Not resposta.Sucesso Then Return resposta
                        Next

                        Return resposta
                    End If

                    If request.Itens.Any(Function(x) x.DescontosAdiantamentos.Count <> 0) Then
                        For Each item In request.Itens
                            For Each desc In item.DescontosAdiantamentos
                                ' Item-level advances pass the request item's number. The other
                                ' arguments match those of the measurement-level call.
                                resposta = GeradorAdiantamentoMedicao.AdicionarAdiantamentoMedicao(request.Empresa, request.NumeroContrato, request.NumeroMedicao, desc.NumeroProcesso,
                                                                                           desc.Valor, Obras.GerAdiantamentoContrato.DistribuicaoAdiantamento.NaoSeAplica,
                                                                                           request.UsrCadastro, "", False, item.Item, "")
                                If Not resposta.Sucesso Then Return resposta
                            Next
                        Next
                    End If
            End Select
            ' The final success flag follows the message of the last result.
            resposta.Sucesso = String.IsNullOrEmpty(resposta.Mensagem.Trim())
            Return resposta
            ''Adiantamentos à Nível de Contrato e Não de Centro de Custo  
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists a contract's measurements by company and contract, mapping each row of the first
    ''' returned table onto a Medicao model.
    ''' </summary>
    <Route("ConsultarMedicaoPorContrato")>
    <Integracao()>
    <SwaggerResponse(HttpStatusCode.OK, "Medição de contrato", GetType(List(Of Models.Medicao.Medicao)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarMedicaoPorContrato(request As ConsultarMedicaoPorContratoRequest) As IHttpActionResult

        Dim geraMedicao As New Comp.GerMedicao
        Dim repMedicoes As New Repositorio.Medicoes
        Dim listaMedicao As New List(Of Models.Medicao.Medicao)()
        Try

            ' Only the approval and readjustment dates go through the null-date helper. The other
            ' columns are cast directly from their row values.
            listaMedicao = (From item In CType(geraMedicao.ConsultarMedicaoPorContrato(request.empresa, request.contrato), BusinessEntity).GetDataSet().Tables(0).AsEnumerable()
                            Select New Models.Medicao.Medicao() With
                        {.Empresa_med = CType(item("Empresa_med"), Short),
                        .Contrato_med = CType(item("Contrato_med"), Integer),
                        .DescrContrato_med = CType(item("DescrContrato_med"), String),
                        .Valor_med = CType(item("Valor_med"), Double),
                        .Status_med = CType(item("Status_med"), Byte),
                        .Cod_med = CType(item("Cod_med"), Integer),
                        .CodPes_med = CType(item("CodPes_med"), Integer),
                        .DescrPes_med = CType(item("DescrPes_med"), String),
                        .Acres_med = CType(item("Acres_med"), Double),
                        .CalcAprov_med = CType(item("CalcAprov_med"), Boolean),
                        .DataAprov_med = Utilitarios.ValidarDataNulaComRetorno(item("DataAprov_med")),
                        .DataReajuste_med = Utilitarios.ValidarDataNulaComRetorno(item("DataReajuste_med")),
                        .DescVinc_med = CType(item("DescVinc_med"), Double),
                        .Desc_med = CType(item("Desc_med"), Double),
                        .DtCriacao_med = DirectCast(item("DtCriacao_med"), DateTime?),
                        .NumCid_med = CType(item("NumCid_med"), Integer),
                        .Obs_med = CType(item("Obs_med"), String),
                        .Quem_med = CType(item("Quem_med"), String),
                        .Ultima_med = CType(item("Ultima_med"), Byte),
                        .UsrAprov_med = CType(item("UsrAprov_med") & "", String),
                        .ValorExcedente_med = CType(item("ValorExcedente_med"), Double)}).ToList()

            ' Any exception during the query or the mapping becomes a ServerError response instead
            ' of propagating.
            Return Ok(listaMedicao)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Returns the measurement matching company, contract and measurement number. The list is built
    ''' with the same column mapping as ConsultarMedicaoPorContrato.
    ''' </summary>
    <Route("ConsultarMedicao")>
    <Integracao()>
    <SwaggerResponse(HttpStatusCode.OK, "Medição de contrato", GetType(List(Of Models.Medicao.Medicao)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarMedicao(request As ConsultarMedicaoRequest) As IHttpActionResult

        Dim geraMedicao As New Comp.GerMedicao
        Dim repMedicoes As New Repositorio.Medicoes
        Dim listaMedicao As New List(Of Models.Medicao.Medicao)()
        Try

            ' The query uses the component's formatted lookup by key, and the result is still
            ' wrapped in a list.
            listaMedicao = (From item In CType(geraMedicao.ConsultarMedicaoPorChaveFormatado(request.empresa, request.contrato, request.medicao), BusinessEntity).GetDataSet().Tables(0).AsEnumerable()
                            Select New Models.Medicao.Medicao() With
                        {.Empresa_med = CType(item("Empresa_med"), Short),
                        .Contrato_med = CType(item("Contrato_med"), Integer),
                        .DescrContrato_med = CType(item("DescrContrato_med"), String),
                        .Valor_med = CType(item("Valor_med"), Double),
                        .Status_med = CType(item("Status_med"), Byte),
                        .Cod_med = CType(item("Cod_med"), Integer),
                        .CodPes_med = CType(item("CodPes_med"), Integer),
                        .DescrPes_med = CType(item("DescrPes_med"), String),
                        .Acres_med = CType(item("Acres_med"), Double),
                        .CalcAprov_med = CType(item("CalcAprov_med"), Boolean),
                        .DataAprov_med = Utilitarios.ValidarDataNulaComRetorno(item("DataAprov_med")),
                        .DataReajuste_med = Utilitarios.ValidarDataNulaComRetorno(item("DataReajuste_med")),
                        .DescVinc_med = CType(item("DescVinc_med"), Double),
                        .Desc_med = CType(item("Desc_med"), Double),
                        .DtCriacao_med = DirectCast(item("DtCriacao_med"), DateTime?),
                        .NumCid_med = CType(item("NumCid_med"), Integer),
                        .Obs_med = CType(item("Obs_med"), String),
                        .Quem_med = CType(item("Quem_med"), String),
                        .Ultima_med = CType(item("Ultima_med"), Byte),
                        .UsrAprov_med = CType(item("UsrAprov_med") & "", String),
                        .ValorExcedente_med = CType(item("ValorExcedente_med"), Double)}).ToList()

            Return Ok(listaMedicao)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Returns the full measurement only to users with access permission on OBMEDCONT.
    ''' </summary>
    <Route("ConsultarMedicaoCompleta")>
    <Integracao()>
    <SwaggerResponse(HttpStatusCode.OK, "Medição de contrato", GetType(List(Of MedicaoCompleta)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarMedicaoCompleta(request As ConsultarMedicaoCompletaRequest) As IHttpActionResult

        Dim geraPermissoes As New Comp.GerPermissoes()
        ' The authenticated user name is upper-cased before the permission lookup.
        Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado())

        Try
            Dim possuiPermissao = geraPermissoes.UsuarioPossuiPermissao(usuario,
                                                                        "OBMEDCONT",
                                                                        Comp.EnumPermissaoUAU.Acessar)

            ' A user without permission receives NaoAutorizado with the component's validation
            ' message, and RetornarMedicaoCompleta is not called.
            If Not possuiPermissao.TemPermissao Then _
                Return ResponseHandler.NaoAutorizado(possuiPermissao.MensValidacao, "")

            Return Ok(RetornarMedicaoCompleta(request))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class

End Namespace
