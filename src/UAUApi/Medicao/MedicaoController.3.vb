' Serves the measurement routes of MedicaoController: changing and inserting a measurement's
' advances, approval and disapproval checks, deletion inside a thread transaction, and read-only
' queries answered as JSON or plain values. The write routes first call ValidarPemissao and
' ConsultarStatusContratoMedicao, join their messages and answer BadRequest when the text is not
' empty, so only an empty string lets them go on. Business failures come back in a
' ResultadoExecucao, either through OkResultadoExecusao or as BadRequest text, while exceptions
' become ServerError. DesaprovarMedicao and the ValidarDesaprovacaoMedicao route share the private
' overload of the same name.
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports System.Data.SqlClient
Imports Talledex.UAU.Obras
Imports System.Web.Http
Imports Newtonsoft.Json
Imports UAUApi.Models.Medicao

Namespace Medicao
    Partial Public Class MedicaoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Permission type 1 checks the right to change. The advances arrive as a JSON array, each
        ''' element is added to adtoMedicao, and one call to AlterarAdiantamentoMedicao after the
        ''' loop applies the collected list.
        ''' </summary>
        <Route("AlterarAdiantamentoMedicao")>
        Public Function AlterarAdiantamentoMedicao(request As UAUApi.Models.Medicao.AlterarAdiantamentoMedicaoRequest) As IHttpActionResult
            Dim sucesso As ResultadoExecucao
            Dim mensagem As String = ""
            Dim adtoMedicao As MedicaoContrato
            Dim genContrato As GerContratos
            Dim tipoatualizacao As Byte
            Dim codigousuario As String = ""
            Dim valorVinculado As Double

            Try
                sucesso = New ResultadoExecucao
                mensagem = ""
                adtoMedicao = New MedicaoContrato(False, "###,###,###,###,##0.00")
                genContrato = New GerContratos()
                ' The authenticated user is passed with each per-item advance in the contract link
                ' type 2 branch.
                codigousuario = AutenticadorHandler.UsuarioAutenticado()

                mensagem = ValidarPemissao(request.codigo_empresa, request.codigo_obra, 1)
                ' Both messages are appended, so a missing permission and a blocking contract
                ' status can appear together in one BadRequest text.
                mensagem &= ConsultarStatusContratoMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao)

                If mensagem <> "" Then
                    Return ResponseHandler.BadRequest(mensagem, "")
                End If

                ' Any advances the object already holds are cleared before this request's elements
                ' are added.
                adtoMedicao.LimparListaDeAdiantamentos()

                ' Deserializing to Object yields Json.NET tokens, which the loop reads by key
                ' through late binding. A null result or an empty array skips the loop and leaves
                ' tipoatualizacao and valorVinculado at their default of 0.
                Dim arrayAdiantamentos = JsonConvert.DeserializeObject(Of Object)(request.dados_adiantamentosmedicaojson)

                If (arrayAdiantamentos IsNot Nothing AndAlso arrayAdiantamentos.Count > 0) Then

                    For Each item In arrayAdiantamentos

                    ' The link type is queried again for every element. Type 2 takes the per-item
                    ' path with the full set of item keys, and any other type records only
                    ' num_AdCont.
                    If (genContrato.ConsultarTipoVinculoContrato(request.codigo_empresa, request.codigo_contrato) = 2) Then
                        ' For example, vinculado 150 against valorVincOriginal 100 gives
                        ' tipoatualizacao 1 and valorVinculado 50, while 80 against 100 gives 2
                        ' and 20. Equal values fall to the Else branch and give 2 and 0.
                        If (item("vinculado") > item("valorVincOriginal")) Then
                            tipoatualizacao = 1 'medição aumentou
                            valorVinculado = item("vinculado") - item("valorVincOriginal")
                        Else
                            tipoatualizacao = 2 'medição diminuiu
                            valorVinculado = item("valorVincOriginal") - item("vinculado")
                        End If

                        adtoMedicao.AdicionarAdiantamento(request.codigo_empresa, request.codigo_obra, request.codigo_contrato, request.codigo_medicao, item("serv_itens"), item("prod_AdSiMed"), item("contratoPl_AdSiMed"), item("itemPl_AdSiMed"), item("itensCont_Item"), item("comp_AdSiMed"), item("insumoPl_AdSiMed"), item("numAdContSi_AdSiMed"), item("numAdiantVinc_AdSiMed"), item("vinculado"), codigousuario)
                    Else
                        tipoatualizacao = 0
                        ' Outside link type 2 the whole linked value is sent rather than a
                        ' difference, with tipoatualizacao 0.
                        valorVinculado = item("vinculado")
                        adtoMedicao.AdicionarAdiantamento(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao, item("num_AdCont"))
                    End If
                    Next
                End If

                ' tipoatualizacao and valorVinculado are overwritten on every pass of the loop, so
                ' the values computed for the last element are the ones passed here.
                sucesso = adtoMedicao.AlterarAdiantamentoMedicao(tipoatualizacao, valorVinculado)
                If (Not sucesso.Sucesso) Then
                    ' A failure that carries no text of its own gets a generic message, so the
                    ' BadRequest body is never empty.
                    If sucesso.Mensagem = "" Then
                        sucesso.AddMensagem("Houve um erro ao tentar alterar o adiantamento da medição. Tente novamente e caso persista, entre em contato com o suporte.")
                    End If

                    mensagem = sucesso.Mensagem.ToString()
                    Return ResponseHandler.BadRequest(mensagem, "")
                End If

                ' On success mensagem is still the empty string left by the checks, so the Ok body
                ' is an empty string.
                Return Me.Ok(mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Permission type 0 checks the right to include. contrato_vincporitem selects the per-item
        ''' overload, which takes num_proc and tipo_distribuicao. Otherwise the overload that takes
        ''' num_adiantamento is used.
        ''' </summary>
        <Route("InserirAdiantamentoMedicao")>
        Public Function InserirAdiantamentoMedicao(request As UAUApi.Models.Medicao.InserirAdiantamentoMedicaoRequest) As IHttpActionResult
            Dim sucesso As ResultadoExecucao
            Dim mensagem As String = ""
            Dim adtoMedicao As GerAdiantamentoContrato
            Dim codigousuario As String = ""

            Try
                sucesso = New ResultadoExecucao
                mensagem = ""
                adtoMedicao = New GerAdiantamentoContrato()
                codigousuario = AutenticadorHandler.UsuarioAutenticado()
                mensagem = ValidarPemissao(request.codigo_empresa, request.codigo_obra, 0)
                mensagem &= ConsultarStatusContratoMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao)

                If mensagem <> "" Then
                    Return ResponseHandler.BadRequest(mensagem, "")
                End If

                If (request.contrato_vincporitem) Then
                    sucesso = adtoMedicao.AdicionarAdiantamentoMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao, request.num_proc, request.valor_adiant, request.tipo_distribuicao, codigousuario, "###,###,###,###,##0.00", True, 0, "")
                Else
                    sucesso = adtoMedicao.AdicionarAdiantamentoMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao, request.num_adiantamento, request.valor_adiant, "###,###,###,###,##0.00", True)
                End If

                If (Not sucesso.Sucesso) Then
                    If sucesso.Mensagem = "" Then
                        sucesso.AddMensagem("Houve um erro ao tentar inserir o adiantamento da medição. Tente novamente e caso persista, entre em contato com o suporte.")
                    End If

                    mensagem = sucesso.Mensagem.ToString()
                    Return ResponseHandler.BadRequest(mensagem, "")
                End If

                Return Me.Ok(mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        ''' <summary>
        ''' Rota utilizada para buscar o departamento e o cargo associado ao usuário logado
        ''' </summary>
        <Route("BuscarDptoCargoUsr")>
        Public Function BuscarDptoCargoUsr(request As BuscarDptoCargoUsrRequest) As IHttpActionResult
            Dim atendimentos As DataTable = New DataTable()
            Dim msgRetorno As String = ""
            Dim genUsuarios = New GerUsuarios()
            Dim lotacaoUsuario = New Repositorio.UsrLot()
            Try
                ' Only the first table of the data set returned for request.usuario is serialized.
                Return Utilitarios.RetornaDataTableJson(genUsuarios.ConsultarDepartamentosECargosPorUsuario(request.usuario).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, msgRetorno)
            End Try
        End Function

        <Route("verificarMultiplasAprovacoesEmp")>
        Public Function verificarMultiplasAprovacoesEmp(request As verificarMultiplasAprovacoesEmpRequest) As IHttpActionResult
            Dim genMed As GerMedicao = New GerMedicao()
            Dim resultado As ResultadoExecucao = New ResultadoExecucao()
            Try
                ' Sucesso is True only when the count is above one. For example, 2 gives True, and
                ' 1 or 0 gives False.
                resultado.Sucesso = genMed.VerificarMultiplasAprovacaoEmp(request.empresa) > 1
                Return ResponseHandler.OkResultadoExecusao(resultado, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("VerificaAprovacaoUsuario")>
        Public Function VerificaAprovacaoUsuario(request As VerificaAprovacaoUsuarioRequest) As IHttpActionResult
            Dim genMed As GerMedicao = New GerMedicao()
            Dim result As Boolean

            Try
                ' True when at least one approval row exists for this user on the given contract
                ' and measurement.
                result = genMed.ConsultarAprovacaoMedicaoPorUsuario(request.contrato, request.medicao, request.empresa, request.usuario).RowCount > 0

                Return Me.Ok(result)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ValidarDesaprovacaoMedicao")>
        Public Function ValidarDesaprovacaoMedicao(request As ValidarDesaprovacaoMedicaoRequest) As IHttpActionResult
            Try
                ' This call resolves to the private nine-argument overload. Unlike
                ' DesaprovarMedicao, it takes the user and both flags from the request.
                Dim resultInfo = ValidarDesaprovacaoMedicao(request.empresa, request.contrato, request.medicao, request.usuario, request.obra, request.departamento, request.cargo, request.pode_aprovarforasequencia, request.validar_excedentemed)
                Return ResponseHandler.OkResultadoExecusao(resultInfo, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ExcluirDadosMedicao")>
        Public Function ExcluirDadosMedicao(request As ExcluirMedicaoRequest) As IHttpActionResult
            Dim tr As Talledex.UAU.DAL.TransactionMgr = Nothing
            Dim genMedicao As GerMedicaoCOM = New GerMedicaoCOM(GerMedicaoCOM.EnOrigemExclusao.Telas)
            Dim resultInfo As ResultadoExecucao
            Dim codigousuario As String = AutenticadorHandler.UsuarioAutenticado

            ' ThreadTransactionMgr returns the manager for the current thread. The delete runs
            ' between BeginTransaction and either a commit or a rollback.
            tr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr()

            Try
                tr.BeginTransaction()
                resultInfo = genMedicao.ExcluirDadosMedicao(request.Empresa, "", request.Contrato, request.NumeroMedicao, codigousuario)

                ' A refused delete is rolled back but still answered with Ok and the result, so
                ' callers must read Sucesso to tell the outcomes apart.
                If Not resultInfo.Sucesso Then
                    tr.RollbackTransaction()
                    Return Me.Ok(Of ResultadoExecucao)(resultInfo)
                End If

                tr.CommitTransaction()

                Return Me.Ok(Of ResultadoExecucao)(resultInfo)

            Catch ex As Exception
                ' tr is assigned before the Try, so this check only guards against
                ' ThreadTransactionMgr having returned Nothing.
                If (tr IsNot Nothing) Then
                    tr.RollbackTransaction()
                End If
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("VerificarControleEmpAprovDeptoMedicao")>
        Public Function VerificarControleEmpAprovDeptoMedicao(request As VerificarControleEmpAprovDeptoMedicaoRequest) As IHttpActionResult
            Dim genAprovacao As GerAprovacao = New GerAprovacao()
            Dim resultado As ResultadoExecucao = New ResultadoExecucao

            Try
                ' True when the company has at least one department approval setting of the
                ' measurement kind.
                resultado.Sucesso = genAprovacao.ConsultarEmpresaAprovacao(request.empresa, EnTipoAprovacaoDepto.Medicao).RowCount > 0
                Return ResponseHandler.OkResultadoExecusao(resultado, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Rota que retorna o valor excedente da medição, tanto de mão de obra vinculada quanto de adiantamento de contrato vinculado quanto de alçada.
        ''' </summary>
        <Route("RetornarValorExcedenteMedicao")>
        Public Function RetornarValorExcedenteMedicao(request As RetornarValorExcedenteMedicaoRequest) As IHttpActionResult
            Try
                Dim medContrato As MedicaoContrato = New MedicaoContrato(False, "###,###,###,###,##0.00")
                ' The combined excess value for the measurement is returned as a bare number.
                Dim valorTotalExcedente As Double = medContrato.RetornarValorExcedenteMedicao(request.codigo_empresa, request.codigo_contrato, request.codigo_medicao)
                Return Me.Ok(valorTotalExcedente)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        <Route("ConsultarAcompanhamentoPorItemMedicao")>
        Public Function ConsultarAcompanhamentoPorItemMedicao(request As ConsultarAcompanhamentoPorItemMedicaoRequest) As IHttpActionResult
            Try
                Dim genMedicao = New GerMedicao()
                Dim dtMedicao As DataSet = New DataSet
                ' Every table in the data set from the query is serialized, not only the first.
                Return Utilitarios.RetornaDataSetJson(genMedicao.ConsultarAcompanhamentoPorItemMedicao(request.empresa, request.contrato, request.medicao, request.servico, request.item).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("DesaprovarMedicao")>
        Public Function DesaprovarMedicao(request As DesaprovarMedicaoRequest) As IHttpActionResult
            Dim result As New ResultadoExecucao
            Dim genMed As New GerMedicao
            Dim codigousuario As String = AutenticadorHandler.UsuarioAutenticado()
            Try
                result.Sucesso = True
                ' The authenticated user is validated, approval out of sequence is not allowed and
                ' the excess check is turned on. A failed validation is answered through
                ' OkResultadoExecusao without reaching DesaprovarMedicao.
                result = ValidarDesaprovacaoMedicao(request.empresa, request.contrato, request.medicao, codigousuario, request.obra, request.departamento, request.cargo, False, True)

                If result.Sucesso = False Then
                    Return ResponseHandler.OkResultadoExecusao(result, "")
                End If

                ' The result of the disapproval replaces the validation result in the response.
                result = genMed.DesaprovarMedicao(request.empresa, request.contrato, request.medicao, request.obra, request.departamento, request.cargo, codigousuario)

                Return ResponseHandler.OkResultadoExecusao(result, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarValoresExcedenteMedicao")>
        Public Function ConsultarValoresExcedenteMedicao(request As ConsultarValoresExcedenteMedicaoRequest) As IHttpActionResult
            Try
                Dim genMedicao = New GerMedicao()
                Dim dtMedicao As DataSet = New DataSet
                ' The view is wrapped in a data set under the name ExcedenteMed before
                ' serialization.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(genMedicao.ConsultarValoresExcedenteMedicao(request.empresa, request.contrato).DefaultView, "ExcedenteMed"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ValidarValoresExcedenteMedicao")>
        Public Function ValidarValoresExcedenteMedicao(request As ValidarValoresExcedenteMedicaoRequest) As IHttpActionResult
            Dim genMedicao = New GerMedicao()
            Try
                ' The client's intended value, valor_inserirmedicao, is checked against the
                ' contract's excess rules, and the result is returned unchanged.
                Return ResponseHandler.OkResultadoExecusao(genMedicao.ValidarValoresExcedenteMedicao(request.empresa, request.contrato, request.medicao, request.valor_inserirmedicao), "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarAcompanhamentoPorMedicao")>
        Public Function ConsultarAcompanhamentoPorMedicao(request As ConsultarAcompanhamentoPorMedicaoRequest) As IHttpActionResult
            Try
                Dim genMedicao = New GerMedicao()
                Dim dtMedicao As DataSet = New DataSet
                Return Utilitarios.RetornaDataSetJson(genMedicao.ConsultarAcompanhamentoPorMedicao(request.empresa, request.contrato, request.medicao).GetDataSet)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarStatusMedicao")>
        Public Function RetornarStatusMedicao(request As RetornarStatusMedicaoRequest) As IHttpActionResult
            Try
                Dim genMedicao = New GerMedicao()
                Return Me.Ok(genMedicao.RetornarStatusMedicao(request.empresa, request.contrato, request.medicao))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarDeptoCargoUsuario")>
        Public Function RetornarDeptoCargoUsuario(request As RetornarDeptoCargoUsuarioRequest) As IHttpActionResult
            Try
                Dim genMedicao = New GerMedicao()
                Dim codigoCargo As String = request.codigo_cargo
                ' codigoCargo starts as the request's value and is what gets returned, so any
                ' change the method makes through a ByRef parameter reaches the client; otherwise
                ' the request value comes back.
                genMedicao.RetornarDeptoCargoUsuario(request.codigo_usuario, request.codigo_depto, codigoCargo)

                Return Me.Ok(Of String)(codigoCargo)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Runs the approval checks in a fixed order and returns the first failing result. The
        ''' order is the zero-value status change, the approval rules, the net value, and then, only
        ''' with validarExcedenteMed, the adjustment check and the contract excess check.
        ''' </summary>
        Private Function ValidarAprovacaoMedicaoContrato(Empresa As Integer, Contrato As String, CodMedicao As String, Usuario As String, Obra As String, departamento As String, cargo As String, podeAprovarForaSequencia As Boolean, validarUsuarioAprovou As Boolean, validarExcedenteMed As Boolean, Optional codJustificativaAprovForaSeq As Integer = 0) As ResultadoExecucao
            Dim genMedicao = New GerMedicao()
            Dim sucesso = New ResultadoExecucao
            Dim medContrato = New MedicaoContrato(False, "###,###,###,###,##0.00")
            Dim valcontr = New ValidacoesContrato()

            Try
                sucesso.Sucesso = True
                ' This first check counts any non-empty Mensagem as a failure, whatever the
                ' returned Sucesso says.
                sucesso = medContrato.ValidarSePodeAlterarStatusMedicaoZerada(Empresa, Contrato, CodMedicao, True, 1)

                If Not String.IsNullOrEmpty(sucesso.Mensagem) Then
                    sucesso.Sucesso = False
                    Return sucesso
                End If

                ' codJustificativaAprovForaSeq is 0 when the caller leaves it out.
                sucesso = valcontr.ValidaAprovacaoMedicao(Empresa, Contrato, CodMedicao, Usuario, Obra, departamento, cargo, podeAprovarForaSequencia, validarUsuarioAprovou, codJustificativaAprovForaSeq)

                If Not sucesso.Sucesso Then
                    Return sucesso
                End If

                sucesso = genMedicao.ValidarValorLiquidoAprovacaoMedicao(Empresa, Contrato, CodMedicao)

                If Not sucesso.Sucesso Then
                    Return sucesso
                End If

                If validarExcedenteMed Then
                    sucesso = medContrato.ValidarMedicaoEmFuncaoReajuste(Empresa, Contrato, CodMedicao)

                    If Not sucesso.Sucesso Then
                        Return sucesso
                    End If

                    sucesso = medContrato.ValidarContratoExcedenteMedicao(Empresa, Contrato, CodMedicao)
                    If Not sucesso.Sucesso Then
                        Return sucesso
                    End If
                End If

                Return sucesso
            Catch ex As Exception
                ' Throw without an argument rethrows the exception with its original stack trace.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each row of the items table to an ItensMedicaoInfo by column name. A column missing
        ''' from the table makes the row access throw, and that exception is rethrown to the caller.
        ''' </summary>
        Private Function GerarListaItensMedicao(dadosItensMed As DataTable) As List(Of Repositorio.ItensMedicaoInfo)
            Try
                Dim retorno As New List(Of Repositorio.ItensMedicaoInfo)

                Dim teste = From item In dadosItensMed
                            Select New Repositorio.ItensMedicaoInfo With {
                                .Empresa_Item = item("Empresa_itens"),
                                .Contrato_Item = item("Contrato_itens"),
                                .CodMed_Item = item("CodMed_item"),
                                .ItensCont_Item = item("ItensCont_item"),
                                .Ins_Item = item("Ins_item"),
                                .Unid_Item = item("Unid_itens"),
                                .Qtde_Item = item("Qtde_item"),
                                .PrecoUnit_Item = item("PrecoUnit_Item"),
                                .Reaj_item = item("Reaj_item"),
                                .Desc_Item = item("Desc_item")}

                ' The query runs only when ToList materializes it, so any mapping or conversion
                ' error surfaces at this line.
                Return teste.ToList

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
