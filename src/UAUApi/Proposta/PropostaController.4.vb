' Exposes an integration endpoint that renegotiates the instalments of an existing sales proposal
' and records the change as a comment on the proposal. The handler loads the proposal, collects
' every permission, billing-pattern and renegotiation validation error into one buffer, and
' rejects the request with all of them at once. If validation passes, it reads the proposal's
' instalment log, runs the renegotiation and then updates the short/long-term values and, when it
' changed, the reserve term. It reads the instalment log a second time after the renegotiation.
' Both logs are rendered as fixed-width text tables in a comment attached to the proposal.
Imports System.Data.SqlClient
Imports System.Web.Http
Imports System.Web.Http.Description
Imports FluentValidation.WebApi
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAUApi.Models

Namespace Proposta
Partial Public Class PropostaController
    Inherits System.Web.Http.ApiController

#Region "Integração"
    ''' <summary>
    ''' Published under the RenegociarProposta route and marked as an integration call. Success,
    ''' business rejections and unexpected failures map to 200, 400 and 500 respectively.
    ''' </summary>
    <Route("RenegociarProposta")>
    <Integracao>
    <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.")>
    <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function RenegociarProposta(ByVal request As Models.Proposta.RenegociarPropostaRequest) As System.Web.Http.IHttpActionResult
        Dim objPropostaVenda As New GerPropostaVenda
        Dim objPermissoes As New GerPermissoes
        Dim objAnexo As New GerAnexo
        Dim objGerParametroCobranca As New GerParametroCobranca
        Dim objPropostaVendaEnt As New Repositorio.PropostaVenda
        Dim objPropostaParcEnt As New Repositorio.PropostaParcela
        Dim objPropostaParcRecebidaEnt As New Repositorio.PropostaParcelaRecebida
        Dim lstParcGeradas As New List(Of PropostaParcelasGeradas)
        Dim lCodParcSelecionadas As New List(Of String)
        ' Two snapshots of the same instalment log, one taken before and one after the
        ' renegotiation, so the final comment can show both states side by side.
        Dim lPropostaLogParcOriginais As New Repositorio.PropostaLogParc
        Dim lPropostaLogParcNovas As New Repositorio.PropostaLogParc
        Dim objPropostaVendaInfo As New Repositorio.PropostaVendaInfo
        Dim lUsuarioLogado As String
        Dim lErros As New Text.StringBuilder
        Dim lResultadoExecucao As New Comp.ResultadoExecucao
        Dim vlSbComentario As New Text.StringBuilder
        ' Reserve term stored on the proposal before this request changes it. It is filled only
        ' when the request carries TermoReserva and stays 0 otherwise.
        Dim bByte As Byte
        Try

            ' The authenticated login, upper-cased, is used for every permission check, passed to
            ' the renegotiation and recorded as the author of the comments.
            lUsuarioLogado = AutenticadorHandler.UsuarioAutenticado.ToUpper
            ' An EOF result means no proposal matches the number, which leads to the "not found"
            ' branch at the end.
            objPropostaVendaEnt = objPropostaVenda.ConsultarPropostaVendaPorChave(request.NumProposta)

            If Not objPropostaVendaEnt.EOF Then

                ' Permission failures are appended rather than returned immediately, so the caller
                ' receives every problem in a single 400 response.
                If (Not objPermissoes.PossuiPermissao(lUsuarioLogado, "CRPROPOSTAVENDA", EnumPermissaoUAU.Consulta)) Then
                    lErros.AppendLine("O usuário de login [" & lUsuarioLogado & "] não possui permissão para Consulta no programa CRPROPOSTAVENDA.")
                End If

                If (Not objPermissoes.PossuiPermissao(lUsuarioLogado, "CRPROPOSTAVENDA", EnumPermissaoUAU.Alteracao)) Then
                    lErros.AppendLine("O usuário de login [" & lUsuarioLogado & "] não possui permissão para Alteração no programa CRPROPOSTAVENDA.")
                End If

                ' The validation message is appended even when it is empty, which leaves only a
                ' line break in the buffer; see the whitespace test below.
                lErros.AppendLine(objPropostaVenda.ValidaConsultarProposta(objPropostaVendaEnt.Fields("Empresa_pven").Value, objPropostaVendaEnt.Fields("Obra_pven").Value, lUsuarioLogado))

                ' Later steps take company, work and proposal number from this converted object
                ' rather than from the recordset.
                objPropostaVendaInfo = objPropostaVenda.ConverterRequestParaProposta(request.NumProposta,
                                                                                    request.ValorAcrescimo,
                                                                                    request.ValorDesconto,
                                                                                    request.TermoReserva
                                                                                    )
                ' A missing, zero or negative billing pattern is treated as "not supplied", and
                ' the proposal's pattern is not assigned from the request.
                If (request.NumPadraoCobranca.HasValue AndAlso request.NumPadraoCobranca > 0) Then
                    ' The pattern is checked against the proposal's own company, so a pattern that
                    ' is active only in another company is rejected.
                    If objGerParametroCobranca.VerificarParametroCobrancaAtivo(request.NumPadraoCobranca, objPropostaVendaInfo.Empresa_pven) Then
                        objPropostaVendaInfo.NumPcb_pven = request.NumPadraoCobranca
                    Else
                        lErros.AppendLine($"O padrão de cobrança informado não existe ou está inativo!")
                    End If
                End If

                ' The current term is read before the renegotiation so that it can be compared
                ' with the requested one afterwards.
                If (request.TermoReserva.HasValue) Then
                    bByte = objPropostaVenda.BuscaTermoReserva(objPropostaVendaInfo.NumProp_pven)
                End If

                lstParcGeradas = TraduzirRequestParcelasGeradas(request.NumProposta, request.PropostaParcelasGeradas)

                ' The generated instalments are converted into the parcel entity that
                ' RenegociarProposta consumes, while the list form is kept for validation.
                objPropostaParcEnt = PreencherDadosParcelasGeradas(lstParcGeradas, request.NumProposta)

                lCodParcSelecionadas = TraduzirRequestParcelasSelecionadas(request.NumProposta, request.ParcelasSelecionadas)

                lErros.AppendLine(objPropostaVenda.ValidarRenegociacao(objPropostaVendaInfo, lCodParcSelecionadas, lstParcGeradas))

                ' IsNullOrWhiteSpace ignores the bare line breaks left by empty AppendLine calls.
                ' Three passing checks give "\r\n\r\n\r\n" and continue, while any real message
                ' returns 400 with all messages one per line.
                If (Not String.IsNullOrWhiteSpace(lErros.ToString)) Then
                    Return BadRequest(lErros.ToString)
                End If

                ' This read must happen before RenegociarProposta. If it ran afterwards, the
                ' "original" table would already show the renegotiated values.
                lPropostaLogParcOriginais = objPropostaVenda.ConsultarPropostaLogParc(objPropostaVendaInfo.NumProp_pven, String.Empty)

                ' Nothing below changes data unless this call reports success. A failure returns
                ' its message as a 400.
                lResultadoExecucao = objPropostaVenda.RenegociarProposta(objPropostaVendaInfo, objPropostaParcEnt, lCodParcSelecionadas, lUsuarioLogado)

                If (lResultadoExecucao.Sucesso) Then

                    ' The provision calculation runs only when the caller supplied neither the
                    ' short-term nor the long-term value. If either is given, the values go
                    ' straight to the update below.
                    If (IsNothing(request.valorCurtoPrazo) And IsNothing(request.valorLongoPrazo)) Then
                        objPropostaVenda.CalculaValorProvisaoProposta(request.NumProposta, objPropostaVendaEnt.DataProposta_pven, request.valorCurtoPrazo, request.valorLongoPrazo)
                    End If

                    objPropostaVenda.AtualizaCurtoLongoPrazo(request.NumProposta, request.valorCurtoPrazo, request.valorLongoPrazo)

                    ' A term comment is written only on a real change. For example, stored 1 and
                    ' requested 2 is logged, while stored 1 and requested 1 is skipped.
                    If request.TermoReserva.HasValue AndAlso bByte <> request.TermoReserva Then
                        objPropostaVenda.GravaComentarioAtualizaTermo(objPropostaVendaInfo.NumProp_pven, bByte, request.TermoReserva, lUsuarioLogado)
                    End If

                    ' The second snapshot is taken after the renegotiation succeeded, so it
                    ' reflects the new instalment parameters.
                    lPropostaLogParcNovas = objPropostaVenda.ConsultarPropostaLogParc(objPropostaVendaInfo.NumProp_pven, String.Empty)

                    ' The comment header identifies company, work, proposal number and the
                    ' holder's name, which is looked up from the client number on the proposal.
                    vlSbComentario.AppendLine(String.Format("Foi realizada uma renegociação de parcelas referente à proposta: Empresa - {0}, Obra - {1} de Proposta nº {2} , tendo como seu titular {3}", objPropostaVendaInfo.Empresa_pven, objPropostaVendaInfo.Obra_pven, objPropostaVendaInfo.NumProp_pven, objPropostaVenda.RetornaNomeDoCliente(objPropostaVendaInfo.NumPptCliente_pven)))
                    vlSbComentario.AppendLine("")
                    vlSbComentario.AppendLine("*** Parâmetros Originais da(s) Parcela(s) ***")
                    ' Each data column below is padded to the width of its dashed underline and
                    ' followed by three spaces. Padding never truncates, so a longer value pushes
                    ' the rest of the row to the right.
                    vlSbComentario.AppendLine("Tipo   Parc   Valor       Tx 1ª juros   Freq.    Índice   Amort.   Dt Parc.     Dt 1ª juros.    Dt Reaj.     Juros no mês/dia da data de juros   Dt 2ª juros   Tx 2ª juros   Dias de carência multa/juros   Dias de carência corr. atraso   Cobrar juros pró-rata   Cobrar juros pró-rata 1º mês")
                    vlSbComentario.AppendLine("----   ----   ---------   -----------   ------   ------   ------   ----------   -------------   ----------   ---------------------------------   -----------   -----------   ----------------------------   -----------------------------   ---------------------   ----------------------------")
                    ' Each log row becomes one table line. The last column uses AppendLine to end
                    ' the row, and MoveNext at the bottom is what lets the loop reach EOF.
                    While Not lPropostaLogParcOriginais.EOF
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("TipoPar_plp").Value.ToString.PadRight(4)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("NumParc_plp").Value.ToString.PadRight(4)))
                        ' The amount is shown with four decimals, right-aligned in 9 characters,
                        ' with a comma separator. For example, 1234.5 becomes "1234,5000", which
                        ' fills the column exactly.
                        vlSbComentario.Append(String.Format("{0}   ", Decimal.Parse(lPropostaLogParcOriginais.Fields("Valor_plp").Value).ToString("F4").PadLeft(9).Replace(".", ",")))
                        vlSbComentario.Append(String.Format("{0}   ", Decimal.Parse(lPropostaLogParcOriginais.Fields("PorcJuros_plp").Value).ToString("F4").PadLeft(11).Replace(".", ",")))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("CodTv_plp").Value.ToString.PadRight(6)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("IdxReaj_plp").Value.ToString.PadRight(6)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("Amort_plp").Value.ToString.PadRight(6)))
                        ' Dates are printed as dd/MM/yyyy, which is 10 characters, and padded on
                        ' the right to their column width.
                        vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcOriginais.Fields("DataParc_plp").Value.ToString).ToString("dd/MM/yyyy").PadRight(10)))
                        vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcOriginais.Fields("DataJuros_plp").Value.ToString).ToString("dd/MM/yyyy").PadRight(13)))
                        vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcOriginais.Fields("DataReaj_plp").Value.ToString).ToString("dd/MM/yyyy").PadRight(10)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("DtJurosComJuros_plp").Value.ToString.PadRight(33)))
                        ' The second-interest date and rate are optional. A database null prints
                        ' 11 blanks so the following columns stay aligned.
                        If (IsDBNull(lPropostaLogParcOriginais.Fields("DataSegJuros_plp").Value)) Then
                            vlSbComentario.Append(String.Format("{0}   ", String.Empty.PadRight(11)))
                        Else
                            vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcOriginais.Fields("DataSegJuros_plp").Value.ToString).ToString("dd/MM/yyyy").PadLeft(11)))
                        End If
                        If (IsDBNull(lPropostaLogParcOriginais.Fields("PorcSegJuros_plp").Value)) Then
                            vlSbComentario.Append(String.Format("{0}   ", String.Empty.PadRight(11)))
                        Else
                            vlSbComentario.Append(String.Format("{0}   ", Decimal.Parse(lPropostaLogParcOriginais.Fields("PorcSegJuros_plp").Value.ToString).ToString("F4").PadLeft(11)))
                        End If
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("CarenciaAtraso_plp").Value.ToString.PadRight(28)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcOriginais.Fields("CarenciaAtrasoCorrecao_plp").Value.ToString.PadRight(29)))

                        ' A stored 0 prints "0 - Não". Any other value prints "1 - Sim".
                        If (lPropostaLogParcOriginais.Fields("CobrarJurosProRata_plp").Value = 0) Then
                            vlSbComentario.Append("0 - Não".ToString.PadRight(21) + "   ")
                        Else
                            vlSbComentario.Append("1 - Sim".ToString.PadRight(21) + "   ")
                        End If

                        If (lPropostaLogParcOriginais.Fields("CobrarJurosProRataPrimeiroMes_plp").Value = 0) Then
                            vlSbComentario.AppendLine(("0 - Não".PadRight(28) + "   "))
                        Else
                            vlSbComentario.AppendLine(("1 - Sim".PadRight(28) + "   "))
                        End If

                        ' Without this advance the loop would never reach EOF.
                        lPropostaLogParcOriginais.MoveNext()

                    End While
                    vlSbComentario.AppendLine("")
                    vlSbComentario.AppendLine("")
                    ' The new parameters use exactly the same header and column layout, so
                    ' original and new rows line up vertically in the comment.
                    vlSbComentario.AppendLine("*** Novos Parâmetros  da(s) Parcela(s) ***")
                    vlSbComentario.AppendLine("Tipo   Parc   Valor       Tx 1ª juros   Freq.    Índice   Amort.   Dt Parc.     Dt 1ª juros.    Dt Reaj.     Juros no mês/dia da data de juros   Dt 2ª juros   Tx 2ª juros   Dias de carência multa/juros   Dias de carência corr. atraso   Cobrar juros pró-rata   Cobrar juros pró-rata 1º mês")
                    vlSbComentario.AppendLine("----   ----   ---------   -----------   ------   ------   ------   ----------   -------------   ----------   ---------------------------------   -----------   -----------   ----------------------------   -----------------------------   ---------------------   ----------------------------")

                    While Not lPropostaLogParcNovas.EOF
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("TipoPar_plp").Value.ToString.PadRight(4)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("NumParc_plp").Value.ToString.PadRight(4)))
                        vlSbComentario.Append(String.Format("{0}   ", Decimal.Parse(lPropostaLogParcNovas.Fields("Valor_plp").Value).ToString("F4").PadLeft(9).Replace(".", ",")))
                        vlSbComentario.Append(String.Format("{0}   ", Decimal.Parse(lPropostaLogParcNovas.Fields("PorcJuros_plp").Value).ToString("F4").PadLeft(11).Replace(".", ",")))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("CodTv_plp").Value.ToString.PadRight(6)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("IdxReaj_plp").Value.ToString.PadRight(6)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("Amort_plp").Value.ToString.PadRight(6)))
                        vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcNovas.Fields("DataParc_plp").Value.ToString).ToString("dd/MM/yyyy").PadRight(10)))
                        vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcNovas.Fields("DataJuros_plp").Value.ToString).ToString("dd/MM/yyyy").PadRight(13)))
                        vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcNovas.Fields("DataReaj_plp").Value.ToString).ToString("dd/MM/yyyy").PadRight(10)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("DtJurosComJuros_plp").Value.ToString.PadRight(33)))
                        If (IsDBNull(lPropostaLogParcNovas.Fields("DataSegJuros_plp").Value)) Then
                            vlSbComentario.Append(String.Format("{0}   ", String.Empty.PadRight(11)))
                        Else
                            vlSbComentario.Append(String.Format("{0}   ", DateTime.Parse(lPropostaLogParcNovas.Fields("DataSegJuros_plp").Value.ToString).ToString("dd/MM/yyyy").PadLeft(11)))
                        End If
                        If (IsDBNull(lPropostaLogParcNovas.Fields("PorcSegJuros_plp").Value)) Then
                            vlSbComentario.Append(String.Format("{0}   ", String.Empty.PadRight(11)))
                        Else
                            vlSbComentario.Append(String.Format("{0}   ", Decimal.Parse(lPropostaLogParcNovas.Fields("PorcSegJuros_plp").Value.ToString).ToString("F4").PadLeft(11)))
                        End If
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("CarenciaAtraso_plp").Value.ToString.PadRight(28)))
                        vlSbComentario.Append(String.Format("{0}   ", lPropostaLogParcNovas.Fields("CarenciaAtrasoCorrecao_plp").Value.ToString.PadRight(29)))

                        If (lPropostaLogParcNovas.Fields("CobrarJurosProRata_plp").Value = 0) Then
                            vlSbComentario.Append("0 - Não".ToString.PadRight(21) + "   ")
                        Else
                            vlSbComentario.Append("1 - Sim".ToString.PadRight(21) + "   ")
                        End If

                        If (lPropostaLogParcNovas.Fields("CobrarJurosProRataPrimeiroMes_plp").Value = 0) Then
                            vlSbComentario.AppendLine(("0 - Não".PadRight(28) + "   "))
                        Else
                            vlSbComentario.AppendLine(("1 - Sim".PadRight(28) + "   "))
                        End If

                        lPropostaLogParcNovas.MoveNext()
                    End While


                    ' The full text is stored as a comment on the "proposta" entity keyed by the
                    ' proposal number, authored by the logged user. This happens only after the
                    ' renegotiation and value updates have returned.
                    objAnexo.GravarComentarioAnexo("proposta", $"{request.NumProposta}", vlSbComentario.ToString, lUsuarioLogado, "0", GerAnexo.TipoSelecaoComentario.Nenhum, Nothing)

                    Return Ok("Proposta renegociada com sucesso!")

                Else
                    Return BadRequest(lResultadoExecucao.Mensagem)
                End If
            Else
                ' Reached when the lookup returned EOF. No permission check or validation has run
                ' at this point.
                Return BadRequest("Proposta não encontrada!")
            End If

        Catch ex As Exception
            ' This one HResult is reported as a 400 carrying the exception's own message. Every
            ' other exception goes through ResponseHandler.ServerError as a 500.
            If (ex.HResult = -2147221503) Then
                Return BadRequest(ex.Message)
            Else
                Return ResponseHandler.ServerError(ex, "")
            End If
        End Try
    End Function


#End Region

End Class
End Namespace
