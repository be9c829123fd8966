' Web API actions that read and write system configuration through GerConfiguracoesUAU, covering
' general items, per-company values, per-user BIUAU entries, decimal places and version data. The
' public actions wrap their work in Try/Catch and turn an exception into
' ResponseHandler.ServerError. Two of them delegate to Friend overloads of the same name, which
' rethrow so the action's handler builds the response. The per-user actions share one pattern:
' ConsultarConfigUsuariosPorChave loads a ConfigUsuarios for a configuration name and user,
' DefaultView.EOF tells whether that row exists, and the action then calls Insert, Alter or Delete
' on the same object. BIUAU credentials are encrypted with the AES service from FabricaServicos
' before storage and decrypted when read back.
Imports System.Net
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.ConfigGerais
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Interfaces.Infra.Criptografia

Namespace ConfigGerais
    <RoutePrefix("api/v{version:apiVersion}/ConfigGerais")>
    Public Class ConfigGeraisController
        Inherits ApiController

        ''' <summary>
        ''' Grava uma configuração geral no módulo ConfGeral
        ''' </summary>
        <Route("GravarConfigGeral")>
        Public Function GravarConfigGeral(request As GravarConfigGeralRequest) As IHttpActionResult
            Try

                Dim configuracoes As New GerConfiguracoesUAU
                Dim strItem = request.strItem
                Dim strConfiguracao = request.strConfiguracao
                Dim strValor = request.strValor

                Dim blnTransacao As Boolean = False

                ' The fourth argument is fixed at False. The action answers Ok(True) whenever this
                ' call returns without throwing.
                configuracoes.GravarConfigGerais(strItem, strConfiguracao, strValor, blnTransacao)

                Return Ok(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("InformacoesServidor")>
        Public Function InformacoesServidor() As IHttpActionResult
            Try
                ' The array is positional: index 0 is the service version, 1 is the machine name,
                ' 2 is the OS name and 3 is the database server version text.
                Dim lstInformacoes As New List(Of String)

                Dim strVersaoWs = Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major & "." &
                 String.Format("{0:D2}", Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor) & "." &
                 String.Format("{0:D4}", Reflection.Assembly.GetExecutingAssembly().GetName().Version.Revision)

                lstInformacoes.Add(strVersaoWs)
                lstInformacoes.Add(System.Environment.MachineName)

                Dim objComputerInfo As New Microsoft.VisualBasic.Devices.ComputerInfo
                lstInformacoes.Add(objComputerInfo.OSFullName)

                Dim rsVersao As New DataSet
                ' SELECT @@VERSION returns one row with one column, so Rows(0)(0) takes the whole
                ' version text. No parameters are passed.
                rsVersao = MetodosGerais.RetornaDataSet("SELECT @@VERSION", Nothing, CommandType.Text)
                lstInformacoes.Add(rsVersao.Tables(0).Rows(0)(0))

                Return Ok(lstInformacoes.ToArray())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Retorna o conteúdo da configuração da empresa passada por parâmetro
        ''' </summary>
        <Route("RetornarConfiguracaoEmpresa")>
        Public Function RetornarConfiguracaoEmpresa(request As RetornarConfiguracaoEmpresaRequest) As IHttpActionResult
            Try
                ' Overload resolution picks the Friend (Int32, String) function below, not this
                ' action, so there is no recursion.
                Return Ok(RetornarConfiguracaoEmpresa(request.empresa, request.configuracao))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' AllowAnonymous exempts this action from authorization filters, so callers without
        ''' credentials can read general configuration items.
        ''' </summary>
        <AllowAnonymous>
        <Route("RetornarConfiguracoesGerais")>
        Public Function RetornarConfiguracoesGerais(request As RetornarConfiguracoesGeraisRequest) As IHttpActionResult
            Try
                Return Ok(RetornarConfiguracoesGerais(request.item, request.configuracao))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        <Route("GravarTentativasLogon")>
        Public Function GravarTentativasLogon(request As GravarTentativasLogonRequest) As IHttpActionResult
            Dim configuracoes As New GerConfiguracoesUAU
            Try
                configuracoes.GravarTentativasLogon(request.usuario, request.num_tentativas)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' This only clears the local reference; nothing is disposed here.
                If configuracoes IsNot Nothing Then configuracoes = Nothing
            End Try
        End Function

#Region "Métodos internos"

        ''' <summary>
        ''' Friend helpers let code in the same assembly run the lookup without going through HTTP.
        ''' Exceptions are rethrown so the calling action's Catch produces the error response.
        ''' </summary>
        Friend Function RetornarConfiguracaoEmpresa(intEmpresa As Int32, strConfiguracao As String) As String
            Dim configuracoes As New GerConfiguracoesUAU
            Try
                Return configuracoes.ConsultaConfigEmpresa(intEmpresa, strConfiguracao)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Friend Function RetornarConfiguracoesGerais(strItem As String, strConfiguracao As String) As String
            Dim configuracoes As New GerConfiguracoesUAU
            Try
                Return configuracoes.ConsultarConfigGerais(strItem, strConfiguracao)
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        <Route("ConfigUserBIUAU")>
        Public Function ConfigUserBIUAU(request As ConfigUserBIUAURequest) As IHttpActionResult
            Dim configuracoes As New GerConfiguracoesUAU
            Try
                ' The BI user name and password are serialized to JSON with username and password
                ' fields, and that JSON string is what gets encrypted and stored as Valor_cfg.
                Dim strReq As String = Newtonsoft.Json.JsonConvert.SerializeObject(New Models.BIUAU.BIUAUAuthRequest With {.username = request.UsuarioBI, .password = request.SenhaBI})

                Dim ValorCriptografado As String = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)().AlgorithmAes.Encriptografar(strReq)

                Dim config As New ConfigUsuariosInfo
                Dim chave As New ConfigUsuarios

                config.Configuracao_cfg = "BIUAU"
                config.Usuario_cfg = request.UsuarioUAU
                config.Valor_cfg = ValorCriptografado

                ' The row is keyed by the fixed configuration name "BIUAU" plus the UAU user. An
                ' EOF view means no row exists for that user.
                chave = configuracoes.ConsultarConfigUsuariosPorChave("BIUAU", request.UsuarioUAU)

                ' Outcomes: no row and not Excluir inserts; no row and Excluir does nothing;
                ' existing row and Excluir deletes; existing row and not Excluir alters it with
                ' the newly encrypted value. Every branch answers Ok(True).
                If chave.DefaultView.EOF Then
                    If Not request.Excluir Then chave.Insert(config)
                Else
                    If request.Excluir Then
                        chave.Delete(config)
                    Else
                        chave.Alter(config)
                    End If
                End If

                Return Ok(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("RetornarConfigUsuario")>
        Public Function RetornarConfigUsuario(request As RetornarConfigUsuarioRequest) As IHttpActionResult
            Dim configuracoes As New GerConfiguracoesUAU
            Try
                ' When the row exists, the body is the decrypted JSON string. Otherwise it is the
                ' boolean False, so callers receive different JSON types depending on the case.
                Dim chave As ConfigUsuarios = configuracoes.ConsultarConfigUsuariosPorChave("BIUAU", request.UsuarioUAU)

                If Not chave.DefaultView.EOF Then
                    Dim Valor = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)().AlgorithmAes.Descriptografar(chave.Valor_cfg)
                    Return Ok(Valor)
                Else
                    Return Ok(False)
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("UpdateConfigUsuario")>
        Public Function UpdateConfigUsuario(request As UpdateConfigUsuarioRequest) As IHttpActionResult
            Dim configuracoes As New GerConfiguracoesUAU
            Try
                ' Tipo 0 works on the ContadorBIUAU counter. Any other Tipo value works on the
                ' TermoBIUAU acceptance flag.
                Dim cfg = If(request.Tipo = 0, "ContadorBIUAU", "TermoBIUAU")
                Dim config As New ConfigUsuariosInfo
                Dim chave As New ConfigUsuarios

                config.Configuracao_cfg = cfg
                config.Usuario_cfg = request.UsuarioUAU
                chave = configuracoes.ConsultarConfigUsuariosPorChave(cfg, request.UsuarioUAU)

                ' Tipo 1 with TermoBIUAU true is read-only: it returns whether the stored value
                ' equals "1", or False when no row exists, and writes nothing. Other non-zero Tipo
                ' values fall through to the write path below.
                If request.Tipo = 1 AndAlso request.TermoBIUAU = True Then
                    If Not chave.DefaultView.EOF Then
                        Dim Valor = chave.DefaultView.Fields("Valor_cfg").Value.ToString()
                        Return Ok(Valor = "1")
                    Else
                        Return Ok(False)
                    End If
                End If

                ' First write for this user: the counter starts at "1", and the term flag is
                ' stored as "1" or "0" according to AceitarTermoBIUAU.
                If chave.DefaultView.EOF Then
                    If request.Tipo = 0 Then
                        config.Valor_cfg = "1"
                    Else
                        If request.AceitarTermoBIUAU Then
                            config.Valor_cfg = "1"
                        Else
                            config.Valor_cfg = "0"
                        End If
                    End If

                    chave.Insert(config)
                Else
                    If request.Tipo = 0 Then
                        Dim iValor As Integer
                        ' The counter increments the stored text, e.g. "4" becomes "5". A stored
                        ' value that does not parse as an integer, including an empty one,
                        ' restarts the count at 1.
                        If Integer.TryParse(chave.DefaultView.Fields("Valor_cfg").Value.ToString(), iValor) Then
                            iValor = iValor + 1
                        Else
                            iValor = 1
                        End If
                        config.Valor_cfg = iValor.ToString()
                    Else
                        If request.AceitarTermoBIUAU Then
                            config.Valor_cfg = "1"
                        Else
                            config.Valor_cfg = "0"
                        End If
                    End If

                    ' Alter rewrites the existing row with the value computed above.
                    chave.Alter(config)
                End If

                Return Ok(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Retorna a configuração do número de casa decimais
        ''' </summary>
        ''' <remarks>Changelog:
        ''' 20201102: Tarefa #70590 - Inclusão do método ObterConfiguracaoDeCasasDecimais
        ''' </remarks>
        <Route("ObterConfiguracaoDeCasasDecimais")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.ConfigGerais.CasaDecimal))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterConfiguracaoDeCasasDecimais() As IHttpActionResult
            Try
                ' Using disposes the GerConfiguracoesUAU when Return leaves the block, and also
                ' when the call throws before the Catch runs.
                Using configuracoes As GerConfiguracoesUAU = New GerConfiguracoesUAU()
                    Return Ok(configuracoes.ObterConfiguracaoDeCasasDecimais())
                End Using
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("RetornarVersaoWS")>
        <Integracao>
        <AllowAnonymous>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function RetornarVersaoWS() As IHttpActionResult

            Try
                Dim version As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
                Return Ok(version)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("RetornarVersaoBD")>
        <Integracao>
        <AllowAnonymous>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function RetornarVersaoBD() As IHttpActionResult

            Try
                Dim configuracoes As New GerConfiguracoesUAU
                ' The action is anonymous, like RetornarVersaoWS, so the database version is
                ' readable without credentials.
                Return Ok(configuracoes.ConsultarVersaoBD())

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

#End Region

    End Class

End Namespace
