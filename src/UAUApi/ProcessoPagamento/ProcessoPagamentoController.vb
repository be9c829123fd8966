' Exposes payment-process operations as Web API actions under a versioned route prefix. Each
' action creates a fresh GerProcessoPagamento or GerDepartamento and passes it request fields,
' usually with the login taken from AutenticadorHandler. It turns the result into an HTTP
' response: a recordset converted to a DataSet and sent as JSON, a plain value through Ok, or a
' ResultadoExecucao through ResponseHandler. Most actions wrap the work in Try/Catch so any
' exception becomes ResponseHandler.ServerError. The private helpers at the end validate and
' deserialize process XML and map DVQ parcel recordsets into DVQParcelas lists.
Imports FluentValidation.WebApi
Imports Talledex.UAU.Comp
Imports System.Web.Http
Imports UAUApi.Constants
Imports UAUApi.Models
Imports UAUApi.Models.ProcessoPagamento

Namespace ProcessoPagamento
    <RoutePrefix("api/v{version:apiVersion}/ProcessoPagamento")>
    Partial Public Class ProcessoPagamentoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Instance field; Web API builds a new controller per request, so nothing stored here
        ''' survives between requests.
        ''' </summary>
        Dim MensagemNFe As String

        ''' <summary>
        ''' Lists the payment processes matching company/work, period, department, value range and
        ''' the two display flags, passing the authenticated login as the first argument and
        ''' returning the recordset as a JSON DataSet.
        ''' </summary>
        <Route("ConsultarProcessosPagamento")>
        Public Function ConsultarProcessosPagamento(request As ConsultarProcessosPagamentoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim recordSet As New UAUADODB.Recordset

            Try
                ' The login comes from the authenticated identity, never from the request body.
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(GerProcessoPagamento.ConsultarProcessosPagamento(usuario, request.empresa_obra, request.periodo_inicio, request.periodo_fim, request.mostrar_processosassistente_pagamento, request.mostrarprocessospagamento_a_aprovar, request.codigo_departamento, request.valor_inicial, request.valor_final)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the value range suggested for the authenticated user's queries, serialized by Ok
        ''' exactly as the business object returns it.
        ''' </summary>
        <Route("ConsultarFaixaValorUsuario")>
        Public Function ConsultarFaixaValorUsuario() As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim recordSet As New UAUADODB.Recordset

            Try
                Return Ok(GerProcessoPagamento.SugereFaixaValorConsulta(AutenticadorHandler.UsuarioAutenticado()))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Approves or rejects a batch of parcels one by one and answers only with the items that
        ''' could not be processed, each with its message; an empty list means every item went
        ''' through. An exception anywhere stops the loop and yields a server error instead of the
        ''' partial list.
        ''' </summary>
        <Route("AlterarProcessoPagamentoV")>
        Public Function AlterarProcessoPagamentoV(request As AlterarProcessoPagamentoVRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim usuarioLogado As String
            Dim processosNaoConfirmados As New List(Of retornoProcQueNaoForamConfirmados)

            Try
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado()

                ' A missing list makes For Each throw, which the Catch turns into a server error.
                For Each processo In request.processospagamentos_a_aprovar
                    Dim permissao As EnumPermissaoUAU
                    ' The permission checked depends on the action: approving needs Inclusao,
                    ' rejecting needs Exclusao; e.g. confirmarAprovacaoValue = False checks
                    ' Exclusao.
                    If processo.confirmarAprovacaoValue = True Then
                        permissao = EnumPermissaoUAU.Inclusao
                    Else
                        permissao = EnumPermissaoUAU.Exclusao
                    End If

                    ' First gate is the value-based permission for the process and its department;
                    ' when it fails the item skips all parcel work and goes to the failure list.
                    If GerProcessoPagamento.ValidarPermissaoDvqValor(usuarioLogado, processo.codigoEmpresaValue, processo.codigoObraValue, processo.numeroProcessoValue, permissao, processo.codigoDepartamentoValue) Then
                        ' The result of the parcel-level check is read through
                        ' MensagemDeValidacao, where an empty string means it passed.
                        Call GerProcessoPagamento.ValidarPermissaoDvqValorParcela(usuarioLogado, processo.codigoEmpresaValue, processo.codigoObraValue, processo.numeroProcessoValue, processo.numeroParcelaValue)

                        ' Approval or rejection runs only when the parcel check left no message.
                        If GerProcessoPagamento.MensagemDeValidacao.Equals("") Then
                            If processo.confirmarAprovacaoValue = True Then
                                Call GerProcessoPagamento.AprovarPermissaoDvqValor(usuarioLogado, processo.codigoEmpresaValue, processo.codigoObraValue, processo.numeroProcessoValue, processo.numeroParcelaValue)
                            Else
                                Call GerProcessoPagamento.DesaprovarPermissaoDvqValor(usuarioLogado, processo.codigoEmpresaValue, processo.codigoObraValue, processo.numeroProcessoValue, processo.numeroParcelaValue)
                            End If
                        End If

                        ' Checked again after approving or rejecting, so a message raised by those
                        ' calls also lands in the failure list.
                        If Not GerProcessoPagamento.MensagemDeValidacao.Equals("") Then
                            ' The failure entry carries company, work and process but not the
                            ' parcel number, so two failed parcels of one process differ only by
                            ' their message.
                            Dim retornoProcQueNãoForamConfirmados = New retornoProcQueNaoForamConfirmados
                            retornoProcQueNãoForamConfirmados.codigoEmpresaValue = processo.codigoEmpresaValue
                            retornoProcQueNãoForamConfirmados.codigoObraValue = processo.codigoObraValue
                            retornoProcQueNãoForamConfirmados.numeroProcessoValue = processo.numeroProcessoValue
                            retornoProcQueNãoForamConfirmados.mensagemInconsistencia = GerProcessoPagamento.MensagemDeValidacao

                            processosNaoConfirmados.Add(retornoProcQueNãoForamConfirmados)
                        End If
                    Else
                        ' Same entry shape as above, built when the value-permission gate rejects
                        ' the item.
                        Dim retornoProcQueNãoForamConfirmados = New retornoProcQueNaoForamConfirmados
                        retornoProcQueNãoForamConfirmados.codigoEmpresaValue = processo.codigoEmpresaValue
                        retornoProcQueNãoForamConfirmados.codigoObraValue = processo.codigoObraValue
                        retornoProcQueNãoForamConfirmados.numeroProcessoValue = processo.numeroProcessoValue
                        retornoProcQueNãoForamConfirmados.mensagemInconsistencia = GerProcessoPagamento.MensagemDeValidacao

                        processosNaoConfirmados.Add(retornoProcQueNãoForamConfirmados)
                    End If
                Next

                ' Returned with 200 even when some or all items failed; callers must inspect the
                ' list.
                Return Ok(processosNaoConfirmados)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the items of one process with two extra columns: the process number copied from
        ''' the request and a description computed per row. Unlike most actions here it has no
        ''' Try/Catch, so exceptions reach the Web API pipeline rather than ResponseHandler.
        ''' </summary>
        <Route("ConsultarItensProcessosPagamento")>
        Public Function ConsultarItensProcessosPagamento(request As ConsultarItensProcessosPagamentoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim recordset As New UAUADODB.Recordset
            Dim dsReturn As New DataSet
            Dim DadosProc As Talledex.UAU.Repositorio.Dados_Proc = New Talledex.UAU.Repositorio.Dados_Proc

            dsReturn = MetodosGerais.RetornaDataSet(GerProcessoPagamento.ConsultarItensProcessosPagamento(request.codigo_empresa, request.codigo_obra, request.numero_processo))
            ' Columns.Add with only a name creates String columns; they must exist before the loop
            ' assigns them per row.
            dsReturn.Tables(0).Columns.Add("Num_proc")
            dsReturn.Tables(0).Columns.Add("Descricao")

            ' The process header is loaded once so its TipoDoc_Proc can feed every row's
            ' description; the company code is narrowed to Short for the key.
            DadosProc.LoadByPrimaryKey(CType(request.codigo_empresa, Short), request.numero_processo, request.codigo_obra)

            For Each row As DataRow In dsReturn.Tables(0).Rows
                row("Num_proc") = request.numero_processo
                ' The description uses the row's own company, work, process and input code plus
                ' the request's contract and the header's document type; CInt/CStr throw if any of
                ' those row fields is DBNull.
                row("Descricao") = GerProcessoPagamento.ConsultarDescricaoItensProcesso(CInt(row("Empresa_Item")), CStr(row("ObraProc_Item")), CInt(row("NumProc_Item")), CStr(row("CodInsProc_Item")), request.codigo_contrato, DadosProc.TipoDoc_Proc, 0)
            Next

            Return RetornaDataSetJson(dsReturn)
        End Function

        ''' <summary>
        ''' Updates the observation of one parcel for the authenticated user and returns whatever
        ''' the business call returns.
        ''' </summary>
        <Route("AlterarProcessoPagamentoObservacao")>
        Public Function AlterarProcessoPagamentoObservacao(request As AlterarProcessoPagamentoObservacaoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As New GerProcessoPagamento

            Try
                Return Ok(GerProcessoPagamento.AlterarProcessoPagamentoObservacao(AutenticadorHandler.UsuarioAutenticado(), request.codigo_empresa, request.codigo_obra, request.numero_processo, request.numero_parcela, request.observacao))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Lists every department; the table's DefaultView is what gets converted to the DataSet.
        ''' </summary>
        <Route("ConsultarTodosDepartamentos")>
        Public Function ConsultarTodosDepartamentos() As System.Web.Http.IHttpActionResult
            Dim GerDepartamento As New GerDepartamento
            Dim rs As New UAUADODB.Recordset
            Dim ds As New DataSet

            Try
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(GerDepartamento.ConsultarTodosDepartamentos().DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Lists only the departments linked to the authenticated user.
        ''' </summary>
        <Route("ConsultarDepartamentosUsuario")>
        Public Function ConsultarDepartamentosUsuario() As System.Web.Http.IHttpActionResult
            Dim GerDepartamento As New GerDepartamento
            Dim rs As New UAUADODB.Recordset
            Dim ds As New DataSet

            Try
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(GerDepartamento.ConsultaDepartamentosPorUsuario(AutenticadorHandler.UsuarioAutenticado()).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Moves a process to another department on behalf of the authenticated user.
        ''' </summary>
        <Route("AlterarProcessoPagamentoDepartamento")>
        Public Function AlterarProcessoPagamentoDepartamento(request As AlterarProcessoPagamentoDepartamentoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As New GerProcessoPagamento

            Try
                Return Ok(GerProcessoPagamento.AlterarProcessoPagamentoDepartamento(AutenticadorHandler.UsuarioAutenticado(), request.codigo_empresa, request.codigo_obra, request.numero_processo, request.codigo_departamento))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the approval data of one process parcel; process and parcel numbers are passed
        ''' as strings and the last argument as Nothing. There is no Try/Catch, so failures are not
        ''' routed through ResponseHandler.
        ''' </summary>
        <Route("ConsultarAprovacaoEmissao")>
        Public Function ConsultarAprovacaoEmissao(request As ConsultarAprovacaoEmissaoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim be As Talledex.UAU.DAL.BusinessEntity
            Dim ds As DataSet = New DataSet

            be = GerProcessoPagamento.ConsultaAprovacaoProcessoPagamento(request.empresa, request.obra, CStr(request.numero_processo), CStr(request.numero_parcela), Nothing)
            ds = be.GetDataSet

            Return RetornaDataSetJson(ds)
        End Function

        ''' <summary>
        ''' Summarized list of processes awaiting issue, limited by request.limit and filtered by
        ''' the request's where clause, company and work.
        ''' </summary>
        <Route("ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObra")>
        Public Function ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObra(request As ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObraRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As GerProcessoPagamento
            Dim rs As UAUADODB.Recordset
            Dim ds As DataSet

            Try
                GerProcessoPagamento = New GerProcessoPagamento
                ds = New DataSet

                rs = GerProcessoPagamento.ConsultarProcEmissaoResumido(AutenticadorHandler.UsuarioAutenticado(), request.limit, request.where_clausule, request.empresa, request.obra)
                ds = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(rs)

                Return RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Count of summarized processes for the authenticated user; only the login is passed on.
        ''' </summary>
        <Route("ContaProcessoEmissaoPagamentoResumido")>
        Public Function ContaProcessoEmissaoPagamentoResumido(request As ContaProcessoEmissaoPagamentoResumidoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As GerProcessoPagamento
            Dim rs As UAUADODB.Recordset
            Dim ds As DataSet

            Try
                GerProcessoPagamento = New GerProcessoPagamento
                ds = New DataSet

                rs = GerProcessoPagamento.ContaProcEmissaoResumido(AutenticadorHandler.UsuarioAutenticado())
                ds = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(rs)

                Return RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Same count, grouped per work by the business call.
        ''' </summary>
        <Route("ContaProcessoEmissaoPagamentoPorObra")>
        Public Function ContaProcessoEmissaoPagamentoPorObra(request As ContaProcessoEmissaoPagamentoPorObraRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As GerProcessoPagamento
            Dim rs As UAUADODB.Recordset
            Dim ds As DataSet

            Try
                GerProcessoPagamento = New GerProcessoPagamento
                ds = New DataSet

                rs = GerProcessoPagamento.ContarProcessoEmissaoResumidoAgrupadoPorObra(AutenticadorHandler.UsuarioAutenticado())
                ds = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(rs)

                Return RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Runs only the approval validation and reports its ResultadoExecucao.
        ''' </summary>
        <Route("ValidarAprovacaoProcesso")>
        Public Function ValidarAprovacaoProcesso(request As ValidarAprovacaoProcessoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As GerProcessoPagamento
            Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao

            Try
                GerProcessoPagamento = New GerProcessoPagamento()
                resultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao()
                resultadoExecucao = GerProcessoPagamento.ValidarAprovacaoProcesso(request.cod_empresa, request.cod_obra, request.numero_processo, request.numero_parcela, request.tipo_processo, request.login_usuario, request.aprovar_processo)

                Return ResponseHandler.OkResultadoExecusao(resultadoExecucao, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Validates first and approves only when validation succeeds; on failure the validation
        ''' result, with its messages, is what the caller receives.
        ''' </summary>
        <Route("AprovarProcesso")>
        Public Function AprovarProcesso(request As AprovarProcessoRequest) As System.Web.Http.IHttpActionResult
            Dim GerProcessoPagamento As GerProcessoPagamento
            Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao

            Try
                GerProcessoPagamento = New GerProcessoPagamento()
                resultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao()
                ' Same validation as ValidarAprovacaoProcesso, with tipo_processo converted by
                ' CInt.
                resultadoExecucao = GerProcessoPagamento.ValidarAprovacaoProcesso(request.cod_empresa, request.cod_obra, request.numero_processo, request.numero_parcela, CInt(request.tipo_processo), request.login_usuario, request.aprovaro_processo)

                If resultadoExecucao.Sucesso = True Then
                    ' The approval call overwrites resultadoExecucao, so on this path the response
                    ' reflects the approval outcome, not the validation.
                    resultadoExecucao = GerProcessoPagamento.AprovarProcesso(request.cod_empresa, request.cod_obra, request.numero_processo, request.numero_parcela, CInt(request.tipo_processo), request.aprovaro_processo, request.login_usuario, False)
                End If

                Return ResponseHandler.OkResultadoExecusao(resultadoExecucao, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Validates XML against the single payment-process XSD, with an empty namespace, and
        ''' collects every schema error into one message on resultadoValidacao. The caller must pass
        ''' a non-null ResultadoExecucao because its fields are written directly.
        ''' </summary>
        Private Function ValidarXMLIntegracaoProcPagamento(xml As String, ByRef resultadoValidacao As Talledex.UAU.Comp.ResultadoExecucao) As Boolean
            Try
                Dim validadorXML As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLValidador
                Dim arqXSDContrato As String() = {Talledex.UAU.Obras.ImportaDados.ConverteXSDparaProcessoPagamento.RetornarSchemaXSDProcPagamento()}
                Dim namespacess As String() = {""}
                Dim sbMensagens As New System.Text.StringBuilder

                ' Set to True first because the object is ByRef and may arrive with an earlier
                ' state; only errors found below switch it to False.
                resultadoValidacao.Sucesso = True

                ValidarXMLIntegracaoProcPagamento = validadorXML.ValidarXML(xml, arqXSDContrato, namespacess)
                If validadorXML.ErrosValidacaoCount > 0 Then
                    sbMensagens.AppendLine("Existem informações que não estão de acordo com o arquivo XSD do processo de pagamento. Por favor, verfique: " + Environment.NewLine)
                    sbMensagens.AppendLine()

                    ' Each validator error is appended on its own line followed by a blank line;
                    ' with zero errors this block is skipped.
                    For i As Int16 = 0 To validadorXML.ErrosValidacaoCount - 1 Step 1
                        sbMensagens.AppendLine(validadorXML.Erros(i))
                        sbMensagens.AppendLine()
                    Next
                End If

                ' In Visual Basic a string compared with Nothing is compared with the empty
                ' string, so this is true only when the header and errors above were appended.
                If sbMensagens.ToString() <> Nothing Then
                    Call resultadoValidacao.AddMensagem(sbMensagens.ToString())
                    resultadoValidacao.Sucesso = False
                End If

                ' The returned flag is the validation outcome from resultadoValidacao, overriding
                ' the value assigned from ValidarXML.
                Return resultadoValidacao.Sucesso
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Deserializes XML into ClasseDeRetorno, which is ByRef and receives the built object. The
        ''' return value is the serializer's own flag, while retornoValidacao.Sucesso turns False
        ''' only when the serializer hands back an exception, whose message is added.
        ''' </summary>
        Private Function DeserializarXMLProcPagamento(xml As String, ByRef ClasseDeRetorno As Object, ByRef retornoValidacao As Talledex.UAU.Comp.ResultadoExecucao) As Boolean
            Try
                Dim SerializadorXML As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador
                Dim exceptionDeserializacao As Exception = Nothing
                Dim Sucesso As Boolean = False

                retornoValidacao.Sucesso = True
                Sucesso = SerializadorXML.Deserializar(xml, ClasseDeRetorno, exceptionDeserializacao)

                If exceptionDeserializacao IsNot Nothing Then
                    Call retornoValidacao.AddMensagem(exceptionDeserializacao.Message.ToString())
                    retornoValidacao.Sucesso = False
                End If

                Return Sucesso
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each record from the current cursor position to EOF into a DVQParcelas. RecordCount
        ''' serves only as the list's initial capacity.
        ''' </summary>
        Private Function PreencherListaDVQParcelas(ByVal recordset As UAUADODB.Recordset) As List(Of DVQParcelas)
            Dim parcelas As List(Of DVQParcelas)
            Dim parcela As DVQParcelas

            Try
                parcelas = New List(Of DVQParcelas)(recordset.RecordCount)

                Do While Not recordset.EOF
                    parcela = New DVQParcelas
                    parcela.numero_processo = CType(recordset.Fields("Num_proc").Value, Int32)
                    parcela.numero_parcela = CType(recordset.Fields("NumParc_proc").Value, Int32)

                    ' A letter present in Conf_proc marks that stage "A", absent marks it "D";
                    ' e.g. Conf_proc "DQ" gives status_d A, status_q A, status_v D.
                    If recordset.Fields("Conf_proc").Value.ToString().Contains("D") Then
                        parcela.status_d = "A"
                    Else
                        parcela.status_d = "D"
                    End If

                    If recordset.Fields("Conf_proc").Value.ToString().Contains("Q") Then
                        parcela.status_q = "A"
                    Else
                        parcela.status_q = "D"
                    End If

                    If recordset.Fields("Conf_proc").Value.ToString().Contains("V") Then
                        parcela.status_v = "A"
                    Else
                        parcela.status_v = "D"
                    End If

                    ' ValPagar feeds both valor_total and valor_parcela below, so the two always
                    ' match.
                    parcela.valor_total = CType(recordset.Fields("ValPagar").Value, Double)
                    parcela.nome_empresa = CType(recordset.Fields("Desc_emp").Value, String)
                    parcela.codigo_empresa = CType(recordset.Fields("Empresa_proc").Value, Int32)
                    parcela.codigo_obra = CType(recordset.Fields("Obra_proc").Value, String)
                    parcela.nome_obra = CType(recordset.Fields("Descr_obr").Value, String)
                    ' DBNull becomes 0 for the advance and document type; the other fields are
                    ' cast directly and throw on DBNull.
                    parcela.adiantamento_parcela = CType(IIf(IsDBNull(recordset.Fields("Adiantamento_ProcPar").Value), 0, recordset.Fields("Adiantamento_ProcPar").Value), Int32)
                    parcela.tipo_DocProcesso = CType(IIf(IsDBNull(recordset.Fields("TipoDoc_Proc").Value), 0, recordset.Fields("TipoDoc_Proc").Value), Int32)
                    parcela.valor_parcela = CType(recordset.Fields("ValPagar").Value, Double)

                    parcelas.Add(parcela)

                    ' Without MoveNext the loop would never reach EOF.
                    recordset.MoveNext()
                Loop

                Return parcelas
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
