' Generates bank payment slips (boletos) for the installments of one sales proposal and returns
' each slip as a Base64-encoded PDF; a second endpoint deletes expired slips for the authenticated
' user. GerarBoleto checks the request and each installment, then builds three things per
' installment: a "¬"-delimited parameter string, a clause of an SQL OR filter and a discount DTO.
' It runs a check on the whole set, then hands the strings to the sales calculation proxy made by
' CriarInstanciaCalculoVendas. Each generated row is rendered through BoletoStringBase64, and
' nested exception messages are flattened by MontarMensagemExceptionValidacaoUAU. The proxy is
' disposed once its errors, warnings and events have been read, and the response depends on the
' flags of the first generated slip.
Imports System.Net
Imports System.Web.Http
Imports Newtonsoft.Json
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp
Imports UAUApi.Models.Proposta
Imports UAUApi.Models.Contratos
Imports UAU.Repositorio
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Comp.EnumeradoresBoleto

Namespace Proposta
Partial Public Class PropostaController
    Inherits ApiController

#Region "GerarBoleto"
    ''' <summary>
    ''' Gera boleto para uma lista de proposta
    ''' </summary>
    <Route("GerarBoleto")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(BoletoProposta))>
    <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function GerarBoleto(request As GerarBoletoRequest) As IHttpActionResult
        ' Any exception, including those already rethrown by the inner handlers, is rethrown here
        ' with the serialized request and a "Params 5" tag. A failure can therefore carry several
        ' stacked tags, such as "Params 1", then "Params 4", then "Params 5".
        Try
            Dim setorVendas As UAU.VendasProxy.CalculoVendas = Nothing
            Dim parcelasBoletoRetorno As New UAU.VendasProxy.ParcelasBoletoRetorno
            Dim gerPropostaVenda As New GerPropostaVenda
            Dim erro As String = String.Empty
            Dim usuario As String
            Dim arrayParametroBoleto() As String
            Dim arrayParametroParcelas As String
            Dim contarArrayBoleto As Integer = 0
            Dim gerBoleto As GerBoleto
            Dim boleto As String = ""
            Dim arrayBoletos As New List(Of BoletoProposta)
            Dim vetor_BoletoGerado(,) As String
            Dim listaParcelas As String = String.Empty
            Dim gerBoletoVendas As Talledex.UAU.Vendas.Gerenciadores.GerBoleto =
                New Talledex.UAU.Vendas.Gerenciadores.GerBoleto()
            Dim parametroWhere As String = String.Empty
            Dim parcelasBoletoAntecipado As List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela) =
                New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela)
            Dim valor As Double
            Dim gerParametroCobranca As GerParametroCobranca = New GerParametroCobranca()

            Try
                ' The upper-cased user name is used both to build the proxy environment and in
                ' every validation call below.
                usuario = AutenticadorHandler.UsuarioAutenticado().ToUpper()

                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("A requisição não possui dados.", "")
                End If

                ' A failure while preparing the filter prefix or the proxy is tagged "Params 1".
                ' The generic handler further down then wraps it again.
                Try
                    parametroWhere = " AND ("
                    parcelasBoletoRetorno.Advertencias = String.Empty
                    parcelasBoletoRetorno.Mensagens = String.Empty

                    ' The proxy is created before any validation, so the Finally block must
                    ' dispose it on every path, including the early BadRequest returns.
                    setorVendas = CriarInstanciaCalculoVendas(usuario)
                Catch ex As Exception
                    Throw New Exception("Error. Params 1: " + JsonConvert.SerializeObject(request) + " --- " & ex.Message)
                End Try

                ' If the value cannot be parsed, TryParse leaves valor at 0 and the request
                ' continues with zero.
                Double.TryParse(request.ValorBoleto.ToString, valor)
                If valor < 0 Then
                    Return ResponseHandler.BadRequest("O valor do boleto não pode ser negativo.", "")
                End If

                ' The array holds one slot per installment; contarArrayBoleto is the write index
                ' into it.
                ReDim arrayParametroBoleto(request.parcelas.Count - 1)

                ' The duplicate key joins obra, proposal, installment number, generated number and
                ' type, but not the company. Keys are compared case-insensitively, so obra "A1",
                ' proposal 5, installment 3, generated 0 with type "P" and then with type "p"
                ' count as duplicates, and the second entry is rejected.
                Dim listaValidador As New List(Of String)
                For Each parcela As ParcelasBoleto In request.parcelas
                    Dim mensagem As String
                    If listaValidador.Contains(String.Concat(parcela.obra, "|", parcela.numproposta, "|", parcela.numparcela, "|", parcela.numparcelagerada, "|", parcela.tipoparcela), StringComparer.CurrentCultureIgnoreCase) Then
                        erro = "[" & parcela.empresa & "]-" & "[" & parcela.obra & "]-" & "[" & parcela.numproposta & "]-" & "[" & parcela.numparcela & "]-" & "[" & parcela.numparcelagerada & "]-" & "[" & parcela.tipoparcela & "] A parcela está duplicada na lista.!"
                    End If
                    listaValidador.Add(String.Concat(parcela.obra, "|", parcela.numproposta, "|", parcela.numparcela, "|", parcela.numparcelagerada, "|", parcela.tipoparcela))

                    If Not String.IsNullOrEmpty(erro) Then
                        Return BadRequest(erro)
                    End If

                    ' This is the business validation for a single installment, run against the
                    ' calculation date with the time of day removed.
                    erro = gerPropostaVenda.ValidaGerarBoletoProposta(parcela.empresa, parcela.obra,
                                                                      parcela.numproposta, parcela.numparcela,
                                                                      parcela.numparcelagerada,
                                                                      parcela.tipoparcela, usuario, request.datacalculo.Date)

                    If Not String.IsNullOrEmpty(erro) Then
                        Return BadRequest(erro)
                    End If

                    ' The string built here has the form
                    ' empresa¬obra¬proposta¬tipo¬gerada¬parcela|desconto. The field order differs
                    ' from the duplicate key: the type comes before the two installment numbers.
                    ' Example: company 1, obra "OB1", proposal 10, type "P", generated 0,
                    ' installment 3 and discount 12.5 give "1¬OB1¬10¬P¬0¬3|12,50" under a
                    ' comma-decimal culture.
                    arrayParametroBoleto(contarArrayBoleto) = parcela.empresa
                    arrayParametroBoleto(contarArrayBoleto) &= "¬" & parcela.obra
                    arrayParametroBoleto(contarArrayBoleto) &= "¬" & parcela.numproposta
                    arrayParametroBoleto(contarArrayBoleto) &= "¬" & parcela.tipoparcela
                    arrayParametroBoleto(contarArrayBoleto) &= "¬" & parcela.numparcelagerada
                    arrayParametroBoleto(contarArrayBoleto) &= "¬" & parcela.numparcela
                    ' A formatted discount uses the decimal separator of the current culture. A
                    ' missing or non-numeric discount always yields the literal "0,00".
                    If IsNumeric(parcela.valordescontoantecipacao) Then
                        arrayParametroBoleto(contarArrayBoleto) &= "|" & parcela.valordescontoantecipacao.ToString("#0.00")
                    Else
                        arrayParametroBoleto(contarArrayBoleto) &= "|0,00"
                    End If
                    ' Each installment appends one parenthesised clause that ends in " OR". The
                    ' type is quote-escaped and Nothing becomes an empty string, while the numbers
                    ' are concatenated as they are. With two installments the filter reads " AND (
                    ' (…) OR (…) OR" when it is passed on.
                    parametroWhere = parametroWhere & " (NumParc_ppar = " & parcela.numparcela &
                                     " And NumParcGer_ppar = " & parcela.numparcelagerada & " And  Tipo_pPar = '" &
                                     If(parcela.tipoparcela, "").Replace("'", "''") & "') OR"

                    ' These DTOs carry the per-installment prepayment discount for the
                    ' partial-generation check below.
                    parcelasBoletoAntecipado.Add(New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela With {
                        .NumParc = parcela.numparcela,
                        .NumParcGer = parcela.numparcelagerada,
                        .ValorDescAdiant = parcela.valordescontoantecipacao,
                        .TipoParc = parcela.tipoparcela,
                        .NumVenda = parcela.numproposta,
                        .Obra = parcela.obra
                        })

                    contarArrayBoleto += 1
                    listaParcelas &= parcela.numparcelagerada & ","
                Next

                ' The whole set is checked against the requested value. Company, obra and proposal
                ' come from the first installment, and this check runs before the same-proposal
                ' test below.
                erro = gerBoletoVendas.ValidarGeracaoBoletoParcialProposta(parametroWhere, valor,
                                                                           CShort(request.parcelas(0).empresa),
                                                                           request.parcelas(0).obra,
                                                                           request.parcelas(0).numproposta,
                                                                           request.datacalculo.Date, request.antecipar,
                                                                           parcelasBoletoAntecipado,
                                                                           usuario)

                If Not String.IsNullOrEmpty(erro) Then
                    Return BadRequest(erro)
                End If

                ' The trailing comma is removed, so "0,1," becomes "0,1".
                listaParcelas = listaParcelas.Remove(listaParcelas.Length - 1)

                ' Installments are grouped only by proposal number. More than one group rejects
                ' the request, whatever the company or obra.
                If request.parcelas.GroupBy(Function(propostaParc) propostaParc.numproposta,
                        Function(numproposta, a) New With {numproposta, .Count = a.Count}).ToList.Count > 1 Then
                    erro = "Só é possível gerar boletos para parcelas da mesma proposta."
                    Return BadRequest(erro)
                End If

                ' A positive billing pattern must be active for the first installment's company.
                ' If the pattern is absent or zero, this check is skipped and 0 is passed to
                ' generation.
                If request.PadraoCobranca.HasValue AndAlso request.PadraoCobranca > 0 Then
                    If Not gerParametroCobranca.VerificarParametroCobrancaAtivo(request.PadraoCobranca,
                                                                                CShort(request.parcelas(0).empresa)) Then
                        Return BadRequest(
                            "Não foi possível encontrar o padrão de cobrança, verifique se está inativo ou invalido.")
                    End If
                End If

                ' The proxy returns a two-dimensional array with one row per slip. Its columns are
                ' bank, seu número, nosso número, print flag and portfolio status, and they are
                ' read in that order below.
                vetor_BoletoGerado = setorVendas.GravaBoletoBancario(
                    arrayParametroBoleto,
                    request.datacalculo.Date,
                    request.antecipar,
                    request.reajustar,
                    request.excluirboletoexpirado,
                    request.formacobranca,
                    request.boletosacadodetalhado,
                    request.carnetresvias,
                    request.validardadospendentes,
                    request.acrescentarresiduo,
                    request.usarpadraoboletoavulso,
                    request.agruparparcelas,
                    False,
                    1,
                    valor,
                    IIf(request.PadraoCobranca.HasValue, request.PadraoCobranca, 0),
                    IIf(request.ExcluirBoletosExistentes.HasValue, request.ExcluirBoletosExistentes, False),
                    False,
                    0
                )

                If vetor_BoletoGerado IsNot Nothing Then
                    ' UBound without a dimension argument gives the upper bound of the first
                    ' dimension, which is the last row index.
                    For f As Integer = 0 To UBound(vetor_BoletoGerado)
                        Dim boletoGerar As New BoletoProposta()
                        Dim boletoGerado As New UAU.VendasProxy.BoletoGerado
                        Dim codigoBarra As String

                        boletoGerado.Banco = vetor_BoletoGerado(f, 0)
                        boletoGerado.SeuNumero = vetor_BoletoGerado(f, 1)
                        boletoGerado.NossoNumero = vetor_BoletoGerado(f, 2)
                        boletoGerado.ImprimirBoleto = vetor_BoletoGerado(f, 3)
                        boletoGerado.StatusCarteira = vetor_BoletoGerado(f, 4)

                        ' A slip counts as generated only when both bank and seu número are
                        ' non-empty. Those two values joined by "|" form the lookup key for the
                        ' PDF; for example, bank "001" and seu número "123" give "001|123".
                        If boletoGerado.Banco <> "" AndAlso boletoGerado.SeuNumero <> "" Then
                            boletoGerado.Gerou = True

                            codigoBarra = boletoGerado.Banco & "|" & boletoGerado.SeuNumero

                            boletoGerar.boletoPDF = BoletoStringBase64(codigoBarra)
                            arrayBoletos.Add(boletoGerar)
                        Else
                            boletoGerado.Gerou = False
                        End If

                        parcelasBoletoRetorno.BoletosGerados.Add(boletoGerado)
                    Next
                End If

                ' Errors collected by the proxy module turn into an exception even after slips
                ' were generated and rendered.
                If setorVendas.Ambiente.ModuloUAU.Erros IsNot Nothing Then
                    Dim eValidacao As New Exception(MontarMensagemExceptionValidacaoUAU(setorVendas.Ambiente.ModuloUAU.Erros))
                    Throw New Exception("Error. Params 2: " + JsonConvert.SerializeObject(request) + " --- " & eValidacao.Message)
                End If

                ' Warnings and events are collected here and later appended to the response text.
                If setorVendas.Ambiente.ModuloUAU.MensagensAlerta <> "" Then
                    parcelasBoletoRetorno.Advertencias &= setorVendas.Ambiente.ModuloUAU.MensagensAlerta
                End If

                If setorVendas.Ambiente.BoletoUAU.ExisteEvento Then
                    parcelasBoletoRetorno.Mensagens &= " " & setorVendas.Ambiente.BoletoUAU.Eventos
                End If
            Catch eValidacao As Talledex.UAU.Comp.ExceptionValidacaoUAU
                Dim e As New Exception(MontarMensagemExceptionValidacaoUAU(eValidacao))
                Throw New Exception("Error. Params 3: " + JsonConvert.SerializeObject(request) + " --- " & e.Message)
            Catch ex2 As Exception
                Throw New Exception("Error. Params 4: " + JsonConvert.SerializeObject(request) + " --- " & ex2.Message)
            Finally
                ' Finally runs on every exit from the Try, including Return statements, so the
                ' proxy is always released once it was created.
                If setorVendas IsNot Nothing Then
                    setorVendas.Dispose()
                End If
            End Try

            ' The print checks look only at the first row of BoletosGerados.
            If arrayBoletos.Count > 0 Then
                ' The checks run in a fixed order: print flag, then portfolio status, which must
                ' be "0", then nosso número. Only the first failing check sets the message.
                If Not parcelasBoletoRetorno.BoletosGerados.Item(0).ImprimirBoleto Then
                    erro = "O boleto está configurado pela empresa com um padrão de cobrança que não permite ser impresso."
                ElseIf parcelasBoletoRetorno.BoletosGerados.Item(0).StatusCarteira <> "0" Then
                    erro = "O boleto está configurado pela empresa com uma carteira de cobrança que não permite ser impresso."
                ElseIf parcelasBoletoRetorno.BoletosGerados.Item(0).NossoNumero = "" Then
                    erro = "O modelo de cobrança deste boleto necessita do nosso número para ser impresso."
                End If

                If parcelasBoletoRetorno.Advertencias <> "" Then
                    erro &= " " & parcelasBoletoRetorno.Advertencias
                End If

                If parcelasBoletoRetorno.Mensagens <> "" Then
                    erro &= " " & parcelasBoletoRetorno.Mensagens
                End If

                ' When the first slip was generated, a request with no message returns the list of
                ' PDFs. If there is any message, even a warning, the text is returned with OK
                ' status instead of the PDFs.
                If parcelasBoletoRetorno.BoletosGerados.Item(0).Gerou Then
                    If String.IsNullOrEmpty(erro) Then
                        Return Ok(arrayBoletos)
                    Else
                        Return Ok(erro)
                    End If
                Else
                    Return BadRequest(erro)
                End If
            Else
                ' When no PDF was produced, warnings and messages are joined with no separator and
                ' returned as BadRequest. The message may be empty.
                If parcelasBoletoRetorno.Advertencias <> "" Then
                    erro &= parcelasBoletoRetorno.Advertencias
                End If

                If parcelasBoletoRetorno.Mensagens <> "" Then
                    erro &= parcelasBoletoRetorno.Mensagens
                End If

                Return BadRequest(erro)
            End If

        Catch ex As Exception
            Throw New Exception("Error. Params 5: " + JsonConvert.SerializeObject(request) + " --- " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The environment is built for the given user, and the caller owns the returned proxy and must
    ''' dispose it.
    ''' </summary>
    Private Function CriarInstanciaCalculoVendas(usuario As String) As UAU.VendasProxy.CalculoVendas
        Try
            Dim ambienteDll As New UAU.VendasProxy.AmbienteDllVendas(usuario, True)
            Return New UAU.VendasProxy.CalculoVendas(ambienteDll)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The InnerException chain is walked to its end, joining messages with new lines. For example,
    ''' outer "A" with inner "B" gives "A", a line break, then "B". If the walk itself fails, only
    ''' the outer message is returned.
    ''' </summary>
    Private Function MontarMensagemExceptionValidacaoUAU(ByVal eUau As Exception) As String
        Try
            Dim exceptionInterna As Exception = eUau
            Dim strMensagem As String = ""

            strMensagem = exceptionInterna.Message
            While Not exceptionInterna.InnerException Is Nothing
                exceptionInterna = exceptionInterna.InnerException
                strMensagem &= vbNewLine & exceptionInterna.Message
            End While

            Return strMensagem
        Catch ex As Exception
            'Caso ocorra algum erro ao tentar iterar os erros, pegar o erro inicial
            Return eUau.Message
        End Try
    End Function

    ''' <summary>
    ''' The slip data is looked up by its "bank|seu número" key, and the first table is bound to the
    ''' rptBoleto layout. The report runs on A4 portrait with fixed margins and is exported to PDF
    ''' in memory. When no rows are found, an empty string is returned, and the caller still adds it
    ''' to the list.
    ''' </summary>
    Private Function BoletoStringBase64(chaveBoleto As String) As String
        Dim rel As GrapeCity.ActiveReports.SectionReport = Nothing
        Dim ms As New System.IO.MemoryStream()
        Dim pdf As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport
        Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto()
        Dim rs As New UAUADODB.RecordsetClass()
        Dim dsDadosBoleto As DataSet

        Try
            dsDadosBoleto = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerBoleto.ConsultarDadosBoleto(chaveBoleto, String.Empty))

            Dim stringBase64 As String = ""

            ' Both a missing table and an empty table skip rendering.
            If dsDadosBoleto.Tables.Count > 0 AndAlso dsDadosBoleto.Tables(0).Rows.Count > 0 Then
                rel = New rptBoleto
                rel.DataSource = dsDadosBoleto.Tables(0)

                'Prepara o relatório para ser executado
                With rel
                    ' An empty printer name keeps the layout independent of any printer installed
                    ' on the server.
                    .Document.Printer.PrinterName = ""
                    .PageSettings.DefaultPaperSize = False
                    .PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
                    .PageSettings.PaperKind = Drawing.Printing.PaperKind.A4
                    .PageSettings.Margins.Top = 0.354F
                    .PageSettings.Margins.Left = 0.528F
                    .PageSettings.Margins.Right = 0.158F
                    .PageSettings.Margins.Bottom = 0.315F
                    .Run()
                End With

                ' Export must follow Run, because Run produces the document pages that the PDF
                ' export writes.
                pdf.Export(rel.Document, ms)
                stringBase64 = Convert.ToBase64String(ms.ToArray())
            End If

            Return stringBase64

        Catch ex As Exception
            Throw
        Finally
            ' The report exists only when rows were found, so it is disposed only if it was
            ' created. The stream is always disposed.
            If rel IsNot Nothing Then
                rel.Dispose()
            End If
            ms.Dispose()
        End Try
    End Function
#End Region


#Region "ExpirarBoletos"
    ''' <summary>
    ''' Expira boletos passando da data de validade
    ''' </summary>
    <Route("ExpirarBoletos")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Nothing)>
    <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ExpirarBoletos()
        ' Expired slips for the user are deleted with an origin marking the call as coming from
        ' the API. Unlike GerarBoleto, failures here return a server-error response rather than
        ' propagating.
        Dim gerBoleto As New GerBoleto
        Try
            gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado().ToUpper(), EnumOrigemExclusaoBoleto.ExcluiBoletoMalotePorAPI)
            Return Ok("Boletos expirados com sucesso.")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
#End Region

End Class
End Namespace
