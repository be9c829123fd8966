' Receives a batch of up to 20 XML fiscal documents, and TipoXML 0, 1 and 2 select NFe, CTe and
' NFSe handling. For each document it pulls the access key out of the XML by tag and validates it.
' It then reads and checks the recipient CNPJ/CPF and stores the compressed XML unless that type
' and key are already registered. Each item adds a success or failure message to a shared list.
' The final status depends on how many items failed. Exceptions other than a duplicate-key SQL
' error escape the action.
Imports System.Net
Imports System.Reflection.Emit
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models
Imports UAUApi.Models.NotasFiscais
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Contabil
Imports Talledex.UAU.NotasFiscais.AppServices.Interfaces
Imports Talledex.UAU.NotasFiscais.AppServices.ArquivoXMLNotasFiscais
Imports Talledex.UAU.Fiscal
Imports System.Collections.Generic
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.ContratosVendas.AppServices.Interfaces
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces

Namespace APIs.NotasFiscais
    <RoutePrefix("api/v{version:apiVersion}/NotasFiscais")>
    Public Class NotasFiscaisController
        Inherits ApiController

        ''' <summary>
        ''' Carrier object handed to ArquivoXMLNotasFiscaisService.IncluirArquivoXML, so it
        ''' implements that service's interface; its properties are plain auto-properties with no
        ''' checks, and Identificador is never set here.
        ''' </summary>
        Protected Friend Class ArquivoXMLNotasFiscais
            Implements Talledex.UAU.NotasFiscais.AppServices.Interfaces.IArquivoXMLNotasFiscais
            Public Property Identificador() As Integer Implements IArquivoXMLNotasFiscais.Identificador
            Public Property TipoArquivo() As Integer Implements IArquivoXMLNotasFiscais.TipoArquivo
            Public Property Chave() As String Implements IArquivoXMLNotasFiscais.Chave
            Public Property ArquivoXML() As Byte() Implements IArquivoXMLNotasFiscais.ArquivoXML
            Public Property DataCadastro() As Date Implements IArquivoXMLNotasFiscais.DataCadastro
            Public Property Status() As Byte Implements IArquivoXMLNotasFiscais.Status
            Public Property CNPJDestinatario() As String Implements IArquivoXMLNotasFiscais.CNPJDestinatario
        End Class

        ''' <summary>
        ''' Returns 200 with the message list when no item failed, 206 with the list when some
        ''' failed, and 400 with the messages joined by ", " when every item failed.
        ''' </summary>
        <Route("SalvarArquivoXMLnotafiscalEntrada")>
        <Integracao()> _
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.PartialContent, "Requisição realizada em parte. Verifique as mensagens de retorno.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function SalvarArquivoXMLnotafiscalEntrada(<FromBody> ByVal request As List(Of SalvarArquivoXMLnotafiscalEntradaRequest)) As IHttpActionResult
            Dim notasFiscaisEntArquivosXML As New NotasFiscaisEntArquivosXML()
            Dim _compactador As New Talledex.UAU.Comp.Compactador
            Dim notaFiscalService As New Talledex.UAU.Fiscal.GerNotaFiscalEntrada

            Dim _mensagensRetorno As New List(Of String)
            Dim _mensagemRetornoIncluirArquivo As String = ""
            Dim _mensagemRetornoChaveArquivo As String = ""
            ' contador is the 1-based position of the current item, used only in messages;
            ' contadorErrosChave counts failed items and is compared with request.Count at the
            ' end.
            Dim contador As Integer = 1
            Dim contadorErrosChave As Integer = 0
            Dim arquivoXMLNotasFiscaisAppService As New ArquivoXMLNotasFiscaisService()
            ' Nothing for a Boolean is False; it becomes True as soon as any item fails and is
            ' never reset, so one failure is enough to leave the 200 path.
            Dim result As Boolean = Nothing
            Dim cnpjDestinatario As String
            Try
                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Informe os dados para gerar a nota fiscal!")
                End If
                ' Checked before the loop, so a batch of 21 or more stores nothing at all.
                If request.Count > 20 Then
                    Return ResponseHandler.BadRequest("O número maximo de arquivo XML por requisição é 20!")
                End If
                For Each arquivo In request
                    ' A TipoXML outside 0 to 2 matches no case and the key stays empty. Such an
                    ' item gets no message and no error count, so a batch made only of such items
                    ' returns 200 with an empty list.
                    Select Case arquivo.TipoXML
                        Case 0
                            _mensagemRetornoChaveArquivo = MetodosGerais.BuscarChaveArquivoXML(arquivo.ArquivoXML, "<chnfe>", "</chnfe>")
                            ' An NFe key must be exactly 44 digits. A 43-digit or non-numeric key
                            ' records a message, counts a failure and clears the key, which keeps
                            ' the item out of the storage block below.
                            If Not NFUtilitarios.ESomenteNumeros(_mensagemRetornoChaveArquivo) OrElse _mensagemRetornoChaveArquivo.Length <> 44 Then
                                _mensagemRetornoIncluirArquivo = "Não foi possivel inserir o documento fiscal número: " & contador & " da lista pois, a chave NFe não foi encontrada ou é inválida. A chave deve possuir 44 caracteres numéricos."
                                _mensagemRetornoChaveArquivo = ""
                                result = True
                                contadorErrosChave += 1
                            End If
                        Case 1
                            _mensagemRetornoChaveArquivo = MetodosGerais.BuscarChaveArquivoXML(arquivo.ArquivoXML, "<chcte>", "</chcte>")
                            ' Same 44-digit rule as NFe, applied to the CTe key tag.
                            If Not NFUtilitarios.ESomenteNumeros(_mensagemRetornoChaveArquivo) OrElse _mensagemRetornoChaveArquivo.Length <> 44 Then
                                _mensagemRetornoIncluirArquivo = "Não foi possivel inserir o documento fiscal número: " & contador & " da lista pois, a chave CTe não foi encontrada ou é inválida. A Chave deve possuir 44 caracteres numéricos."
                                _mensagemRetornoChaveArquivo = ""
                                result = True
                                contadorErrosChave += 1
                            End If
                        Case 2
                            _mensagemRetornoChaveArquivo = MetodosGerais.BuscarChaveArquivoXML(arquivo.ArquivoXML, "<chaveacessonfse>", "</chaveacessonfse>")
                            ' An NFSe key may be 40 or 50 digits. For example, a 45-digit key
                            ' fails this test and is counted as a failure.
                            If Not NFUtilitarios.ESomenteNumeros(_mensagemRetornoChaveArquivo) OrElse (_mensagemRetornoChaveArquivo.Length <> 40 And _mensagemRetornoChaveArquivo.Length <> 50) Then
                                _mensagemRetornoIncluirArquivo = "Não foi possivel inserir o documento fiscal número: " & contador & " da lista pois, a chave NFSe não foi encontrada ou é inválida. A Chave deve possuir 40 ou 50 caracteres numéricos."
                                _mensagemRetornoChaveArquivo = ""
                                result = True
                                contadorErrosChave += 1
                            End If
                    End Select
                    ' Only items whose key passed its type's check reach this block.
                    If _mensagemRetornoChaveArquivo <> "" Then
                        cnpjDestinatario = notaFiscalService.BuscarCNPJCPFDestinatarioArquivoXML(arquivo.ArquivoXML, arquivo.TipoXML)

                        ' Length 11 is taken as a CPF and 14 as a CNPJ; any other length fails the
                        ' item with a message that includes its type and key.
                        If cnpjDestinatario Is String.Empty OrElse (cnpjDestinatario.Length <> 14 And cnpjDestinatario.Length <> 11) Then
                            _mensagemRetornoIncluirArquivo = $"Não foi possivel inserir o documento fiscal número: {contador} da lista. Tipo: {arquivo.TipoXML} e chave: {_mensagemRetornoChaveArquivo}, pois o CNPJ/CPF do destinatário não foi encontrado ou é inválido. CNPJ e CPF devem possuir, respectivamente, 14 e 11 caracteres numéricos."
                            _mensagemRetornoChaveArquivo = String.Empty
                            result = True
                            contadorErrosChave += 1
                        ElseIf Not notaFiscalService.ExisteNotasFiscaisEntArquivosXML(arquivo.TipoXML, _mensagemRetornoChaveArquivo) Then
                            Dim arquivoXMLNotasFiscais = New ArquivoXMLNotasFiscais()
                            arquivoXMLNotasFiscais.TipoArquivo = arquivo.TipoXML
                            arquivoXMLNotasFiscais.Chave = _mensagemRetornoChaveArquivo
                            ' The stored bytes are the service's compressed form of the incoming
                            ' XML, not the raw request text.
                            arquivoXMLNotasFiscais.ArquivoXML = notaFiscalService.CompactarArquivoXML(arquivo.ArquivoXML)
                            arquivoXMLNotasFiscais.DataCadastro = Date.Now
                            arquivoXMLNotasFiscais.CNPJDestinatario = cnpjDestinatario

                            Dim lsficaisDAO As BusinessEntity = notaFiscalService.ConsultarNotasFiscaisEntPorChaveXML(_mensagemRetornoChaveArquivo)
                            ' Status is 1 when the lookup by this key returns at least one row
                            ' (recordset not at EOF) and 0 when it returns none.
                            If CType(lsficaisDAO.DefaultView, UAUADODB.RecordsetClass).EOF = True Then
                                arquivoXMLNotasFiscais.Status = 0
                            Else
                                arquivoXMLNotasFiscais.Status = 1
                            End If

                            Try
                                arquivoXMLNotasFiscaisAppService.IncluirArquivoXML(arquivoXMLNotasFiscais)
                                _mensagemRetornoIncluirArquivo = "Documento fiscal inserido com sucesso! Tipo: " & (arquivo.TipoXML).ToString & " e chave: " & _mensagemRetornoChaveArquivo & "."
                            Catch errorsql As SqlClient.SqlException
                                ' SQL Server error 2627 is a unique-constraint violation, for
                                ' instance when the same key is inserted after the check above. It
                                ' is reported like the Else-branch duplicate. Any other SQL error
                                ' aborts the batch, and nothing in this method undoes items
                                ' already inserted.
                                If errorsql.Number = 2627 Then
                                    _mensagemRetornoIncluirArquivo = "Não foi possível inserir o documento fiscal número: " & contador & " da lista. Tipo: " & (arquivo.TipoXML).ToString & " e chave: " & _mensagemRetornoChaveArquivo & ", o mesmo já está cadastrado."
                                    result = True
                                    contadorErrosChave += 1
                                Else
                                    Throw
                                End If
                            Catch ex As Exception
                                Throw
                            End Try
                        Else
                            _mensagemRetornoIncluirArquivo = "Não foi possível inserir o documento fiscal número: " & contador & " da lista. Tipo: " & (arquivo.TipoXML).ToString & " e chave: " & _mensagemRetornoChaveArquivo & ", o mesmo já está cadastrado."
                            result = True
                            contadorErrosChave += 1
                        End If
                    End If

                    ' Success and failure messages share one list, in request order.
                    If Not String.IsNullOrEmpty(_mensagemRetornoIncluirArquivo) Then
                        _mensagensRetorno.Add(_mensagemRetornoIncluirArquivo)
                    End If
                    ' Clearing both values per item is required, because an unknown TipoXML never
                    ' assigns the key and would otherwise reuse the previous item's key.
                    _mensagemRetornoIncluirArquivo = ""
                    _mensagemRetornoChaveArquivo = ""
                    contador += 1
                Next
                If Not result Then
                    Return Ok(_mensagensRetorno)
                Else
                    ' Example: 3 items with one bad key give contadorErrosChave 1, not 3, so the
                    ' result is 206 with all three messages. Three bad keys give 3 = 3, so the
                    ' result is 400.
                    If request.Count = contadorErrosChave Then
                        Return ResponseHandler.BadRequest(String.Join(", ", _mensagensRetorno))
                    Else
                        Return Content(HttpStatusCode.PartialContent, _mensagensRetorno)
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
