' Serves person phone endpoints (add or update, delete, list) and a default bank account change,
' each as a route on this controller. Every action gets the logged-in user from
' AutenticadorHandler, turns away a null request, checks a permission on the GETELPES or GEBCOPES
' program, and reads through GerPessoas. Query results are read as a cursor, checking
' DefaultView.Eof and calling MoveNext, and are usually copied into a list first. Nothing is
' shared between actions; each call builds its own component objects.
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Description
Imports System.Web.Http.ModelBinding
Imports System.Net.Http
Imports System.Linq.Expressions
Imports System.Net
Imports FluentValidation.WebApi
Imports Swashbuckle.Swagger.Annotations
Imports Newtonsoft.Json
Imports UAUApi.Validators
Imports UAUApi.Models.Pessoa

Namespace Pessoas
    Partial Public Class PessoasController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Adds or updates a person's phones. All principal-flag, existing-phone and duplicate checks
        ''' run before the write loop. Permission checks run per entry while writing.
        ''' </summary>
        <Route("ManterTelefone")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(RequestManterTelefone))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ManterTelefone(request As RequestManterTelefone) As IHttpActionResult
            Dim pes As New Comp.GerPessoas
            Dim perm As New Comp.GerPermissoes
            Dim log As New Comp.LogAuditoriaLgpd
            ' Counts request entries flagged principal across the whole loop below; a second one
            ' ends the request.
            Dim qtdTelefonePrincipal As Integer = 0

            Try
                ' The user is read before the null check, so an empty request still resolves the
                ' authenticated user first.
                Dim nomeUsuario As String = AutenticadorHandler.UsuarioAutenticado()

                If request Is Nothing Then
                    Return BadRequest("Preenchimento do request é obrigatório.")
                End If

                Dim existePessoa = pes.ConsultarPessoasPorChave(request.Numero)

                ' Eof on the first read means no person row exists for that key, so nothing
                ' further is queried.
                If existePessoa.DefaultView.Eof Then
                    Return BadRequest($"O código da pessoa informada não existe.")
                End If

                ' A successful result here stops the request with its own message as unauthorized.
                ' It runs before any phone is read or written.
                Dim resExistePix = log.ExisteCriptografiaAtiva(request.Numero, 0)
                If resExistePix.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resExistePix.Mensagem)
                End If

                Dim telefones = pes.ConsultarPessoaTelefone(request.Numero)

                Dim telUAU As New List(Of PesTelInfo)

                ' Only entries with Principal = 1 take part in this check. Other entries pass
                ' through untouched until the duplicate and write steps.
                For Each tel In request.Telefones
                    'Inserir o flag em principal, tratar para venha apenas um
                    If tel.Principal = 1 Then
                        qtdTelefonePrincipal += 1
                        If qtdTelefonePrincipal > 1 Then
                            Return BadRequest($"Permitido somente 1 telefone principal.")
                        End If

                        ' This walk over the stored phones runs at most once, because a second
                        ' principal entry returns before reaching it. A principal entry passes
                        ' only when no stored phone is principal and its number is not stored yet.
                        ' Example: stored 11/3333 marked principal with request 11/91234 principal
                        ' is refused by the first branch. Stored 11/91234 with request 11/91234
                        ' principal is refused by the second branch.
                        While Not telefones.DefaultView.Eof
                            If telefones.Principal_tel = 1 And (telefones.Ddd_tel <> tel.DDD Or telefones.Fone_tel <> tel.Telefone) Then
                                Return BadRequest($"Já existe um telefone principal para esse cliente. Telefone: {telefones.Ddd_tel} {telefones.Fone_tel}")
                            ElseIf telefones.Ddd_tel = tel.DDD And telefones.Fone_tel = tel.Telefone Then
                                Return BadRequest($"Telefone: {telefones.Ddd_tel} {telefones.Fone_tel}, já está cadastrado para o cliente.")
                            End If

                            telefones.MoveNext()
                        End While
                    End If
                Next

                ' Copies the stored phones into a list, so the existence test below is a lookup in
                ' memory rather than another pass over the query result. The principal check above
                ' may have read them to the end, so the reading starts again from the first.
                telefones.Rewind()
                While Not telefones.DefaultView.Eof
                    Dim telAdd As New PesTelInfo With {
                        .Ddd_tel = telefones.Ddd_tel,
                        .Fone_tel = telefones.Fone_tel,
                        .Pes_tel = telefones.Pes_tel,
                        .Tipo_tel = telefones.Tipo_tel,
                        .Ram_tel = telefones.Ram_tel,
                        .Principal_tel = telefones.Principal_tel
                    }
                    telUAU.Add(telAdd)
                    telefones.MoveNext()
                End While

                ' Each entry matches itself, so a count above 1 means the same DDD plus number
                ' appears more than once in the request. For example, entries 11/91234, 11/91234
                ' and 21/95555 give a count of 2 for 11/91234, and the request is rejected before
                ' any phone is written.
                For Each tel In request.Telefones
                    ' Compares every entry with every entry, so the cost grows with the square of
                    ' the request size. Small phone lists keep this cheap.
                    Dim telAddCount As Integer = 0
                    For Each telCounter In request.Telefones
                        If telCounter.DDD = tel.DDD And telCounter.Telefone = tel.Telefone Then
                            telAddCount += 1
                        End If
                    Next

                    If telAddCount > 1 Then
                        Return ResponseHandler.BadRequest("Não é possível inserir telefones duplicados! Verifique os ddd+telefone inseridos e tente novamente.")
                    End If
                Next

                ' Both permissions are read once, before the loop. They are only enforced when an
                ' entry needs that kind of write.
                Dim permissaoAlterar As Boolean = perm.PossuiPermissao(nomeUsuario, "GETELPES", Comp.EnumPermissaoUAU.Alteracao)
                Dim permissaoIncluir As Boolean = perm.PossuiPermissao(nomeUsuario, "GETELPES", Comp.EnumPermissaoUAU.Inclusao)

                For Each tel In request.Telefones
                    If Not telefones Is Nothing Then
                        ' A stored DDD plus number match decides between update and insert. The
                        ' duplicate check above ensures each number reaches this test once.
                        If telUAU.Any(Function(x) x.Ddd_tel = tel.DDD And x.Fone_tel = tel.Telefone) Then
                            If permissaoAlterar Then

                                ' The stored row is replaced with the request values, including
                                ' type, extension and principal flag. Stored fields are not merged
                                ' in.
                                Dim telAltRepo As New PesTelInfo With {
                                    .Ddd_tel = tel.DDD,
                                    .Fone_tel = tel.Telefone,
                                    .Tipo_tel = tel.Tipo,
                                    .Ram_tel = tel.Complemento,
                                    .Pes_tel = request.Numero,
                                    .Principal_tel = tel.Principal
                                }
                                pes.AlterarPesTel(telAltRepo)
                                Continue For
                            Else
                                ' Returning here leaves any earlier entries of this request
                                ' already written. Writes are not rolled back.
                                Return ResponseHandler.NaoAutorizado("O usuário logado não possui permissão para alteração no programa GETELPES.")
                            End If
                        ElseIf permissaoIncluir Then

                            Dim telAddRepo As New PesTelInfo With {
                                .Ddd_tel = tel.DDD,
                                .Fone_tel = tel.Telefone,
                                .Tipo_tel = tel.Tipo,
                                .Ram_tel = tel.Complemento,
                                .Pes_tel = request.Numero,
                                .Principal_tel = tel.Principal
                            }
                            ' Inserts go through a PesTel object, while updates go through
                            ' GerPessoas.AlterarPesTel.
                            Dim newTel As New PesTel
                            newTel.Insert(telAddRepo)
                            Continue For
                        Else
                            Return ResponseHandler.NaoAutorizado("O usuário logado não possui permissão para inclusão no programa GETELPES.")
                        End If
                    End If
                Next

                ' The response echoes the request as received, not the stored rows after writing.
                Return Ok(request)
            Catch ex As Exception
                ' Unlike the other actions, errors are rethrown instead of returned as
                ' ServerError. The message carries the serialized request and the original
                ' message.
                Throw New Exception("Error. Params: " & JsonConvert.SerializeObject(request) & " --- " & ex.Message)
            Finally
                ' Only the local reference is cleared; no dispose or close is called on the
                ' component.
                If Not pes Is Nothing Then
                    pes = Nothing
                End If
            End Try
        End Function

        <Route("ExcluirTelefone")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ExcluirTelefone(request As RequestExcluirTelefone) As IHttpActionResult
            Dim pes As New Comp.GerPessoas
            Dim perm As New Comp.GerPermissoes

            Try
                Dim nomeUsuario As String = AutenticadorHandler.UsuarioAutenticado()

                If request Is Nothing Then
                    Return BadRequest("Preenchimento do request é obrigatório.")
                End If

                ' The delete permission is checked before any read, so an unauthorized user gets
                ' no lookup. There is no check that the person exists.
                Dim podeExcluir As Boolean = perm.PossuiPermissao(nomeUsuario, "GETELPES", Comp.EnumPermissaoUAU.Exclusao)

                If Not podeExcluir Then
                    Return ResponseHandler.NaoAutorizado($"O usuário logado não possui permissão para exclusão no programa GETELPES.")
                End If

                ' An unknown person number yields an empty cursor, so nothing is deleted and the
                ' action answers Ok.
                Dim telefones = pes.ConsultarPessoaTelefone(request.Numero)

                Dim telUAU As New List(Of PesTelInfo)
                While Not telefones.DefaultView.Eof
                    ' Only DDD, number and owner are copied, the fields the match below and the
                    ' delete use.
                    Dim telAdd As New PesTelInfo With {
                        .Ddd_tel = telefones.Ddd_tel,
                        .Fone_tel = telefones.Fone_tel,
                        .Pes_tel = telefones.Pes_tel
                    }
                    telUAU.Add(telAdd)
                    telefones.MoveNext()
                End While

                Dim listaResultados As New List(Of Comp.ResultadoExecucao)

                ' Walks the stored phones, not the request. Request entries with no stored match
                ' are ignored without error. Example: stored 11/91234 and 21/95555 with request
                ' 11/91234 and 31/97777 deletes only 11/91234.
                For Each tel In telUAU
                    If request.Telefones.Any(Function(x) x.DDD = tel.Ddd_tel And x.Telefone = tel.Fone_tel) Then
                        listaResultados.Add(pes.ExcluirTelefone(tel))
                    End If
                Next

                ' Starts as success and flips on the first failed deletion; every failure's result
                ' is appended. An empty result list stays successful.
                Dim resFinal As New Comp.ResultadoExecucao
                resFinal.Sucesso = True
                For Each res In listaResultados
                    If Not res.Sucesso Then
                        resFinal.Sucesso = False
                        resFinal.AddResultado(res, True)
                    End If
                Next

                If resFinal.Sucesso Then
                    Return Ok()
                Else
                    ' The message combines every failed deletion collected above.
                    Return ResponseHandler.BadRequest(resFinal.Mensagem)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                If Not pes Is Nothing Then
                    pes = Nothing
                End If
            End Try
        End Function

        <Route("ConsultarTelefones")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of ManterTelefone)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarTelefones(request As RequestConsultaTelefone) As IHttpActionResult
            Dim pes As New Comp.GerPessoas
            Dim perm As New Comp.GerPermissoes

            Try
                Dim nomeUsuario As String = AutenticadorHandler.UsuarioAutenticado()

                If request Is Nothing Then
                    Return BadRequest("Preenchimento do request é obrigatório.")
                End If

                ' The query permission must pass before any phone data is read.
                Dim podeConsultar As Boolean = perm.PossuiPermissao(nomeUsuario, "GETELPES", Comp.EnumPermissaoUAU.Consulta)

                If Not podeConsultar Then
                    Return ResponseHandler.NaoAutorizado($"O usuário logado não possui permissão para consulta no programa GETELPES.")
                End If

                Dim telefones = pes.ConsultarPessoaTelefone(request.Numero)

                Dim telefonesResponse As New List(Of ManterTelefone)

                While Not telefones.DefaultView.Eof
                    ' Each stored row is mapped to the ManterTelefone model. The response uses the
                    ' same field names that ManterTelefone accepts as input.
                    Dim telAdd As New ManterTelefone With {
                        .DDD = telefones.Ddd_tel,
                        .Telefone = telefones.Fone_tel,
                        .Complemento = telefones.Ram_tel,
                        .Tipo = telefones.Tipo_tel,
                        .Principal = telefones.Principal_tel
                    }
                    telefonesResponse.Add(telAdd)
                    telefones.MoveNext()
                End While

                Return Ok(telefonesResponse)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                If Not pes Is Nothing Then
                    pes = Nothing
                End If
            End Try
        End Function

        <Route("AlterarContaPadrao")>
        <Integracao>
        <HttpPost>
        <SwaggerResponse(HttpStatusCode.OK, "Arquivo")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarContaPadrao(request As RequestAlterarContaPadrao) As IHttpActionResult
            ' This action has no Try block, so exceptions from the components are not turned into
            ' ServerError here.
            Dim cfg As New Comp.GerConfiguracoesUAU()
            Dim ger As New Comp.GerPermissoes
            Dim pes As New Comp.GerPessoas
            Dim bco As New Comp.GerBanco
            Dim msgErr As String = String.Empty
            Dim nomeUsuario As String

            ' The null check comes before reading the user, the reverse of the phone actions.
            If request Is Nothing Then
                Return BadRequest("Preenchimento do request é obrigatório.")
            Else
                nomeUsuario = AutenticadorHandler.UsuarioAutenticado()
                Dim possuiPermissaoAlterar = ger.PossuiPermissao(nomeUsuario, "GEBCOPES", Comp.EnumPermissaoUAU.Alteracao)

                If Not possuiPermissaoAlterar Then
                    Return ResponseHandler.NaoAutorizado($"O usuário logado {nomeUsuario} não possui permissão para alteração no programa GEBCOPES.")
                Else
                    ' Both existence checks always run. When bank and person are both missing, the
                    ' person message overwrites the bank message and is the one returned.
                    If bco.ConsultarBancoPorChave(request.CodigoBanco).DefaultView.Eof Then
                        msgErr = "O banco informado não existe no banco de dados."
                    End If

                    If pes.ConsultarPessoasPorChave(request.CodigoPessoa).DefaultView.Eof Then
                        msgErr = "A pessoa informada não existe no banco de dados."
                    End If

                    If msgErr = String.Empty Then
                        ' AlterarContaPadrao reports failure as a message string. An empty string
                        ' means the change went through.
                        msgErr = pes.AlterarContaPadrao(request.CodigoPessoa, request.CodigoBanco, request.Agencia, request.Conta, nomeUsuario)
                    End If

                    If msgErr <> String.Empty Then
                        Return BadRequest(msgErr)
                    Else
                        ' The response is built from the request values, not re-read from the
                        ' database, and always marks the account as default.
                        Dim response = New ResponseAlterarContaPadrao
                        response.ContaAtual = New ResponseConta
                        response.Mensagem = "Conta padrão atualizada com sucesso."
                        response.ContaAtual.Conta = request.Conta
                        response.ContaAtual.Agencia = request.Agencia
                        response.ContaAtual.CodigoBanco = request.CodigoBanco
                        response.ContaAtual.Padrao = True

                        Return Ok(response)
                    End If
                End If

            End If
        End Function

        ''' <summary>
        ''' Extends ResultadoExecucao with a person code, so a result can name the person it belongs
        ''' to.
        ''' </summary>
        Private Class Resultado
            Inherits Comp.ResultadoExecucao
            Public Property CodigoPessoa As Integer
        End Class
    End Class
End Namespace
