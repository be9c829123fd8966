' Exposes HTTP actions of a partial Web API controller for person records: recovering web
' credentials by e-mail, importing people from XML, paging through active employees and changing a
' client's password. Each action checks its request, hands the work to a business or integration
' class, and turns the outcome into 200, 400 or 500 responses through the ApiController helpers or
' ResponseHandler. The caller's identity comes from AutenticadorHandler and is passed on to the
' business calls. With Option Strict Off, VB allows implicit narrowing conversions and late
' binding in this file.
Option Strict Off

Imports System.Net
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Pessoas
Imports Talledex.UAU.Comp

Namespace Pessoas

    Partial Public Class PessoasController
        Inherits ApiController

        ''' <summary>
        ''' Cria uma nova senha e a envia para o e-mail externo ou login cadastrado.
        ''' </summary>
        ''' <response code="200" >Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possível realizar sua requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>  
        <Route("RecuperarCredenciaisUAUWeb"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function RecuperarCredenciaisUAUWeb(request As RecuperarCredenciaisUAUWebRequest) As IHttpActionResult
            ' Validation exceptions from the business layer become 400 and any other exception
            ' becomes 500, so every failure returns a response instead of escaping.
            Try
                Dim oGerPessoas As New GerPessoas

                ' A missing or unbindable body arrives as Nothing and is rejected before any
                ' property is read.
                If (IsNothing(request)) Then
                    Return BadRequest("Login ou e-mail devem ser informados.")
                End If

                ' Login and Email are both optional here, so only a value that is present is
                ' checked for a single quote.
                If Not IsNothing(request.Login) AndAlso request.Login.Contains("'") Then
                    Return BadRequest("Login não pode conter aspas simples.")
                End If

                If Not IsNothing(request.Email) AndAlso request.Email.Contains("'") Then
                    Return BadRequest("Email não pode conter aspas simples.")
                End If

                ' The format checks run before this, so a malformed login is reported even when
                ' the authenticated site user is empty.
                If AutenticadorHandler.UsuarioUAU() = "" Then
                    Return BadRequest("Não foi fornecido UsuarioUAUSite válido na autenticação.")
                End If

                ' An empty string means the login and e-mail passed validation; any other text is
                ' returned unchanged as the 400 message.
                Dim msgErro As String = oGerPessoas.ValidaRecuperarCredenciaisUAUWeb(request.Login, request.Email)

                If (msgErro <> "") Then
                    Return BadRequest(msgErro)
                End If

                Dim usuarioLogado As String = AutenticadorHandler.UsuarioAutenticado()
                ' A False result means the e-mail was not sent, which the message attributes to
                ' the general configuration rather than to bad input.
                If oGerPessoas.EnviaEmailCredenciaisUAUWeb(request.Login, request.Email, usuarioLogado) Then
                    Return Ok("Foi enviado um e-mail com suas credenciais.")
                Else
                    Return BadRequest("Não foi possível enviar email externo. Verifique nas configurações gerais se essa ação está permitida.")
                End If
            Catch ex As ExceptionValidacaoUAU
                Return ResponseHandler.BadRequest(ex.Message, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ImportarDadosPessoasParaUau"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Nothing)>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ImportarDadosPessoasParaUau(request As ImportarDadosPessoasParaUauRequest) As IHttpActionResult
            ' This instance is handed to DeserializouXML, and the loop below then reads its Pessoa
            ' collection.
            Dim xml = New ImportaDados.PessoaXSD()
            Dim oGerPessoasImpDados = New ImportaDados.GerPessoasImpDados()
            Dim oPessoasImpDados = New ImportaDados.PessoasImpDados()
            Dim Retorno As String = String.Empty

            Try
                ' Structural validation and deserialization each have their own Try, so a
                ' malformed document yields 400 with the message chain built by
                ' MontaMensagemPorPilha instead of reaching the outer handler.
                Try
                    XmlValido(request.xml)
                Catch ex As Exception
                    Return ResponseHandler.BadRequest(Utilitarios.MontaMensagemPorPilha(ex), "")
                End Try

                Try
                    DeserializouXML(request.xml, xml)
                Catch ex As Exception
                    Return ResponseHandler.BadRequest(Utilitarios.MontaMensagemPorPilha(ex), "")
                End Try

                Dim oPessoa As ImportaDados.Pessoa
                ' Each XML person is converted to the import model and collected, so the import
                ' below runs once for the whole batch.
                For Each itemPessoa As ImportaDados.tcPessoa In xml.Pessoa
                    oPessoa = PreencherClassePessoaParaImportacao(itemPessoa)
                    oPessoasImpDados.AdicionarPessoas(oPessoa)
                Next

                ' The authenticated user is passed with the batch, and the returned string carries
                ' any error text.
                Retorno = oGerPessoasImpDados.ImportarDadosPessoasParaUau(AutenticadorHandler.UsuarioAutenticado(), oPessoasImpDados)


                ' Only non-blank text counts as failure; for example, a return of "  " trims to
                ' empty and the action answers OK.
                If (Not String.IsNullOrEmpty(Retorno.Trim())) Then
                    Return ResponseHandler.BadRequest(Retorno, "")
                End If

                Return Ok("OK")

            Catch ex As Exception
                ' Unlike the other actions, a failure here is not mapped to a ResponseHandler
                ' response: the message gets the prefix "Erro. " and the new exception is thrown
                ' out of the action.
                Throw New Exception("Erro. " & ex.Message)
            End Try
        End Function

        ''' <summary>  
        ''' Consulta por pessoas com pessoa física ou com cadastro de funcionário ativo em Controle de Acesso e com endereço principal correspondente, email principal e telefones. 
        ''' </summary>  
        ''' <returns>Dados das pessoas.</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>  
        ''' <response code="400">Não foi possível realizar sua requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>  
        <Route("ConsultarPessoasFuncionariosAtivos"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Nothing)>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPessoasFuncionariosAtivos(request As ConsultarPessoasFuncionariosAtivosRequest) As IHttpActionResult
            ' Page, PageSize and SearchText go to the integration class unchecked, so bad values
            ' or a missing request surface as exceptions and become 500.
            Try
                Dim integracao As IntegracaoMobileAPI.Pessoas.PessoasIntegration = New IntegracaoMobileAPI.Pessoas.PessoasIntegration()
                Dim resultado As IntegracaoMobileAPI.Pessoas.DTOs.ConsultarPessoasFuncionariosAtivosResponse = integracao.ConsultarPessoasFuncionariosAtivos(request.Page, request.PageSize, request.SearchText)
                Return Ok(resultado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Altera a senha do cliente informado.
        ''' </summary>
        ''' <returns>Senha alterada com sucesso.</returns>
        ''' <response code="200">Senha alterada com sucesso.</response>
        ''' <response code="400">Código do cliente ou senha não informados; senha não possui 6 caracteres; código do cliente não é igual ao do usuário logado; existem mais de um cliente com o mesmo login; não foi possível realizar a ação devido ao usuário informado ser um funcionário ou vinculado com dados mestres.</response>  
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>  
        <Route("AlterarSenhaCliente"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Senha alterada com sucesso!", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "O código do cliente e a senha são parâmetros obrigatórios. - A senha deve ter 6 caracteres. - O código do cliente informado está diferente do cliente logado na aplicação. - Existe mais de um cliente com o mesmo login. - Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarSenhaCliente(request As AlterarSenhaClienteRequest) As IHttpActionResult
            Try
                Dim oGerPessoas As New GerPessoas

                ' With String, VB's = Nothing is also true for an empty string, so senha = "" is
                ' rejected here just like a missing password, and codigo_cliente 0 counts as not
                ' informed.
                If (request.codigo_cliente = 0 OrElse request.senha = Nothing) Then
                    Return ResponseHandler.BadRequest("O código do cliente e a senha são parâmetros obrigatórios", "")
                End If

                ' The length must be exactly 6; "12345" and "1234567" are both rejected.
                If (request.senha.Length <> 6) Then
                    Return ResponseHandler.BadRequest("A senha deve ter 6 caracteres.", "")
                End If

                ' The password change is tied to the authenticated login: the person found for
                ' that login must own the informed client code.
                Dim login As String = AutenticadorHandler.UsuarioAutenticado()
                Using oPessoas As New Talledex.UAU.Repositorio.Pessoas

                    ' The row count decides the outcome: exactly one row goes on to the code
                    ' comparison, more than one is reported as duplicated login data, and none as
                    ' not found.
                    Dim dsPessoaCliente As DataSet = BuscaPessoaPorLogin(login)

                    If (dsPessoaCliente.Tables(0).Rows.Count = 1) Then
                        ' cod_pes is read as text and parsed; for example, a row with 42 and a
                        ' codigo_cliente of 42 proceeds, while 43 is rejected as a different
                        ' client.
                        If (Integer.Parse(dsPessoaCliente.Tables(0).Rows(0)("cod_pes").ToString()) = request.codigo_cliente) Then
                            ' Only the password argument is supplied and the other two are passed
                            ' as Nothing; an unsuccessful result sends its own message back as
                            ' 400.
                            Dim rex As ResultadoExecucao = oGerPessoas.AlterarPessoaAcessoPortal(request.codigo_cliente, Nothing, request.senha, Nothing)
                            If Not rex.Sucesso Then Return ResponseHandler.BadRequest(rex.Mensagem, "")
                        Else
                            Return ResponseHandler.BadRequest("O código do cliente informado está diferente do cliente logado na aplicação.", "")
                        End If
                    ElseIf dsPessoaCliente.Tables(0).Rows.Count > 1 Then
                        Return ResponseHandler.BadRequest("Existe mais de um cliente com o mesmo login.", "Isso ocorre quando existe uma inconsistência de dados dentro do banco de dados, por existir mais de uma pessoa com o mesmo login.")
                    Else
                        Return ResponseHandler.BadRequest("Não foi encontrado nenhum usuário com o código do cliente informado.", "")
                    End If

                End Using

                ' Reached only through the single-row, matching-code path, because every other
                ' branch has already returned.
                Return Ok("Senha alterada com sucesso!")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class

End Namespace
