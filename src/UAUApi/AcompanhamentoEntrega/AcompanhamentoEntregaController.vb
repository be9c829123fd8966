' Web API controller for the delivery-tracking screen: each action creates a fresh manager object,
' passes it the request fields and replies with Ok, JSON built from a dataset, or a server error
' for any exception. Most actions only read or validate. ConfirmarAcompanhamentoEntrega is the one
' that uses the thread's DAL.TransactionMgr. It builds the tracked-item list from JSON, begins a
' transaction, updates the process, then commits or rolls back. After a commit it may reuse
' discarded order quantities. InserirFVM inserts or updates material-control records row by row,
' and several actions take the caller's identity from UsuarioAutenticado.
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos
Imports UAUApi.Models.AcompanhamentoEntrega
Imports UAUApi.AutenticadorHandler
Imports System.Web.Http.Description
Imports Newtonsoft

Namespace AcompanhamentoEntrega
    ''' <summary>
    ''' Every action route below is appended to this prefix, so each URL carries the API version
    ''' segment before the controller name.
    ''' </summary>
    <System.Web.Http.RoutePrefix("api/v{version:apiVersion}/AcompanhamentoEntrega")>
    Public Class AcompanhamentoEntregaController
        Inherits System.Web.Http.ApiController


        <Route("ConsultarDadosProcessoAcompanhamento")>
        Function ConsultarDadosProcessoAcompanhamento(request As ConsultarDadosProcessoAcompanhamentoRequest) As IHttpActionResult

            Dim dadosProc As New Dados_Proc

            Dim gerAcompEntrega As New GerAcompEntrega
            Try
                ' The user is resolved inside the Try, so a failed identity lookup also ends as a
                ' server error.
                Dim usuario As String = UsuarioAutenticado()
                ' Passes the requested company/work pairs with fixed flag, text and number
                ' arguments plus the caller; the whole returned dataset, every table, becomes the
                ' JSON reply.
                Dim list As Dados_Proc = gerAcompEntrega.ConsultarDadosEntrega(request.empresas_obras, False, False, "", 0, usuario)
                Return Utilitarios.RetornaDataSetJson(list.GetDataSet)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarItensProcessoEntrega")>
        Function ConsultarItensProcessoEntrega(request As ConsultarItensProcessoEntregaRequest) As IHttpActionResult

            Dim itemProc As New Itens_Proc

            Dim gerAcompEntrega As New GerAcompEntrega
            Try


                ' Looks up the items of one process identified by company, work and process
                ' number, and serializes every table of the resulting dataset.
                Dim colecao As DAL.BusinessEntity = gerAcompEntrega.ConsultarItensProcessoEntrega(request.empresa, request.obra, request.processo)

                Return Utilitarios.RetornaDataSetJson(colecao.GetDataSet)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("AlterarObsOrdemCompra")>
        Function AlterarObsOrdemCompra(request As AlterarObsOrdemCompraRequest) As IHttpActionResult

            Dim gerOrdemCompra As New GerOrdemCompra
            Try


                ' The order number is narrowed to Short, so a value outside -32768..32767, such as
                ' 40000, throws OverflowException and is answered as a server error.
                Dim retorno = gerOrdemCompra.AlterarObservacaoOC(request.empresa, request.obra, CShort(request.ordem_compra), request.observacoes, request.condicoes_entrega, request.condicoes_pagamento)
                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("AlterarStatusAdiantamento")>
        Function AlterarStatusAdiantamento(request As AlterarStatusAdiantamentoRequest) As IHttpActionResult

            Dim gerProcessoPagamento As New GerProcessoPagamento

            Try

                ' Process number is narrowed to Short and the advance flag to Byte; a numeric
                ' advance value outside 0..255, such as -1, throws and becomes a server error.
                Return Ok(gerProcessoPagamento.AlterarDadosProcParam(request.empresa, request.obra, CShort(request.numero_processo), CByte(request.antecipado)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarDadosObservacoesOrdemCompra")>
        Function ConsultarDadosObservacoesOrdemCompra(request As ConsultarDadosObservacoesOrdemCompraRequest) As IHttpActionResult

            Dim ordemCompra As New OrdemCompra

            Dim gerAcompEntrega As New GerAcompEntrega
            Try


                ' Keyed by company, work and num_processo; the full dataset is returned as JSON.
                Dim colecao As DAL.BusinessEntity = gerAcompEntrega.ConsultarObservacoesOrdemCompra(request.empresa, request.obra, request.num_processo)

                Return Utilitarios.RetornaDataSetJson(colecao.GetDataSet)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ValidarVoltarProcessoNaoAntecipado")>
        Function ValidarVoltarProcessoNaoAntecipado(request As ValidarVoltarProcessoNaoAntecipadoRequest) As IHttpActionResult
            Dim gerAcompEntrega As New GerAcompEntrega
            Try

                ' The validation result is passed to Ok unchanged, whatever type it has.
                Dim retorno = gerAcompEntrega.ValidarVoltarProcessoNaoAntecipado(request.empresa, request.obra, request.num_processo)
                Return Ok(retorno)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ValidarPercToleranciaObra")>
        Function ValidarPercToleranciaObra(request As ValidarPercToleranciaObraRequest) As IHttpActionResult

            Dim gerAcompEntrega As New GerAcompEntrega
            Dim retorno As ResultadoExecucao
            Try

                Dim usuario As String = UsuarioAutenticado()

                ' The tolerance check receives the value type, percentage, original and delivered
                ' values, company, work and caller.
                retorno = gerAcompEntrega.ValidarPercToleranciaObra(request.tipo_valor, request.porc_tolerancia, request.valor_original, request.valor_entrega, request.empresa, request.obra, usuario)

                ' Only the message text is sent back, not the Sucesso flag, so callers read the
                ' outcome from the message alone.
                Return Ok(retorno.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConfirmarAcompanhamentoEntrega")>
        Function ConfirmarAcompanhamentoEntrega(request As ConfirmarAcompanhamentoEntregaRequest) As IHttpActionResult
            ' Declared as Object so Count, For Each and the string indexer below are late-bound
            ' against whatever Json.NET produced (a JArray for a JSON array).
            Dim listaitens As Object
            Dim gerAcompEntrega As New GerAcompEntrega
            Dim resExecucao As New ResultadoExecucao
            Dim retorno As String = ""
            Dim usuario As String
            Dim itenProc As New Itens_ProcInfo
            Dim item As New ItemAcompanhado
            Dim ListaItensAcompanhados As New ItensAcompanhados
            Dim gerConfiguracoes As New GerConfiguracoesUAU
            Dim configUsuario As New ConfigUsuarios
            Dim apropriacaoDataPagamento As New ApropriacaoDataPagamento
            Dim moedaAtiva As String
            Dim mgr As DAL.TransactionMgr
            Dim numproc As Long = 0
            Dim transacaoAberta As Boolean = False

            ' The manager is taken before the Try so the Catch can reach it; no transaction is
            ' open until the item list and currency are ready.
            mgr = DAL.TransactionMgr.ThreadTransactionMgr

            Try
                ' A JSON "null" gives Nothing and an empty array gives Count 0; in both cases
                ' nothing is written and the reply is an empty string.
                listaitens = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Object)(request.listaitensacompanhados_json)
                If listaitens IsNot Nothing AndAlso listaitens.Count > 0 Then

                    For Each itemlista In listaitens

                        ' Fields are read by exact key names; the Json.NET object indexer matches
                        ' keys case-sensitively and yields Nothing for a missing key.
                        itenProc = gerAcompEntrega.PreencheItens_ProcInfo(itemlista("empresa_est"), itemlista("obra_Est"), itemlista("numProc_Est"), itemlista("codInsProc_Item"), itemlista("numCotProc_Item"), itemlista("qtde_Est"), itemlista("valorOriginal"), itemlista("codigo_Cger"), itemlista("unidProc_item"), itemlista("valDiferenca_Item"), itemlista("subTotal"), itemlista("totalSaldo"))

                        ' Passes the balance quantity, unit value, the negation of
                        ' descartarRestante and the request's new delivery date, and gets back one
                        ' tracked item.
                        item = gerAcompEntrega.RetornaItensAcompEntrega(itenProc, itemlista("qtdeSaldo"), itemlista("valUnitProc_item"), Not itemlista("descartarRestante"), request.novadata_entrega)

                        ListaItensAcompanhados.AdicionarListaAcomp(item)

                    Next

                    ' The caller is resolved only after all items were built, and is used for the
                    ' currency setting, the update and the later reuse step.
                    usuario = UsuarioAutenticado()

                    ' The per-user setting "WMoedaAtiva" decides which currency the update is
                    ' stored with.
                    configUsuario = gerConfiguracoes.ConsultarConfigUsuariosPorChave("WMoedaAtiva", usuario)

                    If configUsuario.RowCount > 0 Then
                        '09/03/2010  - trecho acrescentado para utilizar a moeda ativa na cotação, anterior era retornado R$
                        ' agora deve retornar U$, pois o moeda ativa esta configurada como U$
                        moedaAtiva = configUsuario.Valor_cfg
                        ' Fim
                    Else
                        ' Fallback currency when the user has no such setting row.
                        moedaAtiva = "R$"
                    End If

                    ' The flag records an open transaction so the Catch rolls back only while one
                    ' is pending.
                    mgr.BeginTransaction()
                    transacaoAberta = True

                    ' The process number is kept so the post-commit lookup uses the same key as
                    ' the update.
                    numproc = request.num_processo
                    ' All items go through one call inside the transaction, so either the whole
                    ' update commits or all of it rolls back.
                    resExecucao = gerAcompEntrega.AtualizarProcessoEntrega(request.empresa, request.obra, request.num_processo,
                                                               usuario, moedaAtiva, ListaItensAcompanhados,
                                                                                True)

                    ' Commit happens only on Sucesso; the flag is cleared at once so a later
                    ' exception does not try to roll back a committed transaction.
                    If resExecucao.Sucesso = True Then
                        mgr.CommitTransaction()
                        transacaoAberta = False

                        ' This step runs after the commit and outside any transaction: if it
                        ' throws, the Catch skips the rollback because transacaoAberta is False,
                        ' the entrega update stays saved and the client still gets a server error.
                        Dim parConfGeral = gerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WReaproveitarSaldoPedidos")
                        ' The comparison ignores case, so "sim", "Sim" and "SIM" all enable the
                        ' reuse.
                        If parConfGeral.ToUpper() = "SIM" Then
                            Dim gerItensSimuladosConf As New GerItensSimuladosConf

                            Dim gerProc As New GerProcessoPagamento

                            Dim dProc As New Dados_Proc
                            dProc = gerProc.ConsultarDadosProcessoPorChave(request.empresa, request.obra, numproc)
                            ' Reuse only applies when the process is linked to a quotation, i.e.
                            ' its NumCot_Proc is above zero; it passes that quotation and the
                            ' process's purchase order.
                            If dProc.NumCot_Proc > 0 Then
                                gerItensSimuladosConf.ReaproveitarQuantidadePedidoDescartada(request.empresa, request.obra, dProc.NumCot_Proc, dProc.OrdemCompra_Proc, usuario, 0)
                            End If
                        End If

                    Else
                        ' A blank message is replaced so the reply always explains a failed
                        ' update.
                        If resExecucao.Mensagem.Trim = "" Then resExecucao.Mensagem = "Houve um erro na atualização do processo de entrega."
                        mgr.RollbackTransaction()
                        transacaoAberta = False
                    End If

                    ' Reply text is the Boolean rendered as "True" or "False", then " | ", then
                    ' the message, e.g. "False | Houve um erro na atualização do processo de
                    ' entrega.".
                    retorno = resExecucao.Sucesso & " | " & resExecucao.Mensagem.ToString

                End If

                ' When the item list was empty, retorno is still "" and an empty Ok is returned.
                Return Ok(retorno.ToString)
            Catch ex As Exception
                ' Rolls back only a transaction begun above and not yet committed or rolled back.
                If transacaoAberta Then mgr.RollbackTransaction()
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificarProcessoAlmoxarifadoCentral")>
        Function VerificarProcessoAlmoxarifadoCentral(request As VerificarProcessoAlmoxarifadoCentralRequest) As IHttpActionResult
            Dim gerAlmoxCentral As New GerAlmoxCentral
            Dim transfAlmoxCentralInfo As New TransfAlmoxCentralInfo
            Dim resultado As Boolean
            Try
                ' Only company, work and process number are filled in; they are the key the check
                ' uses.
                transfAlmoxCentralInfo.Empresa_ItemAlmC = request.empresa
                transfAlmoxCentralInfo.ObraProc_ItemAlmC = request.obra
                transfAlmoxCentralInfo.NumProc_ItemAlmC = request.numero_processo

                ' Just the Sucesso flag of the check is sent back; its message is dropped.
                resultado = gerAlmoxCentral.VerificarProcessoAlmoxarifadoCentral(transfAlmoxCentralInfo).Sucesso

                Return Ok(resultado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificarQuantidadeContratosProcessoEstaComoAdiantamento")>
        Function VerificarQuantidadeContratosProcessoEstaComoAdiantamento(request As VerificarQuantidadeContratosProcessoEstaComoAdiantamentoRequest) As IHttpActionResult
            Dim gerContratos As New GerContratos

            Try
                Dim list As Contratos_CSiColecao = gerContratos.ConsultarContratosAdContSiPorProcesso(request.empresa, request.obra, request.numero_processo)
                ' The reply is the number of contracts found for the process, 0 when none.
                Return Ok(list.RowCount)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificarSeProcessoPossuiAcrescimosOuDescontos")>
        Function VerificarSeProcessoPossuiAcrescimosOuDescontos(request As VerificarSeProcessoPossuiAcrescimosOuDescontosRequest) As IHttpActionResult
            Dim gerProcessoPagamento As New GerProcessoPagamento

            Try
                Return Ok(gerProcessoPagamento.VerificarSeProcessoPossuiAcrescimosOuDescontos(request.empresa, request.obra, request.numero_processo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificarQtdeProcessosFEstoqueParaOC")>
        Function VerificarQtdeProcessosFEstoqueParaOC(request As VerificarQtdeProcessosFEstoqueParaOCRequest) As IHttpActionResult
            Dim gerEstoque As New GerEstoque

            Try
                Return Ok(gerEstoque.VerificarQtdeProcessosFEstoqueParaOC(request.empresa, request.obra, request.numeroo_c))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificarSeExisteNotaFiscal")>
        Function VerificarSeExisteNotaFiscal(request As VerificarSeExisteNotaFiscalRequest) As IHttpActionResult
            Dim gerAcompEntrega As New GerAcompEntrega

            Try
                ' Company and process pass through CDbl then CInt, so numeric text with decimals
                ' is accepted; CInt rounds half to even, e.g. 2.5 becomes 2. The result is
                ' converted to Boolean.
                Return Ok(CBool(gerAcompEntrega.VerificarSeExisteNotaFiscal(CInt(CDbl(request.empresa)), request.obra, CInt(CDbl(request.processo)))))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("InserirNF")>
        Function InserirNF(request As InserirNFRequest) As IHttpActionResult
            Dim resExecucao As New ResultadoExecucao
            Dim gerAcompEntrega As New GerAcompEntrega
            Try
                ' Only a key of exactly 44 characters is accepted; any other length, longer or
                ' shorter, gets the BadRequest below, and a missing key throws and becomes a
                ' server error.
                If request.chaven_fe.Length = 44 Then
                    ' The NF-e key is passed both as first and last argument, and the caller name
                    ' in upper case.
                    resExecucao = gerAcompEntrega.InserirNFXML(request.chaven_fe, request.empresa, request.obra, request.processo,
                                                                              UsuarioAutenticado.ToUpper, request.chaven_fe)

                    ' An unsuccessful result of InserirNFXML is answered as a bad request with its
                    ' message; otherwise the reply is an empty Ok.
                    If Not resExecucao.Sucesso Then Return ResponseHandler.BadRequest(resExecucao.Mensagem)
                    Return Ok("")
                Else
                    ' Reached for any key length other than 44.
                    Return ResponseHandler.BadRequest("A chave NFe não pode ser menor que 44 caracteres")
                End If
            Catch ex As Exception
                resExecucao.Mensagem = ex.Message
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarDadosPessoa")>
        Function ConsultarDadosPessoa(request As ConsultarDadosPessoaRequest) As IHttpActionResult

            Dim gerPessoas As New GerPessoas
            Try


                Dim colecao As DAL.BusinessEntity = gerPessoas.ConsultarPessoasAtivas(request.criterio)

                ' Only the first table of the dataset is serialized here, unlike the actions that
                ' send the whole dataset.
                Return Utilitarios.RetornaDataTableJson(colecao.GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ValidarFvmCadastrada")>
        Function ValidarFvmCadastrada(request As ValidarFvmCadastradaRequest) As IHttpActionResult


            Dim gerAcompEntrega As New GerAcompEntrega
            Try


                ' Checks by company, work and origin and passes the result to Ok as it comes.
                Dim retorno = gerAcompEntrega.ValidarFvmCadastrada(request.empresa, request.obra, request.origem)
                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("BuscarCriterioDeVerificacao")>
        Function BuscarCriterioDeVerificacao(request As BuscarCriterioDeVerificacaoRequest) As IHttpActionResult

            Dim gerAcompEntrega As New GerAcompEntrega
            Try

                ' Lookup keyed only by the input (insumo) code.
                Dim retorno = gerAcompEntrega.BuscarCriterioDeVerificacao(request.insumo)
                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificarQuestionarioFvm")>
        Function VerificarQuestionarioFvm(request As VerificarQuestionarioFvmRequest) As IHttpActionResult

            Dim gerAcompEntrega As New GerAcompEntrega
            Try

                ' Checks the questionnaire given by its identifier; the result is returned
                ' unchanged.
                Dim retorno = gerAcompEntrega.VerificarQuestionarioFvm(request.identificador)
                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarFVMPorOrigem")>
        Function ConsultarFVMPorOrigem(request As ConsultarFVMPorOrigemRequest) As IHttpActionResult
            Dim gerFVM As New GerFVM
            Try
                Dim result = gerFVM.ConsultarFVMPorOrigem(request.empresa, request.obra, request.origem)
                ' Only the first table of the result is returned as JSON.
                Return Utilitarios.RetornaDataTableJson(result.GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarFvmInsumosSgq")>
        Function ConsultarFvmInsumosSgq(request As ConsultarFvmInsumosSgqRequest) As IHttpActionResult
            Dim gerFVM As New GerFVM
            Try
                Dim result = gerFVM.ConsultarFvmInsumosSgq(request.empresa, request.obra, request.origem)
                Return Utilitarios.RetornaDataTableJson(result.GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarFvmPorChave")>
        Function ConsultarFvmPorChave(request As ConsultarFvmPorChaveRequest) As IHttpActionResult
            Dim gerFVM As New GerFVM
            Try
                ' Company is narrowed to Short, so a value above 32767 throws and becomes a server
                ' error.
                Dim result = gerFVM.ConsultarFvmPorChave(CShort(request.empresa), request.obra, request.insumo, request.num_fvm)
                Return Utilitarios.RetornaDataTableJson(result.GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Shares the request type of ConsultarFvmPorChave but ignores its insumo field, searching
        ''' by company, work and FVM number only.
        ''' </summary>
        <Route("ConsultarFvmPorNumFVM")>
        Function ConsultarFvmPorNumFVM(request As ConsultarFvmPorChaveRequest) As IHttpActionResult
            Dim gerFVM As New GerFVM
            Try
                Dim result = gerFVM.ConsultarFvmPorNumFVM(CShort(request.empresa), request.obra, request.num_fvm)
                Return Utilitarios.RetornaDataTableJson(result.GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("InserirFVM")>
        Function InserirFVM(request As InserirFVMRequest) As IHttpActionResult
            Dim gerFVM As New GerFVM
            Dim insertRegistro As RegistroControleMaterialInfo

            ' Holds the number of the last row handled; an empty table returns 0.
            Dim num As Double = 0
            Try
                ' Rows are saved one at a time with no transaction, so a failure midway keeps the
                ' rows already saved and reports a server error.
                For Each row As DataRow In request.dadosfv_m.Rows

                    insertRegistro = New RegistroControleMaterialInfo
                    insertRegistro.Emp_ContMat = row.Item("Emp_ContMat")
                    insertRegistro.Obra_ContMat = row.Item("Obra_ContMat")
                    insertRegistro.ResRec_ContMat = row.Item("ResRec_ContMat")
                    insertRegistro.Cod_ContMat = row.Item("Cod_ContMat")
                    insertRegistro.CodFornecedor_ContMat = row.Item("CodFornecedor_ContMat")
                    insertRegistro.NotaFiscal_ContMat = row.Item("NotaFiscal_ContMat")
                    ' DateTime.Parse uses the current culture, so the same text can give different
                    ' dates or fail on servers with other settings.
                    insertRegistro.DtRegistro_ContMat = DateTime.Parse(row.Item("DtRegistro_ContMat"))
                    insertRegistro.IdenTLocal_ContMat = row.Item("IdenTLocal_ContMat")
                    insertRegistro.CodResp_ContMat = row.Item("CodResp_ContMat")
                    insertRegistro.Origem_ContMat = row.Item("Origem_ContMat")
                    ' A value of -1 in Aprovado or Anexos leaves that property unassigned instead
                    ' of storing -1.
                    If (CInt(row.Item("Aprovado_ContMat")) <> -1) Then insertRegistro.Aprovado_ContMat = row.Item("Aprovado_ContMat")
                    If (CInt(row.Item("Anexos_ContMat")) <> -1) Then insertRegistro.Anexos_ContMat = row.Item("Anexos_ContMat")
                    ' Every saved record is marked as not delivered and with origin type 1,
                    ' whatever the row holds.
                    insertRegistro.Entregue_ContMat = False
                    insertRegistro.TipoOrigem_ContMat = 1

                    ' A positive Num_ContMat means an existing record: creator and creation date
                    ' come from the row, while the alteration stamp is the caller with today's
                    ' date in the culture's short date pattern.
                    If (row.Item("Num_ContMat") > 0) Then
                        insertRegistro.UsrCad_ContMat = row.Item("UsrCad_ContMat")
                        insertRegistro.DtCad_ContMat = row.Item("DtCad_ContMat")
                        insertRegistro.UsrAlt_ContMat = AutenticadorHandler.UsuarioAutenticado
                        insertRegistro.DtAlt_ContMat = Now.ToString("d")
                        insertRegistro.Num_ContMat = row.Item("Num_ContMat")
                        gerFVM.AlterarFVM(insertRegistro)
                    Else
                        insertRegistro.UsrCad_ContMat = AutenticadorHandler.UsuarioAutenticado
                        insertRegistro.DtCad_ContMat = Now.ToString("d")
                        ' A new number is asked for each new row just before its insert, so
                        ' several new rows in one request get successive numbers as each insert
                        ' lands.
                        insertRegistro.Num_ContMat = gerFVM.ConsultarProximoNumRegistroFVM(insertRegistro.Emp_ContMat, insertRegistro.Obra_ContMat)
                        gerFVM.InserirFVM(insertRegistro)
                    End If
                    ' After each row the record number is kept, so the reply is the number of the
                    ' last row processed.
                    num = insertRegistro.Num_ContMat
                Next
                Return Ok(num)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificarVinculoQuestionarioComMaterial")>
        Function VerificarVinculoQuestionarioComMaterial(request As VerificarVinculoQuestionarioComMaterialRequest) As IHttpActionResult
            Dim gerAcompEntrega As New GerAcompEntrega
            Try
                ' Checks the link between screen name, questionnaire identifier and the linked
                ' input of the record; the result is returned unchanged.
                Return Ok(gerAcompEntrega.VerificarVinculoQuestionarioComMaterial(request.nome_tela, request.identificador_questionario, request.insvinculo_registro))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("FVMeQuestionarioVinculados")>
        Function FVMeQuestionarioVinculados(request As FVMeQuestionarioVinculadosRequest) As IHttpActionResult
            Dim gerFVM As New GerFVM
            Try
                ' Only the Sucesso flag of ExigirFVM for company, work, input and process is
                ' returned.
                Return Ok(gerFVM.ExigirFVM(request.cod_empresa, request.cod_obra, request.cod_insumo, request.num_processo).Sucesso)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class
End Namespace
