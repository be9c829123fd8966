' Exposes Web API endpoints that save, list and delete a person's bank accounts, and list the
' units linked to a person. It also holds private helpers that turn recordsets into response
' models. Each endpoint reads the authenticated user where it needs one, checks the GEBCOPES
' permission for its operation, validates the request and calls the Comp managers and Repositorio
' records. After a successful save or delete it writes an HTML comment to the person's "PESSOAS
' <code>" attachment record. Every endpoint writes an LGPD audit entry in its Finally block, so
' the entry is written on refusals and exceptions as well as on success.
Imports System.Web.Http
Imports UAUApi.Models.Pessoas
Imports System.Net
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models
Imports UAUApi.Auth
Imports UAUApi.Models.Pessoa
Imports System.Web
Imports Talledex.UAU
Imports Talledex.UAU.Infra

Namespace Pessoas
    Partial Public Class PessoasController
        Inherits ApiController
#Region "Métodos POST"

        ''' <summary>
        ''' Grava uma conta bancária para uma pessoa
        ''' </summary>
        ''' <remarks>Qualquer correção deve ser feita, também, no método Add da classe GerPessoas</remarks>        
        ''' <param name="request">Objeto GravarContaBancariaRequest com os parâmetros para gravação.</param>
        ''' <returns>Objeto GravarContaBancariaRequest com os valores gravados</returns>        
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Verifique se a condição para realizar a consulta está correta. - Os campos string devem conter as aspas simples.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("GravarContaBancaria")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(GravarContaBancariaRequest))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Verifique se a condição para realizar a consulta está correta. - Os campos string devem conter as aspas simples.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarContaBancaria(request As Models.Pessoas.GravarContaBancariaRequest) As IHttpActionResult

            ' GerPessoas validates the account data, changes the default account and builds the
            ' comment text. The other locals are filled step by step along the success path.
            Dim repGerPessoas As New Comp.GerPessoas
            Dim gerPermissao As New Comp.GerPermissoes
            Dim retornoValidacao As String
            Dim resultadoExecucao As Comp.ResultadoExecucao
            Dim usuario As String
            Dim pesBancoInfo As New Repositorio.PesBancoInfo
            Dim gerAnexo As New Comp.GerAnexo
            Dim mensagemComentario As String
            Dim pesBanco As New Repositorio.PesBanco

            Try
                ' The user name is used for the permission check, for the default-account change
                ' and, in upper case, as the author of the attachment comment.
                usuario = AutenticadorHandler.UsuarioAutenticado()

                ' Saving needs the Inclusao permission on GEBCOPES. A refused request still
                ' reaches the Finally block, so an audit entry is written when the request carries
                ' a person code.
                If Not gerPermissao.PossuiPermissao(usuario, "GEBCOPES", Comp.EnumPermissaoUAU.Inclusao) Then
                    Return ResponseHandler.NaoAutorizado("O usuário logado não possui permissão para inclusão no programa GEBCOPES ", "")
                Else

                    If IsNothing(request) Then
                        Return ResponseHandler.BadRequest("Dados incompletos para realizar a consulta.", "")
                    End If
                    ' ValidaDadosBancoConta returns an empty string when the data is acceptable.
                    ' Any other value is an error message and goes back unchanged as a 400.
                    retornoValidacao = repGerPessoas.ValidaDadosBancoConta(request)

                    If retornoValidacao = String.Empty Then
                        pesBancoInfo.Pes_pcb = request.codigoPessoa
                        pesBancoInfo.Banco_pcb = request.banco
                        pesBancoInfo.Agencia_pcb = request.agencia
                        pesBancoInfo.Conta_pcb = request.conta
                        pesBancoInfo.NomeAg_pcb = request.nomeAgencia
                        pesBancoInfo.DebitoAutomatico_pcb = request.debitoAutomatico
                        pesBancoInfo.TipoConta_pcb = request.tipo
                        ' The Boolean default flag is stored as 1 or 0. The check below compares
                        ' against 1, so a False request skips the default-account steps entirely.
                        pesBancoInfo.Padrao_pcb = IIf(request.padrao = True, 1, 0)


                        If pesBancoInfo.Padrao_pcb = 1 Then
                            ' The LGPD lock GravarPessoaBanco refuses is checked before the default
                            ' account changes, so a refused account leaves the default as it was.
                            Using auditoriaLgpd As New Comp.LogAuditoriaLgpd
                                ' Here Sucesso means an active LGPD encryption exists for the
                                ' person. It is not a success of the save, so a True result
                                ' refuses the request with the returned message.
                                Dim resultadoLgpd As Comp.ResultadoExecucao = auditoriaLgpd.ExisteCriptografiaAtiva(request.codigoPessoa, 0)
                                If resultadoLgpd.Sucesso Then
                                    Return ResponseHandler.BadRequest(resultadoLgpd.Mensagem)
                                End If
                            End Using

                            ' When the new account is the default, the default is moved to this
                            ' bank, agency and account before the insert. An empty message means
                            ' the change went through. Any other text stops the save before
                            ' GravarPessoaBanco runs.
                            Dim mensagemRetorno As String = repGerPessoas.AlterarContaPadraoGravacao(request.codigoPessoa, CStr(request.banco), request.agencia, request.conta, usuario)

                            If mensagemRetorno <> String.Empty Then
                                Return ResponseHandler.BadRequest(mensagemRetorno)
                            End If
                        End If

                        ' The insert happens only after validation and any default-account change
                        ' have passed. If it fails after a default change, that change is not
                        ' undone here.
                        resultadoExecucao = repGerPessoas.GravarPessoaBanco(pesBancoInfo)

                        If resultadoExecucao.Sucesso Then
                            ' The saved row is reloaded by its key, in the order agency, bank,
                            ' account, person. The comment is then built from the stored values
                            ' rather than from the request.
                            pesBanco.LoadByPrimaryKey(request.agencia, request.banco, request.conta, request.codigoPessoa)
                            ' The first argument True marks the comment as a save. The delete
                            ' endpoint passes False for the same call.
                            mensagemComentario = repGerPessoas.MontaComentarioPessoa(True, pesBanco.Banco_pcb, pesBanco.Agencia_pcb, pesBanco.Conta_pcb, pesBanco.Padrao_pcb, pesBanco.NomeAg_pcb, pesBanco.TipoConta_pcb)
                            ' The comment is filed under "PESSOAS " followed by the person code,
                            ' for example "PESSOAS 1532". The call is stamped with the current
                            ' time and the upper-cased user, and applies to this item only.
                            gerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Exibe_Html, "PESSOAS " & request.codigoPessoa, mensagemComentario, Now, usuario.ToUpper, 0, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Somente_Este_Item, Nothing)
                            ' The comment links for the same "PESSOAS <code>" key are refreshed
                            ' right after the insert, so the new comment is attached to the
                            ' person's record.
                            gerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, "PESSOAS " & request.codigoPessoa, 0, True)
                        End If
                        If resultadoExecucao.Sucesso = False Then
                            Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
                        End If
                    Else
                        Return ResponseHandler.BadRequest(retornoValidacao)
                    End If

                End If
                ' On success the original request is echoed back, not the reloaded row. Values the
                ' store might normalise are therefore not reflected in the response.
                Return Ok(request)
            Catch ex As Exception
                ' Unexpected exceptions become a 500 through ResponseHandler.ServerError. The
                ' Finally block still runs afterwards.
                Return ResponseHandler.ServerError(ex)
            Finally

                Using auditoriaLgpd As New Comp.LogAuditoriaLgpd
                    ' The null guard is needed because the Finally block also runs when the
                    ' request was missing. Codes of zero or below are never logged.
                    If request IsNot Nothing AndAlso request.codigoPessoa > 0 Then
                        auditoriaLgpd.GravarLog(0, (New Comp.TipoContexto).CadastroPessoaAPI, request.codigoPessoa)
                    End If
                End Using

                If Not repGerPessoas Is Nothing Then
                    ' Releasing the manager reference is the last step of every path through the
                    ' method.
                    repGerPessoas = Nothing
                End If
            End Try
        End Function

#End Region

#Region "Métodos GET"

        ''' <summary>
        ''' Consulta a conta bancária de uma pessoa
        ''' </summary>
        ''' <remarks></remarks>        
        ''' <param name="request">Objeto ConsultarContasBancariasRequest com os parâmetros para consulta.</param>
        ''' <returns>Objeto DadoBancarioPessoa com os valores das contas bancárias cadastrdos para uma pessoa</returns>        
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Verifique se a condição para realizar a consulta está correta. - Os campos string devem conter as aspas simples.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("ConsultarContasBancarias")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(GravarContaBancariaRequest))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Verifique se a condição para realizar a consulta está correta. - Os campos string devem conter as aspas simples.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarContasBancarias(request As ConsultarContasBancariasRequest) As IHttpActionResult

            ' GerBanco runs the per-person account query. GerPessoas resolves the requested code
            ' to a registered person.
            Dim gerBanco As New Comp.GerBanco
            Dim gerPessoas As New Comp.GerPessoas
            Dim gerPermissao As New Comp.GerPermissoes
            Dim usuario As String
            Dim pesBanco As New Repositorio.PesBanco
            Dim lstBancosContaPessoa As New List(Of GravarContaBancariaRequest)
            Dim codigoPessoa As String

            Try

                ' Listing needs only the Consulta permission on GEBCOPES, unlike the Inclusao and
                ' Exclusao rights that the save and delete endpoints require.
                usuario = AutenticadorHandler.UsuarioAutenticado()

                If Not gerPermissao.PossuiPermissao(usuario, "GEBCOPES", Comp.EnumPermissaoUAU.Consulta) Then

                    Return ResponseHandler.NaoAutorizado("O usuário logado não possui permissão para consulta no programa GEBCOPES.", "")

                Else

                    If IsNothing(request) Then

                        Return ResponseHandler.BadRequest("Dados incompletos para realizar a consulta.", "")

                    Else
                        ' The code must be numeric before any lookup runs. A value such as "12a"
                        ' gets a 400 without touching the database.
                        If Not (IsNumeric(request.codigo)) Then

                            Return ResponseHandler.BadRequest("Deve ser informado apenas números", "")

                        Else
                            ' PessoaEstaCadastrada gives back the person code to use. A result of
                            ' 0 means no registered person matched, which leads to the 400 further
                            ' down.
                            codigoPessoa = gerPessoas.PessoaEstaCadastrada(request.codigo)

                            If codigoPessoa <> 0 Then
                                ' The recordset is walked with EOF and MoveNext, one
                                ' GravarContaBancariaRequest per account. The response therefore
                                ' reuses the save model's shape, as the Swagger OK type declares.
                                pesBanco = gerBanco.ConsultaBancoContaPorPessoa(codigoPessoa)

                                While Not pesBanco.DefaultView.EOF
                                    Dim objGravarContaBancariaRequest As New GravarContaBancariaRequest

                                    objGravarContaBancariaRequest.codigoPessoa = pesBanco.Pes_pcb
                                    objGravarContaBancariaRequest.banco = pesBanco.Banco_pcb
                                    objGravarContaBancariaRequest.conta = pesBanco.Conta_pcb
                                    objGravarContaBancariaRequest.agencia = pesBanco.Agencia_pcb
                                    objGravarContaBancariaRequest.banco = pesBanco.Banco_pcb
                                    objGravarContaBancariaRequest.debitoAutomatico = pesBanco.DebitoAutomatico_pcb
                                    objGravarContaBancariaRequest.tipo = pesBanco.TipoConta_pcb
                                    ' Padrao_pcb is assigned to the Boolean padrao here. This
                                    ' relies on the implicit conversion, which turns the stored 1
                                    ' into True and 0 into False.
                                    objGravarContaBancariaRequest.padrao = pesBanco.Padrao_pcb
                                    objGravarContaBancariaRequest.nomeAgencia = pesBanco.NomeAg_pcb

                                    lstBancosContaPessoa.Add(objGravarContaBancariaRequest)
                                    pesBanco.MoveNext()

                                End While

                                ' A person with no accounts gets a 200 with an empty list, not an
                                ' error.
                                Return Ok(lstBancosContaPessoa)

                            Else
                                ' This uses ApiController's own BadRequest rather than
                                ' ResponseHandler, so the error body has a different shape from
                                ' the other 400s in this file.
                                Return BadRequest("Não foi possível encontrar a pessoa com o código ou CPF/CNPJ igual a " & request.codigo)
                            End If

                        End If

                    End If

                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally

                Using auditoriaLgpd As New Comp.LogAuditoriaLgpd
                    ' The audit entry is written only when a person was resolved and at least one
                    ' account was read. Lookups that return nothing leave no LGPD trace.
                    If codigoPessoa > 0 AndAlso pesBanco.DefaultView.RecordCount > 0 Then
                        auditoriaLgpd.GravarLog(0, (New Comp.TipoContexto).CadastroPessoaAPI, codigoPessoa)
                    End If
                End Using

                If Not gerBanco Is Nothing Then
                    gerBanco = Nothing
                End If
            End Try

        End Function

#End Region

#Region "Métodos DELETE"

        ''' <summary>
        ''' Exclui banco e conta de uma pessoa pela chave
        ''' </summary>
        ''' <remarks></remarks>        
        ''' <param name="request">Objeto ExcluirBancoContaPessoaRequest com os parâmetros para exclusão.</param>                
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Verifique se a condição para realizar a consulta está correta. - Os campos string devem conter as aspas simples.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("ExcluirBancoEContaPorChave")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Verifique se a condição para realizar a consulta está correta. - Os campos string devem conter as aspas simples.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ExcluirBancoEContaPorChave(request As ExcluirBancoContaPessoaRequest) As IHttpActionResult

            ' GerCobranca checks shared billing before a delete. The PesBanco record is loaded
            ' before deletion so the comment can describe the removed account.
            Dim gerBanco As New Comp.GerBanco
            Dim repGerPessoas As New Comp.GerPessoas
            Dim gerPermissao As New Comp.GerPermissoes
            Dim resultadoExecucao As Comp.ResultadoExecucao
            Dim usuario As String
            Dim gerCobranca As New Comp.GerCobranca
            Dim CobrancaCompartilhada As New Repositorio.CobrancaCompartilhada
            Dim gerAnexo As New Comp.GerAnexo
            Dim pesBanco As New Repositorio.PesBanco
            Dim mensagemComentario As String

            Try

                usuario = AutenticadorHandler.UsuarioAutenticado()

                ' Deleting needs the Exclusao permission on GEBCOPES.
                If Not gerPermissao.PossuiPermissao(usuario, "GEBCOPES", Comp.EnumPermissaoUAU.Exclusao) Then
                    Return ResponseHandler.NaoAutorizado("O usuário logado não possui permissão para exclusão no programa GEBCOPES ", "")
                Else
                    If IsNothing(request) Then
                        Return ResponseHandler.BadRequest("Dados incompletos para realizar a consulta.", "")
                    End If
                End If

                ' The three bank numbers listed here skip the "conta-DAC" format check. Every
                ' other bank must pass it before any database lookup.
                If (request.banco = 479) Or (request.banco = 641) Or (request.banco = 745) Then

                    'Estes bancos não passam pela validação do dac

                Else
                    ' The account must contain a hyphen that is neither the first nor the last
                    ' character. For "10200-3", InStr gives 6 and Len gives 7, so it passes.
                    ' "102003" gives 0, "-3" gives 1 and "10200-" gives 6 with length 6, and all
                    ' three are rejected.
                    If InStr(request.conta, "-") = 0 Or InStr(request.conta, "-") = 1 Or InStr(request.conta, "-") = Len(request.conta) Then
                        Return ResponseHandler.BadRequest("O Número da Conta - Dac deve estar no seguinte formato: [Conta - Dac] Ex. 10200-3")
                    End If
                End If

                ' An account tied to shared billing is never deleted. A single row returned for
                ' the account, agency and bank is enough to refuse.
                CobrancaCompartilhada = gerCobranca.ConsultarCobrancaCompartilhada(request.conta, request.agencia, request.banco)

                If CobrancaCompartilhada.DefaultView.EOF = False Then
                    Return ResponseHandler.BadRequest("A conta informada não foi excluída por haver vínculo com cobrança compartilhada")
                End If

                ' Loading the row before deleting both confirms that the key exists for this
                ' person and keeps its values for the comment after the row is gone.
                pesBanco.LoadByPrimaryKey(request.agencia, request.banco, request.conta, request.codigoPessoa)

                If Not pesBanco.DefaultView.EOF Then
                    ' The delete arguments are ordered person, bank, agency, account, which
                    ' differs from the order LoadByPrimaryKey uses above.
                    resultadoExecucao = gerBanco.ExcluirBancoPorChave(request.codigoPessoa, request.banco, request.agencia, request.conta)
                    If resultadoExecucao.Sucesso Then
                        ' False marks the comment as a removal. It is built from the row loaded
                        ' before deletion, because the record no longer exists at this point.
                        mensagemComentario = repGerPessoas.MontaComentarioPessoa(False, pesBanco.Banco_pcb, pesBanco.Agencia_pcb, pesBanco.Conta_pcb, pesBanco.Padrao_pcb, pesBanco.NomeAg_pcb, pesBanco.TipoConta_pcb)
                        gerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Exibe_Html, "PESSOAS " & request.codigoPessoa, mensagemComentario, Now, usuario.ToUpper, 0, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Somente_Este_Item, Nothing)
                        gerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, "PESSOAS " & request.codigoPessoa, 0, True)
                    End If
                    If resultadoExecucao.Sucesso Then
                        ' A successful delete returns a plain text message rather than an object.
                        Return Ok("Deletado com sucesso!")
                    Else
                        Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
                    End If
                Else
                    ' A key that matches no stored account for the person gets a 400, so deleting
                    ' twice fails on the second call.
                    Return ResponseHandler.BadRequest("Não foram encontradas informações de banco e conta com os dados informados")
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally

                Using auditoriaLgpd As New Comp.LogAuditoriaLgpd
                    If request IsNot Nothing AndAlso request.codigoPessoa > 0 Then
                        auditoriaLgpd.GravarLog(0, (New Comp.TipoContexto).CadastroPessoaAPI, request.codigoPessoa)
                    End If
                End Using

                If Not gerBanco Is Nothing Then
                    gerBanco = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Consulta as unidades vinculadas a uma pessoa.
        ''' </summary>
        ''' <remarks>Qualquer correção deve ser feita, também, no método ConsultarUnidadesPessoa da classe GerPessoas</remarks>        
        ''' <param name="request">Objeto con os parâmetros para consulta.</param>          
        ''' <returns>Objeto UnidadesClientes com os valores das unidades cadastradas para uma pessoa</returns>        
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="401">Usuário não está logado!</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("ConsultarUnidades")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(UnidadesClientes))>
        <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarUnidades(request As ConsultarUnidadesRequest) As IHttpActionResult

            ' This endpoint reads no authenticated user and checks no GEBCOPES permission before
            ' querying.
            Dim gerPessoas As New Comp.GerPessoas
            Dim lstUnidadesClientes As New List(Of UnidadesClientes)
            Dim rsUnidadesClientes As New UAUADODB.Recordset

            Try

                If Not IsNothing(request) Then
                    ' The request is rejected only when both identifiers are missing: a code of
                    ' zero or below, and a CPF/CNPJ that is null or empty. Either one alone is
                    ' enough to run the query.
                    If request.CodigoPessoa <= 0 And (IsNothing(request.CpfCnpj) Or request.CpfCnpj = "") Then
                        Return ResponseHandler.BadRequest("Informe o código ou CPF/CNPJ da pessoa para consultar a(s) unidade(s).", "")
                    Else
                        ' Both identifiers are passed through together, and GerPessoas decides how
                        ' to combine them.
                        rsUnidadesClientes = gerPessoas.ConsultarUnidadesPessoa(request.CodigoPessoa, request.CpfCnpj)

                        ' The recordset is mapped only when it has rows. Otherwise the empty list
                        ' created above is returned with a 200.
                        If rsUnidadesClientes.RecordCount > 0 Then
                            lstUnidadesClientes = PreencherObjetoRetornoUnidadesPessoa(rsUnidadesClientes)
                        End If
                    End If
                Else
                    Return ResponseHandler.BadRequest("Informe o código da pessoa ou CPF/CNPJ para buscar os dados da(s) unidade(s) do cliente!", "")
                End If

                Return Ok(lstUnidadesClientes)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                Using auditoriaLgpd As New Comp.LogAuditoriaLgpd
                    ' Only requests carrying a positive person code are audited. A lookup made by
                    ' CPF/CNPJ alone writes no LGPD entry.
                    If request IsNot Nothing AndAlso request.CodigoPessoa > 0 Then
                        auditoriaLgpd.GravarLog(0, (New Comp.TipoContexto).CadastroPessoaAPI, request.CodigoPessoa)
                    End If
                End Using

                If Not gerPessoas Is Nothing Then
                    gerPessoas = Nothing
                End If
            End Try

        End Function

#End Region

#Region "Métodos Privados"

        ''' <summary>
        ''' Builds the full person model for every record matching a CPF/CNPJ and status. The status
        ''' arrives as a Short and is cast to Comp.EnumStatus for the query.
        ''' </summary>
        Private Function PreencheListaPessoa(ByVal cpfCnpj As String, ByVal Status As Short) As List(Of Models.Pessoa.Pessoa)
            Dim lstPessoa As List(Of Models.Pessoa.Pessoa) = New List(Of Models.Pessoa.Pessoa)
            Dim objPessoa As Models.Pessoa.Pessoa
            Dim pes As Repositorio.Pessoas = New Repositorio.Pessoas
            Dim gerPessoas As New Comp.GerPessoas

            Try
                ' A CPF/CNPJ can match several person records, so the result is looped rather than
                ' read once.
                pes = gerPessoas.ConsultarPessoasPorCpfCnpj(cpfCnpj, CType(Status, Comp.EnumStatus))

                While Not pes.DefaultView.EOF
                    objPessoa = New Models.Pessoa.Pessoa()
                    objPessoa.codigoPessoa = pes.Cod_pes
                    objPessoa.nomePessoa = pes.Nome_pes
                    objPessoa.tipo = pes.Tipo_pes
                    objPessoa.cpfCnpj = pes.Cpf_pes
                    objPessoa.dataDeCadastro = pes.Dtcad_pes
                    ' The birth date is copied only when the column holds a value. For null
                    ' columns the model keeps its default, and the same rule applies to the
                    ' alteration and portal dates below.
                    If Not pes.IsColumnNull("Dtnasc_pes") Then
                        objPessoa.dataDeNascimento = pes.Dtnasc_pes
                    End If
                    objPessoa.pessoaInterna = pes.IntExt_pes
                    objPessoa.usuarioCadastro = pes.UsrCad_pes
                    objPessoa.usuarioAlteracao = pes.UsrAlt_pes
                    objPessoa.status = pes.Status_pes
                    objPessoa.tratamentoPessoa = pes.Tratamento_pes
                    ' The obra and company siglas are not read from the person record. One is set
                    ' to an empty string and the other to Nothing.
                    objPessoa.siglaDaObra = String.Empty
                    objPessoa.email = pes.Email_pes
                    objPessoa.enderecoURL = pes.EndWWW_pes
                    objPessoa.matricula = pes.Matricula_Pes
                    objPessoa.pessoaAtiva = pes.AtInat_pes
                    If Not pes.IsColumnNull("DataAlt_pes") Then
                        objPessoa.dataDeAlteracao = pes.DataAlt_pes
                    End If
                    objPessoa.nomeFantasia = pes.NomeFant_Pes
                    objPessoa.anexos = pes.Anexos_pes
                    objPessoa.inscricaoMunicipal = pes.InscrMunic_pes
                    objPessoa.inscricaoEstadual = pes.Inscrest_pes
                    objPessoa.siglaEmpresa = Nothing
                    objPessoa.loguinUauWeb = pes.Login_pes
                    ' The web login and password columns are copied into the model exactly as
                    ' stored.
                    objPessoa.senhaUauWeb = pes.Senha_pes
                    objPessoa.codigoAtividade = pes.CNAE_pes
                    If Not pes.IsColumnNull("DataCadPortal_pes") Then
                        objPessoa.dataCadastroPortal = pes.DataCadPortal_pes
                    End If
                    objPessoa.cadastradoPrefeituraGoiania = pes.CadastradoPrefeituraGyn_pes
                    objPessoa.habilitadoRiscoSacado = pes.HabilitadoRiscoSacado_pes
                    objPessoa.cei = pes.CEI_Pes

                    'Dados bancários
                    objPessoa.dadosBancarios = PreencheListaPessoaBanco(pes.Cod_pes)

                    'Endereços
                    objPessoa.enderecos = PreencheListaPessoaEndereco(pes.Cod_pes)

                    'PESSOA FISICA

                    objPessoa.dadosPessoaFisica = PreencheListaPessoaFisica(pes.Cod_pes)

                    'PESSOA JURIDICA
                    objPessoa.dadosPessoaJuridica = PreencheListaPessoaJuridica(pes.Cod_pes)

                    'PESSOA DOCUMENTO
                    objPessoa.documentos = PreencheListaPessoaDocumento(pes.Cod_pes)

                    'TELEFONE PESSOA
                    objPessoa.telefones = PreencheListaPessoaTelefone(pes.Cod_pes)

                    lstPessoa.Add(objPessoa)
                    pes.MoveNext()

                End While
                ' The list is empty when no person matches.
                Return lstPessoa

            Catch ex As Exception
                ' Rethrowing with a bare Throw keeps the original stack trace for the caller's
                ' handler.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Maps a person's bank accounts into PessoaBanco models through the same per-person query
        ''' that ConsultarContasBancarias uses, but without the person code in each item.
        ''' </summary>
        Private Function PreencheListaPessoaBanco(ByVal codPes As Integer) As List(Of PessoaBanco)
            Dim objPessoaBanco As PessoaBanco
            Dim lstPessoaBanco As List(Of PessoaBanco) = New List(Of PessoaBanco)
            Dim pesBanco As New Repositorio.PesBanco
            Dim gerBanco As New Comp.GerBanco
            Dim gerPessoa As New Comp.GerPessoas

            Try
                pesBanco = gerBanco.ConsultaBancoContaPorPessoa(codPes)

                While Not pesBanco.DefaultView.EOF
                    objPessoaBanco = New PessoaBanco()

                    objPessoaBanco.banco = pesBanco.Banco_pcb
                    objPessoaBanco.agencia = pesBanco.Agencia_pcb
                    objPessoaBanco.conta = pesBanco.Conta_pcb
                    ' As in the listing endpoint, the stored 1 or 0 default flag is assigned
                    ' directly to the model's padrao field.
                    objPessoaBanco.padrao = pesBanco.Padrao_pcb
                    objPessoaBanco.tipo = pesBanco.TipoConta_pcb
                    objPessoaBanco.debitoAutomatico = pesBanco.DebitoAutomatico_pcb
                    objPessoaBanco.nomeAgencia = pesBanco.NomeAg_pcb

                    lstPessoaBanco.Add(objPessoaBanco)
                    pesBanco.MoveNext()

                End While

                ' A person with no accounts gets an empty list, so the caller always receives a
                ' list object.
                Return lstPessoaBanco

            Catch ex As Exception
                ' Errors propagate unchanged to PreencheListaPessoa, which rethrows them to its
                ' own caller in turn.
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
