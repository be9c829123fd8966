' Serves attachment operations over HTTP: linking records to attachments, checking whether a
' record exists, querying occurrences and their restrictions, storing and reading files in the
' configured local attachment folder or in S3, managing comments, deleting attachments and zipping
' files for download. Each action creates its own GerAnexo, ArquivosService, CommonsIntegration or
' GerConfiguracoesUAU on every call, so requests share no state, and the local folder is read from
' the "wcaminhofoto" general setting each time it is needed. Most actions wrap their work in Try
' and turn any exception into ResponseHandler.ServerError, while failed checks return
' ResponseHandler.BadRequest. Several file actions accept a name written as "name|origin", where
' an origin of 2 selects S3. ListaArquivoPorChave must call ValidateRequest before
' FormatRequestChave, because FormatRequestChave indexes AllowedKeys without checking that the key
' is present.
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Web.Http
Imports System.Text
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Anexos
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.DTOs
Imports Talledex.UAU.Geral.AppService.Arquivos
Imports Talledex.UAU.Geral.AppService.Arquivos.Interfaces
Imports Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade
Imports Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Anexo
Imports MetodosGerais = Talledex.UAU.Comp.MetodosGerais
Imports TipoSelecaoComentario = Talledex.UAU.Comp.GerAnexo.TipoSelecaoComentario

Namespace Anexo
    ''' <summary>
    ''' Every action below is reached under this versioned prefix, for example
    ''' api/v1.0/Anexo/AtualizarVinculos, with the version taken from the URL segment.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Anexo")>
    Public Class AnexoController
        Inherits ApiController

        ''' <summary>
        ''' Splits the company out of the key when asked, then returns the result of
        ''' GerAnexo.AtualizarVinculos for the attachment type, key, company and execution flag.
        ''' </summary>
        <Route("AtualizarVinculos")>
        Public Function AtualizarVinculos(request As AtualizarVinculosRequest) As IHttpActionResult

            Try


                Dim ger As New GerAnexo
                Dim empresa As String = ""
                ' Because this is And and not AndAlso, TemCampoEmpresa runs even when
                ' separarchave_empresa is False. The key is split only when both conditions are
                ' true. Otherwise the key is sent unchanged together with the company given in the
                ' request.
                If ger.TemCampoEmpresa(request.chave) And request.separarchave_empresa Then
                    ' The company must be read from request.chave before the next line overwrites
                    ' request.chave with the key without the company. Swapping the two lines would
                    ' read the company from the already stripped key.
                    empresa = ger.RetornarConstanteValor(request.chave, GerAnexo.TipoValor.ValorEmpresa, True)
                    request.chave = ger.RetornarConstanteValor(request.chave, GerAnexo.TipoValor.ConstChaveSemEmpresa, True)
                Else
                    empresa = request.empresa
                End If


                Return Ok(ger.AtualizarVinculos(request.tipo_anexo, request.chave, empresa, request.pode_executar))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Applies the same company-splitting rule as AtualizarVinculos, then asks GerAnexo whether
        ''' a record exists for the key and company.
        ''' </summary>
        <Route("VerificarExistenciaRegistro")>
        Public Function VerificarExistenciaRegistro(request As VerificarExistenciaRegistroRequest) As IHttpActionResult

            ' In Visual Basic a Nothing string compares equal to "", so both a missing key and an
            ' empty key return False without touching GerAnexo.
            If request.chave = "" Then Return Ok(False)

            Try
                Dim ger As New GerAnexo
                Dim empresa As String = ""
                If ger.TemCampoEmpresa(request.chave) And request.separarchave_empresa Then
                    empresa = ger.RetornarConstanteValor(request.chave, GerAnexo.TipoValor.ValorEmpresa, True)
                    request.chave = ger.RetornarConstanteValor(request.chave, GerAnexo.TipoValor.ConstChaveSemEmpresa, True)
                Else
                    empresa = request.empresa
                End If


                Return Ok(ger.VerificarExistenciaRegistro(request.chave, empresa))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try


        End Function

        ''' <summary>
        ''' Hands the command text to GerAnexo.ExecutarTodosComandos and returns 200 with no body.
        ''' There is no Try here, so an exception reaches the Web API pipeline instead of
        ''' ResponseHandler.
        ''' </summary>
        <Route("ExecutarComandosSql")>
        Public Function ExecutarComandosSql(request As ExecutarComandosSqlRequest) As IHttpActionResult

            ' An empty or Nothing command is rejected before any GerAnexo instance is created.
            If request.comando = "" Then Return ResponseHandler.BadRequest("Implementado apenas para usuários do tipo pessoa!", "")

            Dim ger As New GerAnexo
            ger.ExecutarTodosComandos(request.comando)

            Return Ok()
        End Function

        ''' <summary>
        ''' Returns the occurrences with the requested status as JSON.
        ''' </summary>
        <Route("ConsultarOcorrencia")>
        Public Function ConsultarOcorrencia(request As ConsultarOcorrenciaRequest) As IHttpActionResult

            Dim ger As New GerAnexo

            Try
                ' The query result is converted through its DefaultView into a DataSet, and
                ' Utilitarios.RetornaDataSetJson then serializes that DataSet.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(ger.ConsultarOcorrencia(request.status).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Lists the occurrence links that restrict the given key and company, as JSON.
        ''' </summary>
        <Route("ConsultarOcorrenciaVinculoPorRestricao")>
        Public Function ConsultarOcorrenciaVinculoPorRestricao(request As ConsultarOcorrenciaVinculoPorRestricaoRequest) As IHttpActionResult

            Dim ger As New GerAnexo
            ' This OcorrenciaVinculo instance is created only so that its QuerySource can be
            ' passed to the DataSet conversion.
            Dim ocovinc As New OcorrenciaVinculo

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(ger.ConsultarOcorrenciaVinculoPorRestricao(request.enumoco_restricao, request.chave, request.empresa).DefaultView, ocovinc.QuerySource))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Returns the GerAnexo validation result for the restriction, key, company and message
        ''' directly as the response body.
        ''' </summary>
        <Route("ValidarRestOcorrenciaVinculo")>
        Public Function ValidarRestOcorrenciaVinculo(request As ValidarRestOcorrenciaVinculoRequest) As IHttpActionResult

            Dim ger As New GerAnexo

            Try
                Return Ok(ger.ValidarRestOcorrenciaVinculo(request.enumoco_restricao, request.chave, request.lng_emp, request.mensagem))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Runs the same restriction query as ConsultarOcorrenciaVinculoPorRestricao and turns the
        ''' first matching row into a readable multi-line message.
        ''' </summary>
        <Route("RetornaMensRestricaoOcorrenciaVinculo")>
        Public Function RetornaMensRestricaoOcorrenciaVinculo(request As RetornaMensRestricaoOcorrenciaVinculoRequest) As IHttpActionResult

            Dim ger As New GerAnexo
            Dim ocovinc As New OcorrenciaVinculo
            Dim dt As DataTable

            Try
                ' Tables(0) assumes the conversion always produces at least one table. An empty
                ' table is handled further down.
                dt = MetodosGerais.RetornaDataSet(ger.ConsultarOcorrenciaVinculoPorRestricao(request.enumoco_restricao, request.chave, request.empresa).DefaultView, ocovinc.QuerySource).Tables(0)

                Dim mensagemSA As New StringBuilder
                ' With no matching rows the builder stays empty, so the caller gets 200 with an
                ' empty string, meaning there is no restriction. With several rows, only the first
                ' row is described.
                If dt.Rows.Count > 0 Then
                    mensagemSA.Append("Há restrição no registro pela ocorrência vinculada.")
                    mensagemSA.AppendLine()
                    mensagemSA.Append("Ocorrência: " & dt.Rows(0)("Num_oco") & " - " & dt.Rows(0)("Descr_oco"))
                    mensagemSA.AppendLine()
                    mensagemSA.Append("Restrição: " & dt.Rows(0)("Num_ocr") & " - " & dt.Rows(0)("Descr_ocr"))
                    mensagemSA.AppendLine()
                    mensagemSA.Append("Vinculo do registro: '" & dt.Rows(0)("NumDoc_ocv") & "'")
                    mensagemSA.AppendLine()
                    ' The company line is added only when Empresa_ocv holds a value. A DBNull
                    ' company leaves the line out instead of printing "Empresa: " with nothing
                    ' after it.
                    If Not dt.Rows(0)("Empresa_ocv").Equals(DBNull.Value) Then
                        mensagemSA.Append("Empresa: " & dt.Rows(0)("Empresa_ocv"))
                        mensagemSA.AppendLine()
                    End If
                    ' The extra AppendLine leaves a blank line between the details and the closing
                    ' instruction.
                    mensagemSA.AppendLine()
                    mensagemSA.Append("Deverá ser finalizada a ocorrência vinculada para liberar o registro!")
                End If

                Return Ok(mensagemSA.ToString)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Writes the uploaded bytes under the given name into the attachment folder from the
        ''' "wcaminhofoto" setting, using GerAnexo.GravarArquivos.
        ''' </summary>
        <Route("TestaFuncionalidadeAnexo")>
        Public Function TestaFuncionalidadeAnexo(request As TestaFuncionalidadeAnexoRequest) As IHttpActionResult

            Dim ger As New GerAnexo
            Dim gerConfig As New GerConfiguracoesUAU

            Try
                Dim caminho As String = gerConfig.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")
                ger.GravarArquivos(request.file, request.nome_arquivo, caminho)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                ger = Nothing
                gerConfig = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the files linked to an identifier as JSON.
        ''' </summary>
        <Route("ConsultarArquivoPorIdentificador")>
        Public Function ConsultarArquivoPorIdentificador(request As ConsultarArquivoPorIdentificadorRequest) As IHttpActionResult

            Try
                Dim ger As New GerAnexo

                Dim grid As New DataSet

                ' The rows go into a DataSet table named "ArquivoVinculado", so that name is the
                ' table name in the serialized JSON.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(grid, ger.ConsultarArquivoPorIdentificador(request.identificador, "").DefaultView, "ArquivoVinculado")

                Return Utilitarios.RetornaDataSetJson(grid)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Links a batch of files for a user by copying each request item into GerAnexo's own
        ''' EstruturaAnexo type and calling GerAnexo.VincularListaArquivos once.
        ''' </summary>
        <Route("VincularListaArquivos")>
        Public Function VincularListaArquivos(request As VincularListaArquivosRequest) As IHttpActionResult

            Try
                Dim ger As New GerAnexo
                Dim lista As New List(Of GerAnexo.EstruturaAnexo)
                Dim estrutura As New GerAnexo.EstruturaAnexo

                ' Only the path, content, identifier and name are copied across. A Nothing
                ' lista_arquivos makes For Each throw, and the catch below turns that into a
                ' server error.
                For Each arquivo As EstruturaAnexo In request.lista_arquivos
                    estrutura.CaminhoArquivo = arquivo.CaminhoArquivo
                    estrutura.ConteudoArquivo = arquivo.ConteudoArquivo
                    estrutura.Identificador = arquivo.Identificador
                    estrutura.NomeArquivo = arquivo.NomeArquivo
                    lista.Add(estrutura)
                Next

                Return Ok(ger.VincularListaArquivos(lista, request.usuario))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Lists the comments recorded under a constant and company, using CommonsIntegration.
        ''' </summary>
        <Route("ConsultarComentariosPorConstante")>
        Public Function ConsultarComentariosPorConstante(request As ConsultarComentariosRequest) As IHttpActionResult
            Try

                Dim commons = New Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
                ' tipo_comentario can be Nothing. If() then passes -1 to the service instead, and
                ' the three actions after this one use the same fallback.
                Dim listaComentarios As List(Of AnexoComentarioDTO) = commons.ListarComentariosPorConstante(request.constante, request.empresa, If(request.tipo_comentario, -1))

                Return Ok(listaComentarios)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Like ConsultarComentariosPorConstante, but calls
        ''' CommonsIntegration.ListarComentariosSomenteConstante, which selects comments by the
        ''' constant alone.
        ''' </summary>
        <Route("ConsultarComentariosSomenteConstante")>
        Public Function ConsultarComentariosSomenteConstante(request As ConsultarComentariosRequest) As IHttpActionResult
            Try

                Dim commons = New Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
                Dim listaComentarios As List(Of AnexoComentarioDTO) = commons.ListarComentariosSomenteConstante(request.constante, request.empresa, If(request.tipo_comentario, -1))

                Return Ok(listaComentarios)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns only the number of comments for the constant and company, not the comments
        ''' themselves.
        ''' </summary>
        <Route("QuantidadeComentariosPorConstante")>
        Public Function QuantidadeComentariosPorConstante(request As ConsultarComentariosRequest) As IHttpActionResult
            Try

                Dim commons = New Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
                Dim quantidadeComentarios As Integer = commons.QuantidadeComentariosPorConstante(request.constante, request.empresa, If(request.tipo_comentario, -1))

                Return Ok(quantidadeComentarios)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns one integer from CommonsIntegration.QuantidadeDeComentariosAquivosAnexos for the
        ''' constant, company and comment type.
        ''' </summary>
        <Route("QuantidadeComentariosArquivosPorConstante")>
        Public Function QuantidadeComentariosArquivosPorConstante(request As ConsultarComentariosRequest) As IHttpActionResult
            Try

                Dim commons = New Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
                Dim quantidadeComentariosArquivos As Integer = commons.QuantidadeDeComentariosAquivosAnexos(request.constante, request.empresa, If(request.tipo_comentario, -1))

                Return Ok(quantidadeComentariosArquivos)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Takes two separate constants, one for comments and one for files, instead of the single
        ''' constant used by the previous actions.
        ''' </summary>
        <Route("QuantidadeComentariosArquivosSomenteConstante")>
        Public Function QuantidadeComentariosArquivosSomenteConstante(request As ConsultarComentariosArquivosRequest) As IHttpActionResult
            Try

                Dim commons = New Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
                Dim quantidadeComentariosArquivos As Integer = commons.QuantidadeDeComentariosAquivosSomenteConstanteAnexos(request.constComentario, request.constArquivo, request.empresa, If(request.tipo_comentario, -1))

                Return Ok(quantidadeComentariosArquivos)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Reads one attachment, from S3 or from the local attachment folder, and returns its bytes
        ''' as a Base64 string. There is no Try here, so any error reaches the Web API pipeline.
        ''' </summary>
        <Route("RetornaArquivoEmBytesBase64")>
        Public Function RetornaArquivoEmBytesBase64(request As RetornaArquivoEmBytesRequest) As IHttpActionResult

            Dim ger As New GerAnexo
            Dim gerConfig As New GerConfiguracoesUAU
            Dim foo() As Byte

            Dim caminho As String = gerConfig.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")
            ' Local storage is the default whenever the name carries no origin suffix.
            Dim origem As Integer = 1

            Dim nomeArquivo As String = String.Empty
            nomeArquivo = request.nome_arquivo
            ' nome_arquivo must not be Nothing, because Contains is called on it directly. For
            ' example, "doc.pdf|2" gives the name "doc.pdf" and origin 2, while "doc.pdf" keeps
            ' origin 1.
            If request.nome_arquivo.Contains("|") Then
                nomeArquivo = request.nome_arquivo.Split(CChar("|")).FirstOrDefault
                ' The origin comes from the last segment, so in "a|b|2" the name is "a", the
                ' origin is 2 and "b" is dropped. CInt throws if the last segment is not numeric.
                origem = CInt(request.nome_arquivo.Split(CChar("|")).LastOrDefault)
            End If

            ' Only an origin of 2 goes to S3. Any other value, including 0 or 3, is read from the
            ' local folder.
            If origem = 2 Then
                Dim serviceArq As New ArquivosService()
                foo = serviceArq.BuscarArquivoAnexoAwSs3(nomeArquivo)
            ElseIf Not Path.GetFullPath(caminho & "\" & nomeArquivo).StartsWith(Path.GetFullPath(caminho & "\"), StringComparison.OrdinalIgnoreCase) Then
                Return ResponseHandler.BadRequest("O arquivo deve estar na pasta de anexos configurada.", "")
            Else
                foo = ger.RetornaArquivoEmBytes(caminho & "\" & nomeArquivo)
            End If

            Return Ok(Convert.ToBase64String(foo))

        End Function

        ''' <summary>
        ''' Runs the same lookup as RetornarArquivosEmListaBytes but does not first check that the
        ''' identifier exists. Each entry is reduced to its path, name, identifier, origin and
        ''' bucket name, so file contents are not in the response.
        ''' </summary>
        <Route("RetonarInfoArquivos")>
        Public Function RetonarInfoArquivos(request As RetornarArquivosEmListaBytesRequest) As IHttpActionResult

            Try
                Dim ger As New GerAnexo

                Dim arquivos As List(Of GerAnexo.EstruturaAnexo)
                ' A missing name list is passed on as Nothing. Otherwise the names are converted
                ' to a List before the call.
                If request.listanomes_arquivos Is Nothing Then
                    arquivos = ger.RetornarArquivosEmListaBytes(request.identificador, Nothing, request.empresa)
                Else
                    arquivos = ger.RetornarArquivosEmListaBytes(request.identificador, request.listanomes_arquivos.ToList, request.empresa)
                End If

                Return Ok(arquivos.Select(Function(e) New With {e.CaminhoArquivo, e.NomeArquivo, e.Identificador, e.Origem, e.NomeBucker}))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Links one file to an identifier for a user through
        ''' GerAnexo.VincularArquivoComCaminhoExclusivo. The exclusive path and the
        ''' controlaAnexoUAUWeb flag are passed on unchanged. Returns 200 with no body.
        ''' </summary>
        <Route("AnexarArquivo")>
        <SwaggerResponse(HttpStatusCode.OK, "Anexo", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function AnexarArquivo(request As AnexarArquivoRequest) As IHttpActionResult

            Try
                Dim ger As New GerAnexo

                ger.VincularArquivoComCaminhoExclusivo(request.arquivo, request.identificador, request.nome, request.usuario, request.caminhoExclusivo, request.controlaAnexoUAUWeb)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Decodes a Base64 image, builds an Arquivo entity for it and stores it with
        ''' ArquivosService.GravarArquivo. Storage errors of type InvalidOperationException become a
        ''' 400, and all other errors become a 500.
        ''' </summary>
        <Route("AnexarBase64Imagem")>
        <SwaggerResponse(HttpStatusCode.OK, "Anexo", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function AnexarBase64Imagem(request As AnexarBase64ImagemRequest) As IHttpActionResult

            Dim arquivosService As New ArquivosService()
            Dim arquivo As New Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade.Arquivo
            Try
                ' Input that is not valid Base64 throws a FormatException, and the outer catch
                ' reports it as a server error. This happens before the origin is checked.
                arquivo.bytes = Convert.FromBase64String(request.arquivo)
                arquivo.Identificador = request.identificador
                arquivo.Nome = request.nome.Replace("/", Path.DirectorySeparatorChar).Split(CChar("/")).LastOrDefault
                arquivo.Usuario = request.usuario
                arquivo.Extensao = request.extensaoImagem
                ' Without a directory the path is "\name.extension". With the directory
                ' "fotos/obra", the name "img" and the extension "png", Diretorio becomes
                ' "fotos\obra" on Windows and Caminho becomes "fotos\obra\img.png".
                If request.caminho Is Nothing OrElse String.IsNullOrEmpty(request.caminho) Then
                    arquivo.Diretorio = String.Empty
                    arquivo.Caminho = "\" & arquivo.Nome & "." & arquivo.Extensao
                Else
                    arquivo.Diretorio = request.caminho.Replace("/", Path.DirectorySeparatorChar)
                    arquivo.Caminho = (arquivo.Diretorio & "\" & arquivo.Nome & "." & arquivo.Extensao).Replace("\\\\", "\\")
                End If
                arquivo.Url = Nothing
                arquivo.Empresa = Nothing
                arquivo.CaminhoPadrao = Nothing

                ' The origin is checked only after the entity has been built. Origins 0, 1 and 2
                ' are accepted, and anything else returns 400 without writing.
                If request.origem <> 0 And request.origem <> 1 And request.origem <> 2 Then
                    Return ResponseHandler.BadRequest("Origem permitida -> ( 1-Local ou 2-AWS S3. )", "")
                Else
                    ' An origin of 0 is stored as 99, and 1 and 2 are kept as they are. The same
                    ' mapping is used in AnexarArquivosBase64Request.
                    arquivo.Origem = IIf(request.origem = 0, 99, request.origem)
                End If

                Dim textoMensagemException As New StringBuilder
                ' The inner Try treats only InvalidOperationException as a reportable storage
                ' message. Any other exception is thrown again to the outer catch, which returns a
                ' server error.
                Try
                    arquivosService.GravarArquivo(arquivo, CByte(arquivo.Origem))
                Catch e As InvalidOperationException
                    textoMensagemException.AppendLine(e.Message)
                Catch ex2 As Exception
                    Throw
                End Try

                ' An empty builder means GravarArquivo raised no InvalidOperationException, so the
                ' response is True. Otherwise the collected message is returned as a 400.
                If String.IsNullOrEmpty(textoMensagemException.ToString) Then
                    Return Ok(True)
                Else
                    Return ResponseHandler.BadRequest(textoMensagemException.ToString, "")
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the comment key list from a new ListaDeChavesComentarioAnexo. These are the keys
        ''' that ValidateRequest checks against through AllowedKeys.
        ''' </summary>
        <Route("ConsultarChavesComentario")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso", GetType(UAUApi.Models.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function ConsultarChavesComentario() As IHttpActionResult

            Dim listaChaves As New ListaDeChavesComentarioAnexo

            Try
                Return Ok(listaChaves.Chaves)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Checks a comment request and saves it through GerAnexo.GravarComentarioAnexo. Private
        ''' comments need either users or groups, never both, and every listed user or group must
        ''' exist. Public and internal comments must have neither list filled.
        ''' </summary>
        <Route("GravarComentarioAnexo")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso", GetType(UAUApi.Models.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function GravarComentarioAnexo(request As AnexarComentarioRequest) As IHttpActionResult
            Dim ger As New GerAnexo
            Dim resultado As ResultadoExecucao
            Dim listaUsrGrupoUsr As String = Nothing
            Dim tipoSelecao As Integer = 0
            ' 0 -> usuário | 1 -> Grupo de usuários
            Dim qntdUsuarios As Integer = 0
            Dim qntdGruposUsuarios As Integer = 0
            Dim itensUsrGrupoUsr() As String
            Dim nomeItensInexistentes As New List(Of String)
            Dim permiteMsgUsrGrupoUsrCorreta As Boolean = False
            Dim gerenciarUsuarios As New GerUsuarios
            Try
                ' A Nothing body is rejected before any of its properties are read.
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.", "")
                End If

                ' Only the types 0, 1 and 2 are accepted. Any other number returns 400 before the
                ' lists are looked at.
                If request.TipoComentario <> 0 And
                   request.TipoComentario <> 1 And
                   request.TipoComentario <> 2 Then

                    Return ResponseHandler.BadRequest("Tipo de comentário permitido -> ( 0-Publico, 1-Privado, 2-Interna ).", "")
                End If

                ' Any non-Nothing user list, even an empty one, sets the flag used for the wording
                ' of the message further down, and fills the item array with the user logins.
                If Not IsNothing(request.UsuarioPrivado) Then
                    permiteMsgUsrGrupoUsrCorreta = True
                    itensUsrGrupoUsr = request.UsuarioPrivado.Select(Function(x) x.Login_usr).ToList.ToArray
                    qntdUsuarios = request.UsuarioPrivado.Count()
                End If

                If Not IsNothing(request.GrupoPrivado) Then
                    ' Group codes replace the array only when there are no users. When both lists
                    ' have entries, the array keeps the logins, and both comment branches below
                    ' reject that case anyway.
                    If qntdUsuarios = 0 Then itensUsrGrupoUsr = request.GrupoPrivado.Select(Function(x) x.Cod_cad).ToList.ToArray
                    qntdGruposUsuarios = request.GrupoPrivado.Count()
                End If

                ' Verifica se o tipo de comentário é "Privado"
                If request.TipoComentario = 1 Then

                    ' Verifica se a lista de usuarios e de grupo de usuários estão vazio
                    If IsNothing(request.UsuarioPrivado) And
                        IsNothing(request.GrupoPrivado) Then
                        ' This check runs only for private comments, when both lists are Nothing.
                        Return ResponseHandler.BadRequest("Para comentários privados ‘’1-Privado’, é necessário informar, ou a lista de usuários ‘’UsuarioPrivado’’ ou a lista de grupos de usuários ‘’GrupoPrivado’’.", "")
                    End If

                    ' Verifica se a lista de usuarios e de grupo de usuários possui algum item. E ve qual tipo de item foi preechido
                    If CBool(qntdUsuarios > 0) And
                       CBool(qntdGruposUsuarios > 0) Then
                        ' A private comment may have users or groups but not both. For example,
                        ' one user and one group returns 400 here.
                        Return ResponseHandler.BadRequest("E somente possível adicionar ou usuários ‘’UsuarioPrivado’’ ou grupos de usuários ‘’GrupoPrivado’’ para comentários privados ‘’1-Privado’’, não ambos.", "")
                    End If

                    ' Any user entry makes this a user selection. Otherwise the items are treated
                    ' as group codes.
                    tipoSelecao = IIf(qntdUsuarios > 0, TipoSelecaoComentario.Usuario, TipoSelecaoComentario.Grupo)

                    If tipoSelecao = TipoSelecaoComentario.Usuario Then ' Verifica se os usuários existem

                        ' Every login is checked, and all missing logins are collected first, so
                        ' one response names all of them. For example, missing u1 and u2 gives
                        ' "Usuário(s) ''u1, u2'' não existe(m)."
                        For Each item As String In itensUsrGrupoUsr
                            If Not gerenciarUsuarios.VerificarSeUsuarioExiste(item) Then
                                nomeItensInexistentes.Add(item)
                            End If
                        Next
                        If nomeItensInexistentes.Count > 0 Then
                            Return ResponseHandler.BadRequest("Usuário(s) ''" & Join(nomeItensInexistentes.ToArray(), ", ") & "'' não existe(m).", "")
                        End If

                    Else ' Vefifica se os grupos de usuários existem

                        ' Each group code is checked with GerUsuarios.VerificarSeGrupoUsrExiste,
                        ' and all missing codes are collected in the same way as the users above.
                        For Each item As String In itensUsrGrupoUsr
                            If Not gerenciarUsuarios.VerificarSeGrupoUsrExiste(item) Then
                                nomeItensInexistentes.Add(item)
                            End If
                        Next
                        If nomeItensInexistentes.Count > 0 Then
                            Return ResponseHandler.BadRequest("Grupo(s) de usuários ''" & Join(nomeItensInexistentes.ToArray(), ", ") & "'' não existe(m).", "")
                        End If
                    End If
                    ' The checked items are joined with ", ", so the logins u1 and u2 are sent to
                    ' GerAnexo as "u1, u2".
                    listaUsrGrupoUsr = Join(itensUsrGrupoUsr, ", ")
                    If IsNothing(listaUsrGrupoUsr) Then
                        ' The message names UsuarioPrivado whenever a user list was sent, and
                        ' GrupoPrivado otherwise.
                        Return ResponseHandler.BadRequest("Informe a lista de " + IIf(permiteMsgUsrGrupoUsrCorreta, "‘’UsuarioPrivado’’", "‘’GrupoPrivado’’"))
                    End If
                Else
                    ' Verifica se os tipos de comentários públicos "Público" e "Interno" não estão com as listas preenchidas
                    If CBool(qntdUsuarios > 0) Or
                       CBool(qntdGruposUsuarios > 0) Then
                        ' Public and internal comments reject any user or group entry. tipoSelecao
                        ' then stays 0 and the list stays Nothing for the save call.
                        Return ResponseHandler.BadRequest("Tanto a lista de ''Usuários'' quanto a lista de ''Grupos de usuários'' deverão estar vazias, pois comentários ''0-Público ou 2-Interno'' são visíveis por todos os usuários.", "")
                    End If
                End If

                ' Saves the comment with its key, fields, text, author, type and selection mode,
                ' plus the joined users or groups, which are Nothing for comments that are not
                ' private.
                resultado = ger.GravarComentarioAnexo(request.Chave,
                                                      request.Campos,
                                                      request.Comentario,
                                                      request.Usuario,
                                                      request.TipoComentario,
                                                      tipoSelecao,
                                                      listaUsrGrupoUsr)
                ' A result that reports failure becomes a 400 carrying GerAnexo's message. On
                ' success the whole ResultadoExecucao is returned.
                If resultado.Sucesso.Equals(False) Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                Return Ok(resultado)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Stores a list of Base64 files for one user and company. Each item is mapped to an
        ''' Arquivo with Utilitarios.MapRequestToArquivo and written with
        ''' ArquivosService.GravarArquivo, and storage messages are gathered across all items.
        ''' </summary>
        <Route("AnexarArquivosBase64Request")>
        <SwaggerResponse(HttpStatusCode.OK, "Anexo", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function AnexarArquivosBase64Request(request As AnexarArquivosBase64Request) As IHttpActionResult

            Try

                Dim arquivosService As New ArquivosService()
                Dim arquivos As New Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade.Arquivo
                Dim textoMensagemException As New StringBuilder

                For Each item As UAUApi.Models.Anexo.EstruturaAnexoBase64 In request.lista_arquivos

                    ' An item with an invalid origin ends the whole request with 400. Files
                    ' written for earlier items in the loop are not removed.
                    If item.Origem <> 0 And item.Origem <> 1 And item.Origem <> 2 Then
                        Return ResponseHandler.BadRequest("Origem permitida -> ( 1-Local ou 2-AWS S3. )", "")
                    End If

                    arquivos = Utilitarios.MapRequestToArquivo(request.usuario, request.empresa, item)

                    Try
                        ' An origin of 0 is sent to the service as 99, the same mapping as in
                        ' AnexarBase64Imagem.
                        arquivosService.GravarArquivo(arquivos, CByte(IIf(item.Origem = 0, 99, item.Origem)))
                    Catch e As InvalidOperationException
                        ' An InvalidOperationException adds its message and the loop goes on to
                        ' the next file. Any other exception stops the loop and becomes a server
                        ' error.
                        textoMensagemException.AppendLine(e.Message)
                    Catch ex2 As Exception
                        Throw
                    End Try
                Next

                ' An empty message builder returns 200 with no body. Otherwise all collected
                ' messages return together as one 400.
                If String.IsNullOrEmpty(textoMensagemException.ToString) Then
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(textoMensagemException.ToString, "")
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' The route is ListarDiretorios, which is what callers use, whatever the method is named.
        ''' It returns the directory structure below the given path for the given origin, with False
        ''' as the service's third argument.
        ''' </summary>
        <Route("ListarDiretorios")>
        <SwaggerResponse(HttpStatusCode.OK, "Lista de diretorios", GetType(List(Of IArquivo)))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function ListarDirsetorios(diretorio As DiretorioRequest) As IHttpActionResult
            Try

                Dim serviceArq As New ArquivosService()
                Dim arquivos As New Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade.Arquivo
                Dim dirs As List(Of IArquivo) = serviceArq.ObterEstruturaDiretorios(diretorio.Caminho, diretorio.Origem, False)

                Return Ok(dirs)
            Catch ex As Exception
                ' Unlike most actions here, an error is returned as 400 with the exception message
                ' instead of a server error.
                Return ResponseHandler.BadRequest(ex.Message, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the storage integrations found by
        ''' ArquivosService.CarregarInformacoesIntegracoes, called with an empty string.
        ''' </summary>
        <Route("ListarArmazenamentos")>
        <SwaggerResponse(HttpStatusCode.OK, "Lista de armazenamentos de arquivos", GetType(List(Of ITipoArmazenamento)))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function ListarArmazenamentos() As IHttpActionResult

            Try

                Dim serviceArq As New ArquivosService()

                Dim armazenamentos() As ITipoArmazenamento = serviceArq.CarregarInformacoesIntegracoes("")

                Return Ok(armazenamentos)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Same lookup as RetornaArquivoEmBytesBase64, but the byte array is returned as it is, and
        ''' Web API's JSON formatter writes it as a Base64 string. Unlike that action, it also takes
        ''' an origin field and allows a Nothing name.
        ''' </summary>
        <Route("RetornaArquivoEmBytes")>
        <SwaggerResponse(HttpStatusCode.OK, "Arquivo em bytes", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function RetornaArquivoEmBytes(request As RetornaArquivoEmBytesRequest) As IHttpActionResult

            Dim arquivosService As New ArquivosService()
            Dim foo() As Byte
            Dim ger As New GerAnexo
            Dim gerConfig As New GerConfiguracoesUAU

            Dim caminho As String = gerConfig.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")
            Dim origem As Integer = 1

            Dim nomeArquivo As String = String.Empty
            ' Any origin other than 2 in the request is treated as local, origin 1.
            origem = IIf(request.origem <> 2, 1, 2)
            ' A Nothing name leaves nomeArquivo empty and skips the suffix parsing. A "|origin"
            ' suffix in the name overrides request.origem, so a body origin of 2 with the name
            ' "a.pdf|1" reads the file locally.
            If Not IsNothing(request.nome_arquivo) Then
                nomeArquivo = request.nome_arquivo
                If request.nome_arquivo.Contains("|") Then
                    nomeArquivo = request.nome_arquivo.Split(CChar("|")).FirstOrDefault
                    origem = CInt(request.nome_arquivo.Split(CChar("|")).LastOrDefault)
                End If
            End If

            If origem = 2 Then
                foo = arquivosService.BuscarArquivoAnexoAwSs3(nomeArquivo)
            ElseIf Not Path.GetFullPath(caminho & "\" & nomeArquivo).StartsWith(Path.GetFullPath(caminho & "\"), StringComparison.OrdinalIgnoreCase) Then
                Return ResponseHandler.BadRequest("O arquivo deve estar na pasta de anexos configurada.", "")
            Else
                foo = ger.RetornaArquivoEmBytes(caminho & "\" & nomeArquivo)
            End If

            Return Ok(foo)

        End Function

        ''' <summary>
        ''' Returns the files linked to an identifier together with their content. When a name list
        ''' is given, it is passed on so that GerAnexo can limit the result.
        ''' </summary>
        <Route("RetornarArquivosEmListaBytes")>
        <SwaggerResponse(HttpStatusCode.OK, "Lista com os dados dos arquivos e o conteúdo do mesmo em base64.", GetType(List(Of GerAnexo.EstruturaAnexo)))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function RetornarArquivosEmListaBytes(request As RetornarArquivosEmListaBytesRequest) As IHttpActionResult

            Try
                Dim ger As New GerAnexo

                ' An identifier unknown to GerAnexo.codigoIdentificadorExiste returns 400 before
                ' any file is read.
                If ger.codigoIdentificadorExiste(request.identificador) = False Then
                    Return ResponseHandler.BadRequest(String.Format("O identificador ''{0}'' não existe no sistema UAU ou não existe nenhum arquivo vinculado a este identificador.", request.identificador), "")
                End If

                If request.listanomes_arquivos Is Nothing Then
                    Return Ok(ger.RetornarArquivosEmListaBytes(request.identificador, Nothing, request.empresa))
                Else
                    Return Ok(ger.RetornarArquivosEmListaBytes(request.identificador, request.listanomes_arquivos.ToList, request.empresa))
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Exclui anexos do sistema e retorna os resultados da operação.
        ''' </summary>
        ''' <param name="request">Objeto contendo informações para exclusão dos anexos.</param>
        ''' <returns>Resultado da exclusão.</returns>
        <Route("ExcluirAnexos")>
        <SwaggerResponse(HttpStatusCode.OK, "Operação concluída (success/partial).", Nothing)>
        <SwaggerResponse(HttpStatusCode.NotFound, "Nenhum anexo localizado.", Nothing)>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Requisição inválida.", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Erro ao processar a requisição.", Nothing)>
        <Integracao>
        Public Function ExcluirAnexos(request As ExcluirAnexosRequest) As IHttpActionResult
            ' Deletes the attachments for an identifier, optionally limited to one file name and
            ' one storage origin. Returns 404 when nothing matched, and otherwise a summary that
            ' reports success or partial success.
            Try
                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Requisição vazia.", "")
                End If

                Dim ger As New GerAnexo
                Dim origemNormalizada As Integer = 1
                Dim nomeArquivoNormalizado As String = String.Empty
                ' A pipe in the name carries an origin. "foto.jpg|2" gives the name foto.jpg and
                ' origin 2, while "foto.jpg|x" or "foto.jpg|3" keeps origin 1, because only a
                ' numeric 1 or 2 is accepted.
                If Not String.IsNullOrWhiteSpace(request.nome_arquivo) Then
                    Dim partes = request.nome_arquivo.Split(CChar("|"))
                    nomeArquivoNormalizado = If(partes.Length > 0, partes(0), String.Empty)
                    Dim seg As Integer
                    If partes.Length > 1 AndAlso Integer.TryParse(partes(partes.Length - 1), seg) Then
                        If seg = 1 OrElse seg = 2 Then
                            origemNormalizada = seg
                        End If
                    End If
                End If
                ' An explicit request.origem of 1 or 2 wins over the suffix. "a.jpg|2" sent with
                ' origem 1 deletes from origin 1.
                If (request.origem = 1 OrElse request.origem = 2) Then
                    origemNormalizada = request.origem
                End If

                ' The identifier is checked only after the name has been parsed. Nothing is
                ' deleted until it is present and known to codigoIdentificadorExiste.
                If String.IsNullOrWhiteSpace(request.identificador) Then
                    Return ResponseHandler.BadRequest("O 'identificador' é obrigatório.", "")
                End If

                ' Realiza a verificação caso o identificador informado exista no sistema
                If ger.codigoIdentificadorExiste(request.identificador) = False Then
                    Return ResponseHandler.BadRequest(String.Format("A chave identificadora informada '{0}' não existe no sistema UAU.", request.identificador), "")
                End If

                ' These counters and lists are passed to GerAnexo.ExcluirAnexos, and the code
                ' below reads them afterwards as the outcome of the delete.
                Dim encontrados As Integer = 0
                Dim removidos As Integer = 0
                Dim falhas As Integer = 0
                Dim detalhesFalha As List(Of String) = Nothing
                Dim detalhesSucesso As List(Of String) = Nothing

                ger.ExcluirAnexos(
                request.identificador,
                nomeArquivoNormalizado,
                origemNormalizada,
                encontrados,
                removidos,
                falhas,
                detalhesSucesso,
                detalhesFalha
            )

                ' Nothing matched, so a 404 is returned. Its body echoes the identifier, origin
                ' and name that were used, which lets the caller see how the name and origin were
                ' resolved.
                If encontrados = 0 Then
                    Dim notFoundPayload = New With {
                    .status = "none",
                    .message = "Nenhum anexo localizado para os critérios informados.",
                    .identificador = request.identificador,
                    .origem = origemNormalizada,
                    .nomeArquivo = nomeArquivoNormalizado}
                    Return Content(HttpStatusCode.NotFound, notFoundPayload)
                End If

                ' Any failure marks the result as "partial", even when nothing was removed. For
                ' example, 3 found with 3 failures still returns 200 with status "partial".
                Dim statusGeral As String = If(falhas = 0, "success", "partial")
                ' Lists that come back as Nothing are replaced by empty lists, so the JSON always
                ' has arrays for itensExcluidos and itensFalha.
                Dim payload = New With {
                .status = statusGeral,
                .identificador = request.identificador,
                .origem = origemNormalizada,
                .nomeArquivo = nomeArquivoNormalizado,
                .encontrados = encontrados,
                .excluidos = removidos,
                .falhas = falhas,
                .itensExcluidos = If(detalhesSucesso, New List(Of String)()),
                .itensFalha = If(detalhesFalha, New List(Of String)())
            }

                Return Ok(payload)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Maps a key name and its values onto a stored attachment key, then lists the matching
        ''' file paths and their origins. There is no Try here, so errors from CInt or from the
        ''' lookup reach the Web API pipeline.
        ''' </summary>
        <Route("ListaArquivoPorChave")>
        <HttpPost>
        <SwaggerResponse(HttpStatusCode.OK, "Arquivo", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function ListaArquivoPorChave(request As ListaArquivoPorChaveRequest) As IHttpActionResult

            Dim serviceArq As New ArquivosService()
            Dim ger As New GerAnexo
            Dim gerConfig As New GerConfiguracoesUAU
            Dim listaArquivos As New List(Of String)
            ' The company starts as "0", and FormatRequestChave overwrites it through its ByRef
            ' parameter when the key has an Empresa field.
            Dim empresa As String = CStr(0)
            Dim formattedKey As String = String.Empty

            Dim caminho As String = gerConfig.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")
            Dim response As New ListaArquivoPorChaveResponse

            ' Or evaluates both checks, which is harmless here because IsNothing does not fail on
            ' Nothing. A Nothing request body itself is not guarded and throws when its properties
            ' are read.
            If IsNothing(request.Chave) Or IsNothing(request.Valores) Then
                Return BadRequest("Parâmetros inválidos. Verifique a chave e os valores informados.")
            End If

            ' Must run before FormatRequestChave, which looks up the key in AllowedKeys without
            ' checking and would throw for an unknown key.
            If Not ValidateRequest(request) Then
                Return BadRequest("Chave ou valores informados inválidos.")
            End If

            formattedKey = FormatRequestChave(request, empresa)
            response.Chave = formattedKey

            ' CInt throws if the company value is not numeric. Each returned pair holds the full
            ' path and the origin as text.
            Dim resultado As List(Of (String, String)) = ger.ConsultarCaminhoPorChave(formattedKey, CInt(empresa), caminho)

            ' The origin text in each pair is converted with CInt, so a value that is not numeric
            ' throws here.
            response.Arquivos = resultado.Select(Function(t) New ArquivoResponse() With {
                                        .CaminhoCompleto = t.Item1,
                                        .Origem = CInt(t.Item2)
                                    }).ToList()

            ' When no files match, the result is 404 with no body, and not an empty list.
            If response.Arquivos.Count = 0 Then
                Return NotFound()
            Else
                Return Ok(response)
            End If

        End Function

        ''' <summary>
        ''' The key is first normalized through MapToAllowedKey. It must then appear in AllowedKeys,
        ''' and the number of values must equal the number of fields listed for that key. For a key
        ''' with three fields, exactly three values pass, and two or four fail.
        ''' </summary>
        Public Function ValidateRequest(request As ListaArquivoPorChaveRequest) As Boolean
            Dim listaChaves As New ListaDeChavesComentarioAnexo()
            Dim normalizedKey As String = listaChaves.MapToAllowedKey(request.Chave)

            If String.IsNullOrWhiteSpace(normalizedKey) OrElse Not listaChaves.AllowedKeys.ContainsKey(normalizedKey) Then
                Return False
            End If

            Dim expectedFields As String() = listaChaves.AllowedKeys(normalizedKey)

            If request.Valores Is Nothing OrElse request.Valores.Count <> expectedFields.Length Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Builds the stored key as "&lt;normalized key&gt; &lt;values joined by -&gt;" and returns
        ''' the company through empresa. Requires a key that passed ValidateRequest, because
        ''' AllowedKeys is indexed directly.
        ''' </summary>
        Public Function FormatRequestChave(request As ListaArquivoPorChaveRequest, ByRef empresa As String) As String
            Dim listaChaves As New ListaDeChavesComentarioAnexo()
            Dim normalizedKey As String = listaChaves.MapToAllowedKey(request.Chave)
            Dim expectedFields As String() = listaChaves.AllowedKeys(normalizedKey)

            ' Buscar o valor da empresa
            Dim indiceEmpresa As Integer = Array.IndexOf(expectedFields, "Empresa")
            ' Without an "Empresa" field, or when there are too few values, the company stays "0".
            empresa = CStr(0)
            If indiceEmpresa >= 0 AndAlso request.Valores.Count > indiceEmpresa Then
                empresa = request.Valores(indiceEmpresa)
            End If

            Dim valoresFiltrados As New List(Of String)()

            ' Only "Medicao:", with its colon, and "Cotacao" keep every value, including the
            ' company. All other keys leave out the value at the Empresa position. The comparison
            ' ignores case.
            If normalizedKey.Equals("Medicao:", StringComparison.OrdinalIgnoreCase) OrElse normalizedKey.Equals("Cotacao", StringComparison.OrdinalIgnoreCase) Then
                ' Para medicao e cotação, use todos os valores sem filtrar pela Empresa
                For i As Integer = 0 To expectedFields.Length - 1
                    If i < request.Valores.Count Then
                        valoresFiltrados.Add(request.Valores(i))
                    Else
                        ' Once ValidateRequest has matched the counts, this early empty-string
                        ' return cannot be reached.
                        Return String.Empty ' Se não houver valor suficiente, retornar string vazia
                    End If
                Next
            Else
                ' Para outros casos, remova o valor da Empresa
                For i As Integer = 0 To expectedFields.Length - 1
                    If expectedFields(i) <> "Empresa" Then
                        If i < request.Valores.Count Then
                            valoresFiltrados.Add(request.Valores(i))
                        Else
                            Return String.Empty ' Se não houver valor suficiente, retornar string vazia
                        End If
                    End If
                Next
            End If

            ' This is a case-sensitive comparison, unlike the one above. With the fields
            ' {"Empresa","A","B"} and the values {"1","X","7"}, the filtered values {"X","7"}
            ' become {"7","X"}.
            If normalizedKey = "Vendas" Then
                valoresFiltrados.Reverse()
            End If
            ' Continuing that example, the result is "Vendas 7-X" with the company "1". Any other
            ' key K that drops the company would give "K X-7".
            Dim valoresConcatenados As String = String.Join("-", valoresFiltrados)
            Return String.Format("{0} {1}", normalizedKey, valoresConcatenados)
        End Function

        ''' <summary>
        ''' Builds one ZIP from a list of local or S3 files and returns it as a download. Errors are
        ''' written with Request.CreateErrorResponse, because this action returns
        ''' HttpResponseMessage instead of IHttpActionResult.
        ''' </summary>
        <Route("BaixarArquivos")>
        <HttpPost>
        <SwaggerResponse(HttpStatusCode.OK, "Arquivo", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function BaixarArquivos(requestArquivos As BaixarArquivosRequest) As HttpResponseMessage
            Dim serviceArq As New ArquivosService()
            Dim errorMessage As String = String.Empty
            Try
                ' A Nothing body or an empty list returns 400 before any path is read.
                If requestArquivos Is Nothing OrElse requestArquivos.Arquivos.Count = 0 Then
                    Return Request.CreateErrorResponse(HttpStatusCode.BadRequest, "A lista de arquivos está vazia. Verifique os dados preenchidos.")
                End If

                ' Every file must have origin 1 or 2. Unlike the single-file actions, 0 is
                ' rejected here.
                If requestArquivos.Arquivos.Any(Function(a) a.Origem <> 1 AndAlso a.Origem <> 2) Then
                    Return Request.CreateErrorResponse(HttpStatusCode.BadRequest, "Os arquivos devem conter o campo 'origem' preenchido: 1 - Caminho local ou de rede, 2 - Caminho AWS.")
                End If

                Dim formattedArquivos As New List(Of ArquivoResponse)(requestArquivos.Arquivos.Select(Function(x)
                                                                                                         Dim caminho = x.CaminhoCompleto
                                                                                                         ' A path with a single leading backslash gets a
                                                                                                         ' second one, so "\server\share\a.pdf" becomes the
                                                                                                         ' UNC path "\\server\share\a.pdf" before it is
                                                                                                         ' checked and read.
                                                                                                         If caminho.StartsWith("\") Then
                                                                                                             caminho = "\\" & caminho.Substring(1)
                                                                                                         End If
                                                                                                         Return New ArquivoResponse() With {
                                                                                                            .CaminhoCompleto = caminho,
                                                                                                            .Origem = x.Origem
                                                                                                        }
                                                                                                     End Function))

                ' The folder is resolved and always ends in exactly one separator, so the prefix
                ' C:\Anexos\ does not match C:\AnexosOutro\x.pdf.
                Dim pastaAnexos As String = Path.GetFullPath(New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
                ' Only origin 1 paths are checked against the attachment folder, after full
                ' resolution. Origin 2 paths go to GerarArquivoZip as they are.
                If formattedArquivos.Any(Function(a) a.Origem = 1 AndAlso Not Path.GetFullPath(a.CaminhoCompleto).StartsWith(pastaAnexos, StringComparison.OrdinalIgnoreCase)) Then
                    Return Request.CreateErrorResponse(HttpStatusCode.BadRequest, "Os arquivos de origem 1 devem estar na pasta de anexos configurada.")
                End If

                Dim arquivosAnexos = formattedArquivos.Select(Function(x) (x.CaminhoCompleto, x.Origem)).ToList()

                ' errorMessage is passed in together with the path and origin pairs, and it
                ' becomes the text of the 404 when no ZIP bytes come back.
                Dim zipFileBytes() As Byte = serviceArq.GerarArquivoZip(arquivosAnexos, errorMessage)

                If zipFileBytes Is Nothing OrElse zipFileBytes.Length = 0 Then
                    Return Request.CreateErrorResponse(HttpStatusCode.NotFound, errorMessage)
                End If

                ' The ZIP is sent as an attachment with a fixed file name, the application/zip
                ' content type and an explicit content length.
                Dim response = New HttpResponseMessage(HttpStatusCode.OK)
                response.Content = New ByteArrayContent(zipFileBytes)
                response.Content.Headers.ContentDisposition = New Headers.ContentDispositionHeaderValue("attachment")
                response.Content.Headers.ContentDisposition.FileName = "uau_anexo_baixararquivos.zip"
                response.Content.Headers.ContentType = New Headers.MediaTypeHeaderValue("application/zip")

                response.Content.Headers.ContentLength = zipFileBytes.Length

                Return response
            Catch ex As Exception
                ' Any exception becomes a 500 whose text includes the exception message.
                Return Request.CreateErrorResponse(HttpStatusCode.InternalServerError,
                                                   "Erro ao gerar o arquivo ZIP. Verifique o caminho configurado e permissões de acesso. Detalhes: " & ex.Message)
            End Try

        End Function

    End Class
End Namespace
