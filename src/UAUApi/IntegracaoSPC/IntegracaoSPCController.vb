' Exposes HTTP actions that query, send and delete sale-holder installment records for the SPC
' integration, mostly by delegating to Talledex.UAU.Comp.GerIntegracaoSPC. Query actions turn the
' component's result into a DataSet with MetodosGerais.RetornaDataSet and emit it through
' RetornaDataSetJson. The send, delete and existence actions return the component's object through
' Ok. Every action builds a fresh component and shares no state, so the actions can be called in
' any order. Each action routes both outcomes through one result variable and maps any exception
' to ResponseHandler.ServerError with an empty message.
Imports System.Web.Http
Imports UAUApi.Models.IntegracaoSPC

Namespace IntegracaoSPC

    ''' <summary>
    ''' Attribute routing puts every action under this prefix with an API version segment. No action
    ''' has a verb attribute or a verb-prefixed name, so by Web API convention each accepts POST and
    ''' binds its request model from the body.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/IntegracaoSPC")>
    Public Class IntegracaoSPCController
        Inherits ApiController

        <Route("ConsultarTitularVendaComParcelasEnviadasSPC")>
        Public Function ConsultarTitularVendaComParcelasEnviadasSPC(request As ConsultarTitularVendaComParcelasEnviadasSPCRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                ' Only status comes from the request. The DefaultView of the component's result is
                ' what gets converted, so the JSON rows follow that view.
                result = RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(New Talledex.UAU.Comp.GerIntegracaoSPC().ConsultarTitularVendaComParcelasEnviadasSPC(request.status).DefaultView))
            Catch ex As Exception
                ' Any failure in the call chain goes to ServerError instead of propagating,
                ' including the exception raised when a missing request body makes request.status
                ' fail.
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("ConsultarTitularVendaComContasReceber")>
        Public Function ConsultarTitularVendaComContasReceber(request As ConsultarTitularVendaComContasReceberRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                ' The third argument is fixed to False, so callers control only
                ' filtrar_portitular_principal and listaemp_obr.
                result = RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(New Talledex.UAU.Comp.GerIntegracaoSPC().ConsultarTitularVendaComContasReceber(request.filtrar_portitular_principal, request.listaemp_obr, False).DefaultView))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("ConsultarParcelasTitularEnviadasSPC")>
        Public Function ConsultarParcelasTitularEnviadasSPC(request As ConsultarParcelasTitularEnviadasSPCRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                ' Unlike the neighbouring queries, this result is passed to RetornaDataSet
                ' directly, without DefaultView. The last two arguments are pinned to "0" and
                ' False, which leaves status, lista_titular, listaemp_obr and usuario_logado to
                ' the caller.
                result = RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(New Talledex.UAU.Comp.GerIntegracaoSPC().ConsultarParcelasTitularEnviadasSPC(request.status, request.lista_titular, request.listaemp_obr, request.usuario_logado, "0", False)))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("ConsultarParcelasTitularRemessaIncluirSPC")>
        Public Function ConsultarParcelasTitularRemessaIncluirSPC(request As ConsultarParcelasTitularRemessaIncluirSPCRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                ' This query is answered by the calculation instance from the sales controller
                ' rather than by GerIntegracaoSPC. A new VendaController is created only to reach
                ' CriarInstanciaCalculoVendas.
                Dim venda As New Venda.VendaController()
                ' The nine request fields are passed by position, so their order must match the
                ' parameters of ConsultarParcelasTitularIncluirSPC. Swapping two delay fields of
                ' the same type would still compile but filter on the wrong values.
                result = RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(venda.
                                                                                            CriarInstanciaCalculoVendas().
                                                                                            ConsultarParcelasTitularIncluirSPC(request.atrasonoumais_dias,
                                                                                                                               request.atrasonandias_inicio,
                                                                                                                               request.atrasonandias_fim,
                                                                                                                               request.maioratrason_dias,
                                                                                                                               request.qtdeparcelas_atrasadas,
                                                                                                                               request.filtrar_portitular_principal,
                                                                                                                               request.lista_titular,
                                                                                                                               request.listaemp_obr,
                                                                                                                               request.naobuscar_custas)))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("ConsultarParcelasTitularRemessaExcluirSPC")>
        Public Function ConsultarParcelasTitularRemessaExcluirSPC(request As ConsultarParcelasTitularRemessaExcluirSPCRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                ' The final argument is fixed to "0". The other filters are passed in the
                ' component's positional order, and the DefaultView of the result is converted.
                result = RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(New Talledex.UAU.Comp.GerIntegracaoSPC().ConsultarParcelasTitularRemessaExcluirSPC(request.status,
                                                                                                                                                                               request.filtrar_portitular_principal,
                                                                                                                                                                               request.filtrarpor_avalista,
                                                                                                                                                                               request.lista_titular,
                                                                                                                                                                               request.listaemp_obr,
                                                                                                                                                                               request.filtrarso_recebidas,
                                                                                                                                                                               request.naofiltrar_recebidas_parcial,
                                                                                                                                                                               "0").DefaultView))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("EnviarRemessaSPC")>
        Public Function EnviarRemessaSPC(request As EnviarRemessaSPCRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                Dim IntegracaoSPC = New Talledex.UAU.Comp.GerIntegracaoSPC()
                Dim resultado As Talledex.UAU.Comp.ResultadoExecucao
                Dim mensagem As String


                ' The selected installments are mapped one by one into the component's
                ' DTOParcelaTitular type, in the same order, because EnviarRemessaSPC takes an
                ' array of that type. An empty selection sends an empty array, and a null
                ' selection fails in the loop and ends up in ServerError.
                Dim listaParcelasTitular As New List(Of Talledex.UAU.Comp.DTOParcelaTitular)
                Dim parcelaTitular As Talledex.UAU.Comp.DTOParcelaTitular

                For Each parcela In request.listaparcelastitular_selecionadas
                    parcelaTitular = New Talledex.UAU.Comp.DTOParcelaTitular()
                    ' The instance returned by ConvertModelOrInfo is the one added to the list, so
                    ' it replaces the object built on the line above.
                    parcelaTitular = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.DTOParcelaTitular)(parcela, Nothing)
                    listaParcelasTitular.Add(parcelaTitular)
                Next

                ' The access fields, acao, the occurrence and category codes and the mapped array
                ' are passed straight through. The returned ResultadoExecucao is what the client
                ' receives.
                resultado = IntegracaoSPC.EnviarRemessaSPC(request.acao,
                                                           request.usuario_logado,
                                                           request.empresasolicitantesp_c,
                                                           request.numerosolicitantesp_c,
                                                           request.codigoacessosp_c,
                                                           request.senhasp_c,
                                                           request.codigo_ocorrencia,
                                                           request.tipo_ocorrencia,
                                                           request.codigo_categoria,
                                                           listaParcelasTitular.ToArray())

                ' CRLF is replaced before lone CR and LF so that each line ending becomes exactly
                ' one break. For example, "a" CRLF "b" becomes "a<br />b". If CR were replaced
                ' first, the same text would become "a<br /><br />b".
                mensagem = resultado.Mensagem.Replace(vbCrLf, "<br />").Replace(vbCr, "<br />").Replace(vbLf, "<br />")
                ' The converted text is read into mensagem before LimparMensagem runs and is
                ' assigned back afterwards, so the object returned by Ok carries the message with
                ' HTML breaks.
                resultado.LimparMensagem()
                resultado.Mensagem = mensagem

                result = Ok(resultado)

            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("ExcluirSPCSerasa")>
        Public Function ExcluirSPCSerasa(request As ExcluirSPCSerasaRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                Dim IntegracaoSPC = New Talledex.UAU.Comp.GerIntegracaoSPC()
                ' The value the component returns for numerosp_c and usuario_logado is serialized
                ' unchanged.
                result = Ok(IntegracaoSPC.ExcluirSPCSerasa(request.numerosp_c, request.usuario_logado))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("ExisteParcelaEnviadaSPC")>
        Public Function ExisteParcelaEnviadaSPC(request As ExisteParcelaEnviadaSPCRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                Dim IntegracaoSPC = New Talledex.UAU.Comp.GerIntegracaoSPC()
                ' Only empresa, obra and numero_venda come from the request. The other four
                ' arguments are pinned to 0, 0, an empty string and 0.
                result = Ok(IntegracaoSPC.ExisteParcelaEnviadaSPC(request.empresa, request.obra, request.numero_venda, 0, 0, "", 0))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

    End Class

End Namespace
