' Serves the DVQ approval flow of payment-process installments, where each installment's Conf_proc
' holds the confirmation letters D, V and Q. Read endpoints query GerProcessoPagamento for an ADO
' recordset and turn it into response models. PreencherListaDVQ builds per-installment detail.
' PreencherListaDVQParcelas followed by AgrupaParcelasComAcessoPorEmpresaEObra builds company/obra
' groups, which also drive the pending count. GravarDVQ writes approvals or rejections for many
' installments in parallel and summarises the outcome. ArgumentException becomes a 400 with its
' message, and other exceptions become a server-error response.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.UAUUtil
Imports System.Data.OleDb
Imports System.Net.Http
Imports System.Web.Http
Imports UAUApi.Models
Imports UAUApi.Models.ProcessoPagamento
Imports UAUComp = Talledex.UAU.Comp

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

        ''' <summary>
        ''' Reads the recordset forward to EOF, one DVQ per row, and leaves the cursor at the end.
        ''' For each of D, Q and V, the status is "A" when Conf_proc contains the letter and "D"
        ''' otherwise. Example: Conf_proc "DV" gives status_d "A", status_q "D" and status_v "A".
        ''' </summary>
        Private Function PreencherListaDVQ(recordset As UAUADODB.Recordset) As List(Of DVQ)
            Try
                ' RecordCount only presizes the list; rows are still read until EOF.
                Dim parcelas As New List(Of DVQ)(recordset.RecordCount)

                Do Until recordset.EOF
                    Dim parcela As New DVQ
                    parcela.numero_processo = CInt(recordset.Fields("Num_proc").Value)
                    parcela.numero_parcela = CInt(recordset.Fields("NumParc_proc").Value)
                    If recordset.Fields("Conf_proc").Value.ToString().Contains("D") Then
                        parcela.status_d = "A"
                    Else
                        parcela.status_d = "D"
                    End If
                    If recordset.Fields("Conf_proc").Value.ToString().Contains("Q") Then
                        parcela.status_q = "A"
                    Else
                        parcela.status_q = "D"
                    End If

                    If recordset.Fields("Conf_proc").Value.ToString().Contains("V") Then
                        parcela.status_v = "A"
                    Else
                        parcela.status_v = "D"
                    End If
                    ' Appending "" turns a DBNull text column into an empty string instead of
                    ' failing.
                    parcela.nome_empresa = recordset.Fields("Desc_emp").Value & ""
                    parcela.codigo_empresa = CInt(recordset.Fields("Empresa_proc").Value)
                    parcela.codigo_obra = recordset.Fields("Obra_proc").Value & ""
                    ' The CDbl columns have no DBNull guard, so a null there throws and the
                    ' exception reaches the endpoint's handler.
                    parcela.acrescimo = CDbl(recordset.Fields("AcrescParc_Proc").Value)
                    parcela.banco = recordset.Fields("BancontParc_Proc").Value & ""
                    parcela.conta = recordset.Fields("Conta_proc").Value & ""
                    ' Nullable numeric columns default to 0 through IIf. IIf evaluates both
                    ' branches, which only reads the same field twice here.
                    parcela.contrato = IIf(IsDBNull(recordset.Fields("Contrato_proc").Value), 0, recordset.Fields("Contrato_proc").Value)
                    parcela.data_geracao = recordset.Fields("Data_proc").Value & ""
                    parcela.data_vencimento = recordset.Fields("DtVencParc_Proc").Value & ""
                    parcela.desconto = CDbl(recordset.Fields("DescParc_Proc").Value)
                    parcela.documento_fiscal = recordset.Fields("DocFiscal_Proc").Value & ""
                    parcela.fornecedor = recordset.Fields("NomeFornecedor").Value & ""
                    parcela.medicao = IIf(IsDBNull(recordset.Fields("codMed_proc").Value), 0, recordset.Fields("codMed_proc").Value)
                    parcela.numero_cotacao = IIf(IsDBNull(recordset.Fields("NumCot_proc").Value), 0, recordset.Fields("NumCot_proc").Value)
                    parcela.observacao = recordset.Fields("ObsPag_Proc").Value & ""
                    parcela.ordem_compra = IIf(IsDBNull(recordset.Fields("OrdemCompra_proc").Value), 0, recordset.Fields("OrdemCompra_proc").Value)
                    parcela.tipo_emissao = recordset.Fields("TipoChq_Proc").Value & ""
                    parcela.valor_doc_fiscal = CDbl(recordset.Fields("VlDocFisc_Proc").Value)
                    parcela.valor_parcela = CDbl(recordset.Fields("ValorParc_Proc").Value)
                    parcela.valpagar = CDbl(recordset.Fields("ValPagar").Value)
                    parcela.usuarioStatus_d = recordset.Fields("UsrConfDt_Proc").Value & ""
                    parcela.usuarioStatus_v = recordset.Fields("UsrConfVl_Proc").Value & ""
                    parcela.usuarioStatus_q = recordset.Fields("UsrConfQdade_Proc").Value & ""
                    parcela.status_processo = IIf(IsDBNull(recordset.Fields("StatusParc_proc").Value), 0, recordset.Fields("StatusParc_proc").Value)
                    parcela.codigo_departamento = recordset.Fields("CodDepartamento_ProcPar").Value & ""
                    parcela.adiantamento_parcela = IIf(IsDBNull(recordset.Fields("Adiantamento_ProcPar").Value), 0, recordset.Fields("Adiantamento_ProcPar").Value)
                    parcela.tipo_DocProcesso = IIf(IsDBNull(recordset.Fields("TipoDoc_Proc").Value), 0, recordset.Fields("TipoDoc_Proc").Value)
                    parcela.data_prorrogacao = recordset.Fields("DtPagParc_Proc").Value & ""

                    parcelas.Add(parcela)

                    recordset.MoveNext()
                Loop
                Return parcelas
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Groups installments by company and obra. Each group gets its own installment list, the
        ''' sum of their valor_total and their count. Example: three installments of obra A01 worth
        ''' 100, 50 and 25 become one DVQPorObra with valor_total 175 and quant_parcelas 3.
        ''' </summary>
        Private Function AgrupaParcelasComAcessoPorEmpresaEObra(usuario As String, parcelas As List(Of DVQParcelas)) As List(Of
                DVQPorObra)

            Dim permissoes As New UAUComp.GerPermissoes()

            Try
                ' Anonymous-type members marked Key take part in equality, so installments share a
                ' group only when all four values match. Inside the With initializer, .parcelas is
                ' the list assigned just before, so the total and count come from that group.
                Dim obras = parcelas.GroupBy(Function(x) New With
                                               {Key x.codigo_empresa,
                                                Key x.codigo_obra,
                                                Key x.nome_empresa,
                                                Key x.nome_obra}) _
                .Select(Function(g) New DVQPorObra With {
                            .codigo_empresa = g.Key.codigo_empresa,
                            .nome_obra = g.Key.nome_obra,
                            .codigo_obra = g.Key.codigo_obra,
                            .nome_empresa = g.Key.nome_empresa,
                            .parcelas = g.ToList,
                            .valor_total = .parcelas.Sum(Function(x) x.valor_total),
                            .quant_parcelas = .parcelas.Count
                            }).ToList

                ' Presized to the number of groups.
                Dim obrasUsuario As New List(Of DVQPorObra)(obras.Count)

                ' Visits the groups in parallel and adds each one under a lock on the list. The
                ' result holds every group, but in no fixed order from one call to the next.
                Parallel.ForEach(obras, Sub(obra)
                                            ' Se o usu&aacute;rio tiver acesso, adiciona a obra a lista ###
                                            SyncLock obrasUsuario
                                                obrasUsuario.Add(obra)
                                            End SyncLock
                                        End Sub)

                ' retorna lista ###
                Return obrasUsuario

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Retorna a lista de processos no DVQ
        ''' </summary>
        ''' <param name="request">modelo request</param>
        <Route("ConsultarDVQAgrupadoPorEmpresaEObra")>
        Function ConsultarDVQAgrupadoPorEmpresaEObra(request As DVQPorEmpresaEObraRequest) As IHttpActionResult
            Try

                Dim obj = New GerProcessoPagamento()
                Dim util = New UAUComp.GerPermissoes()

                ' Fetches the user's DVQ installments with a False flag and two empty filters,
                ' then groups them by company and obra.
                Dim recordset As UAUADODB.Recordset = obj.ConsultarDVQAgrupadoPorEmpresaEObra(request.login_usuario, False, "",
                                                                                              "")

                Dim parcelas As List(Of DVQParcelas) = PreencherListaDVQParcelas(recordset)

                '' remove parcelas caso o usuário não tenha permissão de acesso
                Return Ok(AgrupaParcelasComAcessoPorEmpresaEObra(request.login_usuario, parcelas))
            Catch ex As ArgumentException
                Return BadRequest(ex.Message)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Retorna a lista parcelas do processo
        ''' </summary>
        ''' <param name="request">modelo request</param>
        <Route("ConsultarDVQParcelasPorProcesso")>
        Function ConsultarDVQParcelasPorProcesso(request As DVQPorProcessoRequest) As IHttpActionResult
            Try

                Dim obj = New GerProcessoPagamento()

                ' numero_processo is a collection joined into a comma list; for example, 10 and 12
                ' become "10,12".
                Dim recordset As UAUADODB.Recordset = obj.ConsultarDVQParcelasPorProcesso(request.login_usuario,
                                                                                          request.cod_empresa,
                                                                                          request.cod_obra,
                                                                                          String.Join(",", request.numero_processo),
                                                                                          "")

                Dim parcelas As List(Of DVQ) = PreencherListaDVQ(recordset)

                Return Ok(parcelas)
            Catch ex As ArgumentException
                Return BadRequest(ex.Message)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        ''' <summary>
        ''' Detalhe, de 1 parcela do DVQ
        ''' </summary>
        ''' <param name="request">modelo request</param>
        <Route("ConsultarDVQPorParcela")>
        Function ConsultarDVQPorParcela(request As DVQPorParcelaRequest) As IHttpActionResult
            Try

                Dim obj = New GerProcessoPagamento()

                ' Same query as the approver lookup below; the result is the detail list for that
                ' single installment.
                Dim recordset As UAUADODB.Recordset = obj.ConsultarDVQPorParcela(request.login_usuario,
                                                                                 request.cod_empresa,
                                                                                 request.cod_obra,
                                                                                 request.numero_processo,
                                                                                 request.numero_parcela)

                Dim parcelas As List(Of DVQ) = PreencherListaDVQ(recordset)

                Return Ok(parcelas)
            Catch ex As ArgumentException
                Return BadRequest(ex.Message)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        ''' <summary>
        ''' Retorna a lista do usuário responsável pela aprovação da parcela
        ''' </summary>
        ''' <param name="request">modelo request</param>
        <Route("ConsultarQuemAprovouDVQPorParcela")>
        Function ConsultarQuemAprovouDVQPorParcela(request As DVQPorParcelaRequest) As IHttpActionResult
            Try

                Dim obj = New GerProcessoPagamento()

                Dim recordset As UAUADODB.Recordset = obj.ConsultarDVQPorParcela(request.login_usuario,
                                                                                 request.cod_empresa,
                                                                                 request.cod_obra,
                                                                                 request.numero_processo,
                                                                                 request.numero_parcela)

                ' Emits one entry per confirmation letter present in a row, in D, Q, V order, each
                ' with that confirmation's date and user columns. A row with Conf_proc "QD" yields
                ' a D entry then a Q entry; a row with no letters yields nothing.
                Dim usuarios = New List(Of DVQUsuarioAprovacao)(recordset.RecordCount)
                Dim usuario As DVQUsuarioAprovacao
                Do Until recordset.EOF
                    If recordset.Fields("Conf_proc").Value.ToString().Contains("D") Then
                        usuario = New DVQUsuarioAprovacao
                        usuario.data_aprovacao = recordset.Fields("DataConfDt_Proc").Value
                        usuario.dvq = "D"
                        usuario.usuario = recordset.Fields("UsrConfDt_Proc").Value
                        usuarios.Add(usuario)
                    End If

                    If recordset.Fields("Conf_proc").Value.ToString().Contains("Q") Then
                        usuario = New DVQUsuarioAprovacao
                        usuario.data_aprovacao = recordset.Fields("DataConfQdade_Proc").Value
                        usuario.dvq = "Q"
                        usuario.usuario = recordset.Fields("UsrConfQdade_Proc").Value
                        usuarios.Add(usuario)
                    End If

                    If recordset.Fields("Conf_proc").Value.ToString().Contains("V") Then
                        usuario = New DVQUsuarioAprovacao
                        usuario.data_aprovacao = recordset.Fields("DataConfVl_Proc").Value
                        usuario.dvq = "V"
                        usuario.usuario = recordset.Fields("UsrConfVl_Proc").Value
                        usuarios.Add(usuario)
                    End If
                    recordset.MoveNext()
                Loop

                Return Ok(usuarios)
            Catch ex As ArgumentException
                Return BadRequest(ex.Message)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        ''' <summary>
        ''' Retorna a quantidade de processos a serem aprovado
        ''' </summary>
        ''' <param name="request">modelo request</param>
        <Route("ConsultarQuantidadeProcessosAprovarDVQ")>
        Function ConsultarQuantidadeProcessosAprovarDVQ(request As DVQQuantidadeProcessoRequest) As IHttpActionResult
            Try
                ' Delegates to the public overload that takes the login string. The String
                ' argument selects that overload, so this is not a recursive call.
                Return Ok(ConsultarQuantidadeProcessosAprovarDVQ(request.login_usuario))
            Catch ex As ArgumentException
                Return BadRequest(ex.Message)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Counts installments, not groups: groups of 3 and 2 installments give 5. Uses the same
        ''' query and grouping as the grouped listing, so the count matches what that listing shows.
        ''' </summary>
        Public Function ConsultarQuantidadeProcessosAprovarDVQ(login_usuario As String) As Integer
            Try

                Dim obj = New GerProcessoPagamento()


                Dim recordset As UAUADODB.Recordset = obj.ConsultarDVQAgrupadoPorEmpresaEObra(login_usuario, False, "",
                                                                                              "")
                Dim parcelas As List(Of DVQParcelas) = PreencherListaDVQParcelas(recordset)
                Dim listaParcelas As List(Of DVQPorObra) = AgrupaParcelasComAcessoPorEmpresaEObra(login_usuario, parcelas)

                Return listaParcelas.Sum(Function(x) x.parcelas.Count())

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Retorna o total de alerta
        ''' </summary>
        Public Function ContaProcessoEmissaoPagamentoResumido(login_usuario As String) As Integer
            Try
                Dim obj = New GerProcessoPagamento()


                ' Converts the recordset to a DataSet and returns the Quantidade column of the
                ' first row, or 0 when the query returns no rows.
                Dim recordset As UAUADODB.Recordset = obj.ContaProcEmissaoResumido(login_usuario)

                Dim rows = MetodosGerais.RetornaDataSet(recordset).Tables(0).Rows
                If rows.Count > 0 Then
                    Return rows(0)("Quantidade")
                Else
                    Return 0
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Fun&ccedil;&atilde;o que gera dados
        ''' </summary>
        ''' <param name="request">dados request</param>
        <Route("GravarDVQ")>
        Public Function GravarDVQ(request As DVQGravarRequest) As IHttpActionResult
            ' A missing parcelas list throws inside this Try and becomes a server-error response.
            Try
                Dim resultado As New DVQResultadoAprovacao
                Dim lista As New List(Of String)
                Dim total As Integer = 0

                ' Each installment is written through its own GerProcessoPagamento, created inside
                ' the loop body, so no component instance is shared between threads. The success
                ' count and the message list are the only shared state.
                Parallel.ForEach(request.parcelas,
                                 Sub(parcela)
                                     Dim obj = New GerProcessoPagamento()
                                     ' Tag "D" is written for approval and "R" for rejection.
                                     Dim meuu_tag As String = "D"

                                     If Not request.aprovar Then
                                         meuu_tag = "R"
                                     End If

                                     If obj.GravaProcessoDVQ(parcela.numero_processo, parcela.numero_parcela,
                                                             request.usuario, parcela.codigo_empresa, parcela.codigo_obra,
                                                             meuu_tag, "") Then

                                         ' Interlocked keeps the success count exact while
                                         ' iterations run concurrently.
                                         System.Threading.Interlocked.Increment(total)
                                     Else
                                         SyncLock lista
                                             lista.Add($"Processo: {parcela.numero_processo}, Parcela {parcela.numero_parcela} não foi {IIf(request.aprovar, "aprovado", "desaprovado")}.")
                                         End SyncLock
                                     End If
                                 End Sub)

                ' Duplicate failure messages are removed; their order follows the order in which
                ' iterations finished.
                resultado.mensagem = lista.Distinct().ToList

                ' Status summary: if nothing was written, sucesso is False and status is empty. If
                ' everything was written, status is "A" or "D" and a closing message is added. If
                ' only some were written, status is "AP" or "DP". Example: 5 installments approved
                ' with 3 written gives sucesso True, status "AP" and two failure messages.
                If total = 0 Then
                    resultado.sucesso = False
                    resultado.status = ""
                Else
                    resultado.sucesso = True

                    If request.parcelas.Count.Equals(total) Then
                        If request.aprovar Then
                            resultado.status = "A"
                            resultado.mensagem.Add("Processo(s) aprovado(s).")
                        Else
                            resultado.status = "D"
                            resultado.mensagem.Add("Processo(s) desaprovado(s).")
                        End If
                    Else
                        resultado.status = IIf(request.aprovar, "AP", "DP")
                    End If
                End If

                Return Ok(resultado)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class


End Namespace
