' Exposes a versioned Web API for contract templates, their links to companies, works and
' messages, and filling of RTF contracts. Almost every action builds a GerAssistenteDocumentos
' inside a Using block, calls one or more of its methods, and ends the request there, so no state
' is shared between requests. Query actions return the result's DefaultView through
' MetodosGerais.RetornaDataSet with a table name, then serialize it with
' Utilitarios.RetornaDataSetJson. Write actions convert request.info with
' Utilitarios.ConvertModelOrInfo and answer Ok. The RTF actions instead get a ContratoVenda proxy
' from a new VendaController, and any exception becomes ResponseHandler.ServerError.
Imports System.Web.Http
Imports Uau.Documentos.Repositorio
Imports System.Web.Http.Description
Imports Talledex.UAU.Comp
Imports Talledex.UAU.PessoaComp
Imports UAUApi.Models.ContratoVenda
Imports Talledex.UAU.Suprimentos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.AppService.Core
Imports Talledex.UAU.Comp.ProcuracaoComp
Imports UAU
Imports UAU.Vendas
Imports UAUApi.Venda

Namespace ContratoVenda
    ''' <summary>
    ''' Every Route below is appended to this prefix, and the version is read from the URL segment,
    ''' so a call looks like api/v1/ContratoVenda/ConsultarModelosContrato.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/ContratoVenda")>
    Public Class ContratoVendaController
        Inherits System.Web.Http.ApiController


        ''' <summary>
        ''' Lists all templates with no filter. The Using block disposes the helper after the
        ''' returned result is built, including when the Catch branch runs.
        ''' </summary>
        <Route("ConsultarModelosContrato")>
        Function ConsultarModelosContrato() As IHttpActionResult

            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' The string passed with the view is the table name handed to RetornaDataSet.
                    ' It varies between actions, so keep each one as it is when editing.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.ConsultarModelosContrato.DefaultView, "ModelosContrato"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ConsultarModelosContratoPorNomeDocumentoModeloContrato")>
        Function ConsultarModelosContratoPorNomeDocumentoModeloContrato(request As ConsultarModelosContratoPorNomeDocumentoModeloContratoRequest) As IHttpActionResult

            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' The request is read inside Try. A missing body makes request.nome_documento
                    ' throw NullReferenceException, which the Catch turns into a server error
                    ' instead of a bad-request reply.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.ConsultarModelosContratoPorNomeDocumentoModeloContrato(request.nome_documento).DefaultView, "ModelosContrato"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function


        <Route("AtualizarModeloContratoWeb")>
        Function AtualizarModeloContratoWeb(request As AtualizarModeloContratoWebRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Dim resultado As New ResultadoExecucao
                Try
                    ' Unlike the other writes, this one passes the helper's return value to
                    ' OkResultadoExecusao, so the client sees the update's execution result rather
                    ' than a bare Ok.
                    Return ResponseHandler.OkResultadoExecusao(oAssDocumentos.AtualizarModeloContratoWeb(Utilitarios.ConvertModelOrInfo(Of ModeloContratoWebInfo)(request.info)))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("GravarModeloContrato")>
        Function GravarModeloContrato(request As GravarModeloContratoRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' Saving uses the same ModeloContratoWebInfo conversion as the update above;
                    ' only the helper method differs.
                    oAssDocumentos.GravarModeloContrato(Utilitarios.ConvertModelOrInfo(Of ModeloContratoWebInfo)(request.info))
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ExcluirModeloContrato")>
        Function ExcluirModeloContrato(request As ExcluirModeloContratoRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' Dependent links are removed first: person links, then producer links, then
                    ' the general links, and only then the template. Each call runs separately, so
                    ' if one throws, the later steps are skipped, the earlier deletions stay as
                    ' they are, and a server error is returned.
                    oAssDocumentos.ExcluirVinculosModeloContratoPessoa(request.id_modelo)
                    oAssDocumentos.ExcluirVinculosModeloContratoProdutor(request.id_modelo)
                    oAssDocumentos.ExcluirVinculosModeloContrato(request.id_modelo)
                    oAssDocumentos.ExcluirModeloContrato(request.id_modelo)
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function


        <Route("ExcluirVinculosModeloContrato")>
        Function ExcluirVinculosModeloContrato(request As ExcluirVinculosModeloContratoRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' The overload is chosen from which fields are empty. With empresa 0 and obra
                    ' empty, all links of id_modelo go: id_modelo=5 removes every link of template
                    ' 5. Otherwise, with id_modelo 0, links of that company and work go:
                    ' empresa=1, obra="A01". Otherwise all three values narrow the delete. And
                    ' evaluates both sides, which is harmless here. A request with everything 0 or
                    ' empty takes the first branch with id 0.
                    If request.empresa = 0 And String.IsNullOrEmpty(request.obra) Then
                        oAssDocumentos.ExcluirVinculosModeloContrato(request.id_modelo)
                    ElseIf request.id_modelo = 0 Then
                        oAssDocumentos.ExcluirVinculosModeloContrato(request.empresa, request.obra)
                    Else
                        oAssDocumentos.ExcluirVinculosModeloContrato(request.id_modelo, request.empresa, request.obra)
                    End If

                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Create and update below take the same ObraModeloContratoWebInfo shape; only the helper
        ''' call differs.
        ''' </summary>
        <Route("CriarVinculoModeloContratoObra")>
        Function CriarVinculoModeloContratoObra(request As CriarVinculoModeloContratoObraRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    oAssDocumentos.CriarVinculoModeloContratoObra(Utilitarios.ConvertModelOrInfo(Of ObraModeloContratoWebInfo)(request.info))
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function


        <Route("AtualizarVinculoModeloContratoObra")>
        Function AtualizarVinculoModeloContratoObra(request As AtualizarVinculoModeloContratoObraRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    oAssDocumentos.AtualizarVinculoModeloContratoObra(Utilitarios.ConvertModelOrInfo(Of ObraModeloContratoWebInfo)(request.info))
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ConsultarModelosContratoVinculados")>
        Function ConsultarModelosContratoVinculados(request As ConsultarModelosContratoVinculadosRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos()
                Try
                    ' Filters the linked templates by the combined empresa_obra value and the
                    ' logged user sent in the request.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.ConsultarModelosContratoVinculados(request.empresa_obra, request.usuario_logado).DefaultView, "ObrasModeloContratoVinculados"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Fills an RTF document from sale data through the ContratoVenda proxy rather than the
        ''' document helper, so there is no Using block here.
        ''' </summary>
        <Route("PreencherContratoVenda")>
        Function PreencherContratoVenda(request As PreencherContratoVendaRequest) As IHttpActionResult
            Dim contratoVenda As VendasProxy.ContratoVenda = Nothing
            Try
                ' The VendaController is created only to obtain the proxy from
                ' CriarInstanciaContratoVenda.
                Dim VendaController As New VendaController
                contratoVenda = VendaController.CriarInstanciaContratoVenda()

                ' Arguments are positional, so their order must match PreencheContratoVendaProp
                ' exactly; swapping empresa and num_proposta or the two Boolean flags would still
                ' compile. The proxy's result goes into Ok unchanged.
                Return Ok(contratoVenda.PreencheContratoVendaProp(request.stream_rtf, request.preencher_documento, request.empresa, request.obra, request.num_proposta, request.preenche_vazio, request.num_contrato))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' In-assembly twin of the action above, taking plain values and returning a String. Errors
        ''' are rethrown with Throw, which keeps the original stack trace, so the caller decides how
        ''' to report them.
        ''' </summary>
        Friend Function PreencherContratoVenda(streamRtf() As Byte, preencherDocumento As Boolean, empresa As Short, obra As String, numProposta As Integer,
                                               preencheVazio As Boolean, numContrato As Integer) As String

            Dim contratoVenda As VendasProxy.ContratoVenda = Nothing

            Try
                Dim VendaController As New VendaController
                contratoVenda = VendaController.CriarInstanciaContratoVenda()

                Return contratoVenda.PreencheContratoVendaProp(streamRtf, preencherDocumento, empresa, obra, numProposta, preencheVazio, numContrato)
            Catch ex As Exception
                Throw
            End Try

        End Function

        <Route("ConsultarModelosContratoObras")>
        Function ConsultarModelosContratoObras(request As ConsultarModelosContratoObrasRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' The helper method's own spelling, ConsultarModelosCotratoObras, is what is
                    ' called here. The result is labeled ObraModeloContratoWeb, the same table
                    ' name that the two message-configuration queries below use.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.ConsultarModelosCotratoObras(request.modelo).DefaultView, "ObraModeloContratoWeb"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ConsultarMensagemPessoaObra")>
        Function ConsultarMensagemPessoaObra(request As ConsultarMensagemPessoaObraRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' Person-message links for one company, work and template, labeled
                    ' ObraModContratoWebMensPes.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.ConsultarMensagemPessoaObra(request.empresa, request.obra, request.modelo).DefaultView, "ObraModContratoWebMensPes"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ConsultarMensagemProdutoObra")>
        Function ConsultarMensagemProdutoObra(request As ConsultarMensagemProdutoObraRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' Same filter as the person query, but for product messages, labeled
                    ' ObraModContratoWebMensProd.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.ConsultarMensagemProdutoObra(request.empresa, request.obra, request.modelo).DefaultView, "ObraModContratoWebMensProd"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function
        ''' <summary>
        ''' Takes no request and asks BuscarMensagemPes for person messages with no filter.
        ''' </summary>
        <Route("ConsultarDadosConfigMengPessoa")>
        Function ConsultarDadosConfigMengPessoa() As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.BuscarMensagemPes().DefaultView, "ObraModeloContratoWeb"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ConsultarDadosConfigMengProduto")>
        Function ConsultarDadosConfigMengProduto(request As ConsultarDadosConfigMengProdutoRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' The product-message lookup, unlike the person one above, is filtered by
                    ' request.empresa.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oAssDocumentos.BuscarMensagemProd(request.empresa).DefaultView, "ObraModeloContratoWeb"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function
        <Route("CriarVinculoMensagemPessoaModeloContratoObra")>
        Function CriarVinculoMensagemPessoaModeloContratoObra(request As CriarVinculoMensagemPessoaModeloContratoObraRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' Converts the posted info to ObraModContratoWebMensPesInfo before creating
                    ' the person-message link.
                    oAssDocumentos.CriarVinculoMensagemPessoaModeloContratoObra(Utilitarios.ConvertModelOrInfo(Of ObraModContratoWebMensPesInfo)(request.info))
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function


        <Route("CriarVinculoMensagemProdutoModeloContratoObra")>
        Function CriarVinculoMensagemProdutoModeloContratoObra(request As CriarVinculoMensagemProdutoModeloContratoObraRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' Product-message links use their own info type,
                    ' ObraModContratoWebMensProdInfo, so person and product payloads are not
                    ' interchangeable.
                    oAssDocumentos.CriarVinculoMensagemProdutoModeloContratoObra(Utilitarios.ConvertModelOrInfo(Of ObraModContratoWebMensProdInfo)(request.info))
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ExcluirVinculosModeloContratoMensagemPessoa")>
        Function ExcluirVinculosModeloContratoMensagemPessoa(request As ExcluirVinculosModeloContratoMensagemPessoaRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' Deletes the person-message link named by company, work, contract, client
                    ' type and message, all read from the request.
                    oAssDocumentos.ExcluirVinculosMensagemPessoaModeloContratoObra(request.empresa, request.obra, request.contrato, request.tipocli, request.mensagem)
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ExcluirVinculosModeloContratoMensagemProduto")>
        Function ExcluirVinculosModeloContratoMensagemProduto(request As ExcluirVinculosModeloContratoMensagemProdutoRequest) As IHttpActionResult
            Using oAssDocumentos As New GerAssistenteDocumentos
                Try
                    ' The product variant's key adds produto and tipodocumento to company, work,
                    ' contract and message.
                    oAssDocumentos.ExcluirVinculosMensagemProdutoModeloContratoObra(request.empresa, request.obra, request.contrato, request.produto, request.tipodocumento, request.mensagem)
                    Return Ok()
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("ConsultarModelosContratoProposta")>
        Function ConsultarModelosContratoProposta(request As ConsultarModelosContratoPropostaRequest) As IHttpActionResult
            ' VB names are case-insensitive, so gerassistentedocumentos is the same
            ' GerAssistenteDocumentos type used by the other actions.
            Using oGerAssDocumentos As New gerassistentedocumentos
                Try
                    ' Returns the templates available to one company and work through
                    ' ConsultarModeloContrato, labeled ModelosContratoWeb.
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oGerAssDocumentos.ConsultarModeloContrato(request.empresa, request.obra).DefaultView, "ModelosContratoWeb"))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End Using
        End Function

        <Route("RetirarTagRTF")>
        Function RetirarTagRTF(request As RetirarTagRTFRequest) As IHttpActionResult
            Dim contratoVenda As VendasProxy.ContratoVenda = Nothing
            ' Here the VendaController is constructed before Try, so an exception from its
            ' constructor is not turned into ServerError by this action's Catch.
            Dim VendaController As New VendaController
            Try
                contratoVenda = VendaController.CriarInstanciaContratoVenda()
                ' Passes request.texto to the proxy's RetirarTagRTF and returns its result
                ' unchanged.
                Return Ok(contratoVenda.RetirarTagRTF(request.texto))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

    End Class
End Namespace
