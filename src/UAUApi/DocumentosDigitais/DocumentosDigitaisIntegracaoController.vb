' Exposes Web API endpoints that send documents for digital signature and query envelopes,
' signatures and the configured signature integrations. A send request is first checked by
' ValidaUsoIntegracao. The caller's CodigoDoSistema is then matched against the active
' integrations from ConsultaDeDocumentosDigitais, and the request goes to either the DocuSign or
' the ClickSign private method. Each of those maps the request into PessoasDocSign and
' DocumentosDocSign lists and calls the service's CriarEnvelope. Validation and service failure
' messages collect in the shared MensagensValidacao builder, so ValidaUsoIntegracao has to run
' before anything appends to it. The query endpoints delegate to a factory-created IEnvelopes
' object and return its DataTable as is.
Imports UAUApi.Models
Imports UAUApi.Models.DocumentosDigitais
Imports UAUApi.Models.Vendas
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports System.Text
Imports Talledex.UAU.AppService.Core.Helpers
Imports Talledex.UAU.Geral.AppService.DocumentosDigitais.ClickSign
Imports Talledex.UAU.Repositorio.Integracao
Imports System.Text.RegularExpressions
Imports Talledex.UAU.DocumentosDigitais.Interfaces
Imports Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign
Imports Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
Imports Talledex.UAU.Injector.Clientes

Namespace DocumentosDigitais
    <RoutePrefix("api/v{version:apiVersion}/DocumentosDigitais")>
    Public Class DocumentosDigitaisIntegracaoController
        Inherits ApiController
        ''' <summary>
        ''' Collects validation and service error messages for the current call; it is assigned only
        ''' in ValidaUsoIntegracao and is appended to by the extension checks and by
        ''' Documentos_Excutando, and any content turns the response into a BadRequest.
        ''' </summary>
        Private MensagensValidacao As StringBuilder

        ''' <summary>
        ''' Envia envelope de documentos para assinatura digital 
        ''' </summary>
        ''' <param name="request">request de envio</param>
        ''' <returns>Retorna Se operação foi bem sucedida</returns>
        <Integracao>
        <Route("EnviarEnvelopeDeDocumento")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "As informações para o envio de documentos estão inválidas.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function EnviarEnvelopeDeDocumento(ByVal request As EnviarDocumentosDigitaisRequest) As IHttpActionResult

            Try
                ' Recreates MensagensValidacao, so this call must come before the private send
                ' methods, which append to the same builder and read its length.
                ValidaUsoIntegracao()

                If MensagensValidacao.Length > 0 Then
                    Return ResponseHandler.BadRequest(MensagensValidacao.ToString(), "")
                End If

                ' If the request or either list is Nothing, Count throws and the catch below
                ' answers with a server error, not a bad request.
                If request.ListaDePessoas.Count = 0 Then
                    Return ResponseHandler.BadRequest("Lista de pessoas está vazia", "")
                End If

                If request.ListaDeDocumentos.Count = 0 Then
                    Return ResponseHandler.BadRequest("Lista de documentos está vazia", "")
                End If

                Dim docsDigi = New List(Of ObjIntegracao)
                Dim itenDOcsAtivo = New ObjIntegracao

                docsDigi.AddRange(ConsultaDeDocumentosDigitais)
                ' Matches by Id only against integrations that are active and named DocuSign or
                ' ClickSign; an unknown or inactive code gives Nothing here.
                itenDOcsAtivo = docsDigi.Where(Function(x) x.Id = request.CodigoDoSistema).FirstOrDefault

                If itenDOcsAtivo Is Nothing OrElse String.IsNullOrEmpty(itenDOcsAtivo.Nome) Then
                    Return ResponseHandler.BadRequest("Codigo do sistema invalido, ou inativo.", "")
                End If

                ' Because the candidate list holds only DocuSign and ClickSign entries, every name
                ' other than DocuSign is sent down the ClickSign path.
                If itenDOcsAtivo.Nome = ChavesIntegracao.DocuSign Then
                    Return EnviarEnvelopeDeDocumentoDocuSign(request)
                Else
                    Return EnviarEnvelopeDeDocumentoClicksign(request)
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' Consulta a estrutura de um envelope pelo codigo externo
        ''' </summary>
        ''' <param name="request">request de consulta</param>
        ''' <returns>Retorna Se operação foi bem sucedida e array string codigos consultados</returns>
        <Integracao>
        <Route("ConsultarEnvelopeDocumentosCodigoExterno")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String()))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "As informações para o envio de documentos estão inválidas.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarEnvelopeDocumentosCodigoExterno(ByVal request As CodigoExternoEnvelopeRequest) As IHttpActionResult
            Try
                ' The DocuSign envelope service supplies both the integration name used for the
                ' lookup and the envelope structure query.
                Dim envelopeService = New Talledex.UAU.Geral.AppService.DocumentosDigitais.DocuSign.EnvelopesService()
                Dim itenDOcsAtivo = New ObjIntegracao
                Dim docsDigi = New List(Of ObjIntegracao)

                docsDigi.AddRange(ConsultaDeDocumentosDigitais)
                ' If no active integration has the service's name, itenDOcsAtivo stays Nothing and
                ' reading its Id below throws, which the catch reports as a server error.
                itenDOcsAtivo = docsDigi.Where(Function(x) x.Nome = envelopeService.NomeIntegracao).FirstOrDefault

                If String.IsNullOrEmpty(request.EnvelopeId) Then
                    Return ResponseHandler.BadRequest("O codigo do envelope nao pode estar vazio.", "")
                End If

                Dim dadosEnvelope = envelopeService.RetornaEstruturaEnvelopePorCodigo(itenDOcsAtivo.Id, request.EnvelopeId)

                If dadosEnvelope Is Nothing Then
                    ' An array with upper bound -1 has zero elements, so a missing envelope is
                    ' answered with 200 and an empty array instead of null.
                    Return Ok(New String(-1) {})
                End If

                Return Ok(dadosEnvelope)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Consulta todas as assinaturas de um envelope
        ''' </summary>
        ''' <param name="request">request de consulta</param>
        ''' <returns>Retorna as assinaturas consultadas</returns>
        <Integracao>
        <Route("ConsultarAssinaturasEnviadas")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String()))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "As informações para o envio de documentos estão inválidas.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarAssinaturasEnviadas(ByVal request As NumeroEnvelopeRequest) As IHttpActionResult
            Try
                ' The concrete IEnvelopes implementation is chosen by the service factory.
                Dim fabrica As IEnvelopes = FabricaServicos.CriarInstanciaObjeto(Of IEnvelopes)()
                Dim dados As New DataTable

                If request Is Nothing Then
                    dados = fabrica.ConsultaDeAssinaturasDocusign(Nothing)
                Else
                    ' Only a positive envelope number is forwarded; a null request, zero or a
                    ' negative number all pass Nothing. For example, 7 is sent as 7, while -3 and
                    ' 0 become Nothing.
                    If request.NumeroDoEnvelope = 0 Then
                        dados = fabrica.ConsultaDeAssinaturasDocusign(Nothing)
                    ElseIf request.NumeroDoEnvelope < 0 Then
                        dados = fabrica.ConsultaDeAssinaturasDocusign(Nothing)
                    Else
                        dados = fabrica.ConsultaDeAssinaturasDocusign(request.NumeroDoEnvelope)
                    End If
                End If


                ' The DataTable from the service is returned unchanged and serialized by Web API.
                Return Ok(dados)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Consulta todos os documentos de um envelope
        ''' </summary>
        ''' <param name="request">request de consulta</param>
        ''' <returns>Retorna os documentos consultados</returns>
        <Integracao>
        <Route("ConsultarDocumentosEnviados")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String()))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "As informações para o envio de documentos estão inválidas.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarDocumentosEnviados(ByVal request As NumeroEnvelopeRequest) As IHttpActionResult
            Try
                ' Uses the same rule as ConsultarAssinaturasEnviadas: only positive envelope
                ' numbers are forwarded, and anything else passes Nothing to the documents query.
                Dim fabrica As IEnvelopes = FabricaServicos.CriarInstanciaObjeto(Of IEnvelopes)()
                Dim dados As New DataTable

                If request Is Nothing Then
                    dados = fabrica.ConsultaDeDocumentosDocusign(Nothing)
                Else
                    If request.NumeroDoEnvelope = 0 Then
                        dados = fabrica.ConsultaDeDocumentosDocusign(Nothing)
                    ElseIf request.NumeroDoEnvelope < 0 Then
                        dados = fabrica.ConsultaDeDocumentosDocusign(Nothing)
                    Else
                        dados = fabrica.ConsultaDeDocumentosDocusign(request.NumeroDoEnvelope)
                    End If
                End If


                Return Ok(dados)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Consulta documento digitais ativos 
        ''' </summary>
        ''' <returns>Retorna os documentos digitais ativos</returns>
        <Integracao>
        <Route("ConsultaDocumentosDigitaisAtivos")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String()))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "As informações para o envio de documentos estão inválidas.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultaDocumentosDigitaisAtivos() As IHttpActionResult
            Try

                ' Both messages from the configuration check are returned together, so a caller
                ' sees every missing setting in one response.
                ValidaUsoIntegracao()

                ' Length is an Integer converted implicitly to Boolean, so any nonzero length
                ' counts as true.
                If MensagensValidacao.Length Then
                    Return ResponseHandler.BadRequest(MensagensValidacao.ToString, "")
                End If

                Dim listDOclength = New List(Of ObjIntegracao)

                ' Returns only active DocuSign or ClickSign integrations with Id, Nome, Descricao
                ' and Ativo; the result is an empty list when none qualify.
                listDOclength.AddRange(ConsultaDeDocumentosDigitais)

                Return Ok(listDOclength)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Plain document carrier that implements the interface CriarEnvelope takes; each send path
        ''' fills different subsets of its properties.
        ''' </summary>
        Protected Friend Class DocumentosDocSign
            Implements IEnvelopesDocumentoModel

            Public Property Ordem_envd As Integer Implements IEnvelopesDocumentoModel.Ordem_envd
            Public Property Nome_envd As String Implements IEnvelopesDocumentoModel.Nome_envd
            Public Property Extensao_envd As String Implements IEnvelopesDocumentoModel.Extensao_envd
            Public Property DocumentoFullName_envd As String Implements IEnvelopesDocumentoModel.DocumentoFullName_envd
            Public Property DadosDocumento_envd As String Implements IEnvelopesDocumentoModel.DadosDocumento_envd
        End Class

        ''' <summary>
        ''' Plain signer carrier for CriarEnvelope; both send paths fill only the name and e-mail
        ''' and set the code to zero.
        ''' </summary>
        Protected Friend Class PessoasDocSign
            Implements IEnvelopesPessoaModel

            Public Property Cod_pes As Integer Implements IEnvelopesPessoaModel.Cod_pes
            Public Property Nome_pes As String Implements IEnvelopesPessoaModel.Nome_pes
            Public Property Email_pes As String Implements IEnvelopesPessoaModel.Email_pes
            Public Property Fone_tel As String Implements IEnvelopesPessoaModel.Fone_tel
            Public Property Ordem_env As Integer Implements IEnvelopesPessoaModel.Ordem_env
            Public Property Acao_Signatario As String Implements IEnvelopesPessoaModel.Acao_Signatario
        End Class

        Private Function EnviarEnvelopeDeDocumentoDocuSign(ByVal request As EnviarDocumentosDigitaisRequest) As IHttpActionResult
            Try
                Dim documentosDigitaisIntegracao As IDocumentosDigitaisIntegracao =
                FabricaServicos.CriarInstanciaObjeto(Of IDocumentosDigitaisIntegracao)()
                ' The DocuSign EnvelopesService both lists the supported document types and
                ' creates the envelope.
                Dim documentoDigiService = New Talledex.UAU.Geral.AppService.DocumentosDigitais.DocuSign.EnvelopesService
                Dim docSingerList = New List(Of EnviarDocumentosDigitaisRequest)
                Dim OpcoesDeTipoDeDoc = documentoDigiService.ConsultarTiposDocumentosSuportados()
                ' Keeps the text after the first pipe of each supported-type entry, so an entry
                ' "a|b" contributes "b"; an entry without a pipe throws and ends in a server
                ' error.
                Dim ListaDeOpcoesDeTiposDeDocs() As String = (From x As String In OpcoesDeTipoDeDoc Select x.Split("|")(1)).ToArray
                ' Routes the service's Executando events into MensagensValidacao, so failures
                ' reported during CriarEnvelope become BadRequest text below.
                AddHandler documentoDigiService.Executando, AddressOf Documentos_Excutando

                For Each item As DocumentoEnvelopeRequest In request.ListaDeDocumentos
                    ' Contains is an exact, case-sensitive match, and every unsupported extension
                    ' is recorded before the single check that follows.
                    If Not ListaDeOpcoesDeTiposDeDocs.Contains(item.Extensao_envd) Then
                        MensagensValidacao.AppendLine($"A extensão {item.Extensao_envd} não é suportada para o envio de documentos")
                    End If
                Next

                If MensagensValidacao.Length Then
                    Return ResponseHandler.BadRequest(MensagensValidacao.ToString, "")
                End If

                Dim listSendPess = New List(Of PessoasDocSign)
                Dim listSendDoc = New List(Of DocumentosDocSign)


                ' Signers are sorted by Ordem_enva, and that order reaches the service only as
                ' list order.
                For Each itemPes As PessoasEvelopeRequest In (From x In request.ListaDePessoas
                                                              Order By x.Ordem_enva).ToArray
                    Dim PessoaParaEnvio = New PessoasDocSign
                    PessoaParaEnvio.Email_pes = itemPes.Email_enva
                    PessoaParaEnvio.Nome_pes = itemPes.Nome_enva
                    ' Signers are not linked to a stored person, so the code is always zero.
                    PessoaParaEnvio.Cod_pes = CInt(0)

                    listSendPess.Add(PessoaParaEnvio)
                Next

                ' Documents keep the request order, and each one carries its own Ordem_envd along
                ' with the Base64 content, extension and name.
                For Each itemdoc In request.ListaDeDocumentos
                    Dim documentoParaEnvio = New DocumentosDocSign
                    documentoParaEnvio.DadosDocumento_envd = itemdoc.DocumentoBase64_envd
                    documentoParaEnvio.Extensao_envd = itemdoc.Extensao_envd
                    documentoParaEnvio.Nome_envd = itemdoc.Nome_envd
                    documentoParaEnvio.Ordem_envd = itemdoc.Ordem_envd

                    listSendDoc.Add(documentoParaEnvio)
                Next

                Dim RequestDoEnvio = False

                ' Both lists always have items here, because EnviarEnvelopeDeDocumento already
                ' rejected empty lists and every request item is copied one to one.
                If listSendPess.Count > 0 And listSendDoc.Count > 0 Then
                    RequestDoEnvio = documentoDigiService.CriarEnvelope(listSendPess, listSendDoc)


                    ' Any failure message raised through the event during CriarEnvelope yields
                    ' BadRequest, even if CriarEnvelope returned True.
                    If MensagensValidacao.Length > 0 Then
                        Return ResponseHandler.BadRequest(MensagensValidacao.ToString, "")
                    End If
                End If

                ' On success the caller gets the Boolean result of CriarEnvelope, not a message
                ' text.
                Return Ok(RequestDoEnvio)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        Private Function EnviarEnvelopeDeDocumentoClicksign(ByVal request As EnviarDocumentosDigitaisRequest) As IHttpActionResult

            Try
                ' EnvelopesService here is the ClickSign one from the imported namespace, not the
                ' DocuSign class used above.
                Dim documentoDigiService = New EnvelopesService
                Dim OpcoesDeTipoDeDoc = documentoDigiService.ConsultarTiposDocumentosSuportados()
                ' Builds the allowed extension list in the same way as the DocuSign path, with the
                ' same pipe split and exact matching.
                Dim ListaDeOpcoesDeTiposDeDocs() As String = (From x As String In OpcoesDeTipoDeDoc Select x.Split("|")(1)).ToArray

                ' Hooks service failure events into MensagensValidacao, which decides the
                ' BadRequest checks after CriarEnvelope.
                AddHandler documentoDigiService.Executando, AddressOf Documentos_Excutando

                For Each item As DocumentoEnvelopeRequest In request.ListaDeDocumentos
                    If Not ListaDeOpcoesDeTiposDeDocs.Contains(item.Extensao_envd) Then
                        MensagensValidacao.AppendLine($"A extensão {item.Extensao_envd} não é suportada para o envio de documentos")
                    End If
                Next

                If MensagensValidacao.Length Then
                    Return ResponseHandler.BadRequest(MensagensValidacao.ToString, "")
                End If

                Dim listSendDoc = New List(Of DocumentosDocSign)
                Dim listSendPess = New List(Of PessoasDocSign)

                ' Matches a name that starts with a slash followed by letters or digits, a dot and
                ' more letters or digits; it is not anchored at the end, so "/contrato.pdf" and
                ' "/contrato.pdf/x" both match.
                Dim RegexDocumentoFullName = "^\/[a-zA-Z0-9]*[.][a-zA-Z0-9]*"
                Dim RegexDocumentoFullNameValidacao = New Regex(RegexDocumentoFullName)

                For Each item As DocumentoEnvelopeRequest In request.ListaDeDocumentos

                    Dim documentoParaEnvio = New DocumentosDocSign

                    Dim extensao = String.Empty

                    ' The comparison ignores case, so "*.pdf" and "*.PDF" both map to "pdf"; any
                    ' other supported extension leaves extensao empty.
                    If item.Extensao_envd.ToUpper = "*.PDF" Then
                        extensao = "pdf"
                    ElseIf item.Extensao_envd.ToUpper = "*.DOC" Then
                        extensao = "msword"
                    ElseIf item.Extensao_envd.ToUpper = "*.DOCX" Then
                        extensao = "vnd.openxmlformats-officedocument.wordprocessingml.document"
                    End If

                    ' Wraps the Base64 content as a data URI with the mapped media subtype and a
                    ' trailing "<data>" marker; an unmapped extension gives
                    ' "data:application/;base64,...".
                    documentoParaEnvio.DadosDocumento_envd = $"data:application/{extensao};base64,{item.DocumentoBase64_envd}<data>"

                    ' A name already shaped like "/file.ext" is used as the full name unchanged.
                    If (RegexDocumentoFullNameValidacao.IsMatch(item.Nome_envd)) = True Then
                        documentoParaEnvio.DocumentoFullName_envd = item.Nome_envd
                    Else
                        ' Otherwise a slash and the mapped extension are added: "contrato" with
                        ' *.PDF becomes "/contrato.pdf", and "contrato.pdf" with no leading slash
                        ' becomes "/contrato.pdf.pdf".
                        documentoParaEnvio.DocumentoFullName_envd = $"/{item.Nome_envd}.{extensao}"
                    End If

                    ' Extensao_envd now holds the media subtype, such as "pdf" or "msword", not
                    ' the request's wildcard form; Ordem_envd is not set on this path.
                    documentoParaEnvio.Extensao_envd = extensao
                    documentoParaEnvio.Nome_envd = item.Nome_envd

                    listSendDoc.Add(documentoParaEnvio)
                Next

                ' Signers are ordered by Ordem_enva in the same way as the DocuSign path, and only
                ' the name and e-mail are taken from the request.
                For Each itemPes As PessoasEvelopeRequest In (From x In request.ListaDePessoas
                                                              Order By x.Ordem_enva).ToArray
                    Dim PessoaParaEnvio = New PessoasDocSign
                    PessoaParaEnvio.Nome_pes = itemPes.Nome_enva
                    PessoaParaEnvio.Cod_pes = CInt(0)
                    PessoaParaEnvio.Email_pes = itemPes.Email_enva

                    listSendPess.Add(PessoaParaEnvio)
                Next

                ' The optional request message is passed to the ClickSign envelope along with the
                ' signers and documents.
                Dim RequestDoEnvio = documentoDigiService.CriarEnvelope(listSendPess, listSendDoc, request.Mensagem)

                ' BadRequest needs both conditions: failure messages and a False result. Messages
                ' that come with a successful send are dropped.
                If MensagensValidacao.Length > 0 And RequestDoEnvio = False Then
                    Return ResponseHandler.BadRequest(MensagensValidacao.ToString, "")
                End If

                ' Both outcomes return HTTP 200, and success or failure is told only by the
                ' message text.
                If RequestDoEnvio = True Then
                    Return Ok("Envelope enviado")
                Else
                    Return Ok("Falha ao enviar envelope, verifique os parametros de envio foram preenchidos corretamente.")
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds MensagensValidacao from scratch and adds one line for each missing
        ''' configuration item, so an earlier call's messages never carry over.
        ''' </summary>
        Private Sub ValidaUsoIntegracao()

            Try

                Dim documentosDigitaisIntegracao As IDocumentosDigitaisIntegracao =
                FabricaServicos.CriarInstanciaObjeto(Of IDocumentosDigitaisIntegracao)()

                MensagensValidacao = New StringBuilder
                ' The first check requires a UAU API to be configured for digital documents.
                If Not documentosDigitaisIntegracao.ExisteUauApi Then
                    MensagensValidacao.AppendLine("Não existe uma UAU Api configurada para os documentos digitais.")
                End If

                ' The second check requires DocumentosDigitaisAtivo to return a non-empty string.
                If String.IsNullOrEmpty(documentosDigitaisIntegracao.DocumentosDigitaisAtivo()) Then
                    MensagensValidacao.AppendLine("Não existe documento digital configurado nesta api.")
                End If

            Catch ex As Exception
                ' Errors go straight back to the calling endpoint, whose own catch turns them into
                ' a server error response.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Handler for the services' Executando event; only unsuccessful events add their Value as
        ''' a line, and successful ones are ignored.
        ''' </summary>
        Private Sub Documentos_Excutando(sender As Object, e As GenericoEventArgs(Of String))
            If Not e.Sucesso Then
                MensagensValidacao.AppendLine(e.Value)
            End If
        End Sub

        ''' <summary>
        ''' Reads the configured integrations and copies only those that are active and named
        ''' DocuSign or ClickSign into new ObjIntegracao objects.
        ''' </summary>
        Private Function ConsultaDeDocumentosDigitais() As List(Of ObjIntegracao)
            Try
                Dim documentosDigitaisIntegracao As IDocumentosDigitaisIntegracao = FabricaServicos.CriarInstanciaObjeto(Of IDocumentosDigitaisIntegracao)()

                Dim docSingeList = New List(Of ObjIntegracao)

                For Each itemDocs In documentosDigitaisIntegracao.ConsultarDocumentosDigitaisAtivos
                    Dim DocDigitais = New ObjIntegracao

                    ' And and Or here evaluate every operand; an entry is kept only when Ativo is
                    ' True and the name equals one of the two keys.
                    If itemDocs.Ativo = True And (itemDocs.Nome = ChavesIntegracao.DocuSign Or itemDocs.Nome = ChavesIntegracao.ClickSign) Then
                        DocDigitais.Id = itemDocs.Id
                        DocDigitais.Nome = itemDocs.Nome
                        DocDigitais.Descricao = itemDocs.Descricao
                        DocDigitais.Ativo = itemDocs.Ativo

                        docSingeList.Add(DocDigitais)
                    End If
                Next

                ' The result may be empty, and callers treat an empty list as no usable
                ' integration.
                Return docSingeList
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class

End Namespace
