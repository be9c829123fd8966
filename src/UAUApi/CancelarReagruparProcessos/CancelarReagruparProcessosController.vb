' Exposes versioned Web API endpoints that query, cancel and regroup delivery processes through
' the supply-chain library. The query endpoints build a GerAcompEntrega, pass it request fields
' and often the authenticated user, and return the resulting DataSet as JSON. The two cancel
' endpoints parse a JSON array string from the request into the shared CancelarEntrega field and
' then run the cancellation for the user. The regroup endpoint parses process and parcel rows,
' builds parcel records keyed to the first process, and runs the grouping inside the thread's
' transaction. Exceptions raised inside each Try become ResponseHandler.ServerError, and the three
' write endpoints answer 200 OK with an empty string on success and the failure message otherwise.
Imports System.Net.Http
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Talledex.UAU
Imports Talledex.UAU.Suprimentos
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL

Namespace CancelarReagruparProcessos
    <RoutePrefix("api/v{version:apiVersion}/CancelarReagruparProcessos")>
    Public Class CancelarReagruparProcessosController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Collects processes across AdicionarProcessoCancelar calls until a cancel method runs; it
        ''' lives as long as this controller instance, so both cancel endpoints add into the same
        ''' object.
        ''' </summary>
        Dim cancelamentoEntrega As CancelarEntrega = New CancelarEntrega

        ''' <summary>
        ''' Passes the company/work list, the user and the purchase order, in that order, to
        ''' GerAcompEntrega and serializes the returned DataSet to JSON.
        ''' </summary>
        <Route("ConsultarDadosProcessosParaCancelarEntrega")>
        Public Function ConsultarDadosProcessosParaCancelarEntrega(request As Models.CancelarReagruparProcessos.ConsultarDadosProcessosParaCancelarEntregaRequest) As IHttpActionResult

            Dim Dados_Processo As Repositorio.Dados_Proc = New Repositorio.Dados_Proc
            Dim GerEntregaProcErp As New Talledex.UAU.Suprimentos.GerAcompEntrega

            Try
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
                Return Utilitarios.RetornaDataSetJson(GerEntregaProcErp.ConsultarDadosProcessosParaCancelarEntrega(request.empresas_obras, usuario, request.ordem_compra).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' The argument order differs from the neighbouring query: the user comes first, then
        ''' empresas_obras, and no purchase order is sent.
        ''' </summary>
        <Route("ConsultarDadosProcessosAntecipadosParaCancelarEntrega")>
        Public Function ConsultarDadosProcessosAntecipadosParaCancelarEntrega(request As Models.CancelarReagruparProcessos.ConsultarDadosProcessosAntecipadosParaCancelarEntregaRequest) As IHttpActionResult

            Dim Dados_Processo As Repositorio.Dados_Proc = New Repositorio.Dados_Proc
            Dim GerEntregaProcErp As New Talledex.UAU.Suprimentos.GerAcompEntrega

            Try
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
                Return Utilitarios.RetornaDataSetJson(GerEntregaProcErp.ConsultarDadosProcessosAntecipadosParaCancelarEntrega(usuario, request.empresas_obras).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' No user is read here; the query is keyed only by the company/work list and the process
        ''' number.
        ''' </summary>
        <Route("ConsultarItensProcessosAntecipadosParaCancelarEntrega")>
        Public Function ConsultarItensProcessosAntecipadosParaCancelarEntrega(request As Models.CancelarReagruparProcessos.ConsultarItensProcessosAntecipadosParaCancelarEntregaRequest) As IHttpActionResult

            Dim Dados_Processo As Repositorio.Dados_Proc = New Repositorio.Dados_Proc
            Dim GerEntregaProcErp As New Talledex.UAU.Suprimentos.GerAcompEntrega

            Try
                Return Utilitarios.RetornaDataSetJson(GerEntregaProcErp.ConsultarItensProcessosAntecipadosParaCancelarEntrega(request.empresas_obras, request.processo).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Same pattern as the queries above, with the company/work list followed by the user and
        ''' no purchase order.
        ''' </summary>
        <Route("ConsultarOCParaReagruparProcessos")>
        Public Function ConsultarOCParaReagruparProcessos(request As Models.CancelarReagruparProcessos.ConsultarOCParaReagruparProcessosRequest) As IHttpActionResult

            Dim Dados_Processo As Repositorio.Dados_Proc = New Repositorio.Dados_Proc
            Dim GerEntregaProcErp As New Talledex.UAU.Suprimentos.GerAcompEntrega

            Try
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
                Return Utilitarios.RetornaDataSetJson(GerEntregaProcErp.ConsultarOCParaReagruparProcessos(request.empresas_obras, usuario).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Takes companies, a single work and a purchase order as separate request fields instead
        ''' of a combined empresas_obras value, and sends no user.
        ''' </summary>
        <Route("ConsultarProcessosParaReagrupar")>
        Public Function ConsultarProcessosParaReagrupar(request As Models.CancelarReagruparProcessos.ConsultarProcessosParaReagruparRequest) As IHttpActionResult

            Dim Dados_Processo As Repositorio.Dados_Proc = New Repositorio.Dados_Proc
            Dim GerEntregaProcErp As New Talledex.UAU.Suprimentos.GerAcompEntrega

            Try
                Return Utilitarios.RetornaDataSetJson(GerEntregaProcErp.ConsultarProcessosParaReagrupar(request.empresas, request.obra, request.ordem_compra).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' The request carries the processes to cancel as a JSON string, not as typed objects.
        ''' </summary>
        <Route("CancelarProcessoEntregaNormal")>
        Public Function CancelarProcessoEntregaNormal(request As Models.CancelarReagruparProcessos.CancelarProcessoEntregaNormalRequest) As IHttpActionResult

            Dim result As ResultadoExecucao = New ResultadoExecucao
            Dim msgRetorno As String = ""

            Try

                ' Deserializing to Object yields a Json.NET token, so Count and item("...") are
                ' resolved by late binding; each element must expose empresa_Proc, obra_Proc and
                ' num_Proc.
                Dim lista = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Object)(request.dadosprocessos_json)

                ' With a null or empty list nothing is queued, but CancelarEntrega still runs on
                ' whatever the shared field already holds.
                If lista IsNot Nothing AndAlso lista.Count > 0 Then
                    For Each item In lista
                        cancelamentoEntrega.AdicionarProcessoCancelar(item("empresa_Proc"), item("obra_Proc"), item("num_Proc"))
                    Next
                End If

                ' A failure still answers 200 OK, with Mensagem as the body, so callers must check
                ' the text rather than the status code.
                result = cancelamentoEntrega.CancelarEntrega(AutenticadorHandler.UsuarioAutenticado())
                If Not result.Sucesso Then
                    msgRetorno = result.Mensagem.ToString()
                End If

                Return Ok(msgRetorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("CancelarProcessoEntregaAntecipado")>
        Public Function CancelarProcessoEntregaAntecipado(request As Models.CancelarReagruparProcessos.CancelarProcessoEntregaAntecipadoRequest) As IHttpActionResult

            Dim result As ResultadoExecucao = New ResultadoExecucao
            ' This is read before the Try, so an exception thrown while reading the user is not
            ' routed through ServerError.
            Dim login As String = AutenticadorHandler.UsuarioAutenticado()
            Dim msgRetorno As String = ""

            Try

                Dim lista = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Object)(request.dadosprocessos_json)

                If lista IsNot Nothing AndAlso lista.Count > 0 Then
                    For Each item In lista
                        ' Each element is one item row: company, work, item and both quantities
                        ' come from the row, while the process number is request.num_processo for
                        ' every row.
                        cancelamentoEntrega.AdicionarProcessoCancelar(item("empresa_est"), item("obra_est"), request.num_processo, item("ins_est"), item("qtde_ent"), item("qtde_est"))
                    Next
                End If

                ' Runs the advance-delivery cancellation over the queued rows; the reply follows
                ' the same empty-or-message rule as the normal cancellation.
                result = cancelamentoEntrega.CancelarEntregaAntecipado(login)
                If Not result.Sucesso Then
                    msgRetorno = result.Mensagem.ToString()
                End If

                Return Ok(msgRetorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ReagruparProcessos")>
        Public Function ReagruparProcessos(request As Models.CancelarReagruparProcessos.ReagruparProcessosRequest) As IHttpActionResult

            Dim result As ResultadoExecucao = New ResultadoExecucao()
            Dim reagrupamento As ReagruparProcesso = New ReagruparProcesso

            Dim gerProc As GerProcessoPagamento = New GerProcessoPagamento
            Dim parcProcInfo As Repositorio.Parc_ProcInfo = New Repositorio.Parc_ProcInfo

            ' The transaction is taken from the current thread, so what Agrupar writes under it is
            ' committed or rolled back by this method.
            Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

            Try
                Dim dadosProcessos = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Object)(request.dados_processos)
                Dim dadosParcelas = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Object)(request.dados_parcelas)

                ' Processes are queued first; the parcel loop below reads dadosProcessos(0), so
                ' parcels sent without any process throw and end in the Catch.
                If dadosProcessos IsNot Nothing AndAlso dadosProcessos.Count > 0 Then
                    For Each item In dadosProcessos
                        reagrupamento.AdicionarProcesso(item("empresa_Proc"), item("obra_Proc"), item("num_Proc"))
                    Next
                End If

                If dadosParcelas IsNot Nothing AndAlso dadosParcelas.Count > 0 Then
                    For Each item In dadosParcelas
                        Dim parcela = New ParcelasManutencao
                        With parcela
                            ' Each parcel is keyed to the first process in the list and only its
                            ' number varies by row; with processes A and B and parcels 1 and 2,
                            ' both parcels are built under A.
                            .parcelas.Empresa_proc = CInt(dadosProcessos(0)("empresa_Proc"))
                            .parcelas.Obra_Proc = dadosProcessos(0)("obra_Proc")
                            .parcelas.Num_Proc = dadosProcessos(0)("num_Proc")
                            .parcelas.NumParc_Proc = CInt(item("parcela"))
                            ' Due date and payment date both come from vencimento, parsed with the
                            ' server's current culture, so the client's date text must match that
                            ' format.
                            .parcelas.DtVencParc_Proc = Date.Parse(item("vencimento"))
                            .parcelas.DtPagParc_Proc = Date.Parse(item("vencimento"))
                            .parcelas.ValorParc_Proc = item("valorParcela")
                            ' CDec keeps the cents of surcharges and discounts.
                            .parcelas.AcrescParc_Proc = CDec(item("acrescimos"))
                            .parcelas.DescParc_Proc = CDec(item("descontos"))
                            ' Each rebuilt parcel starts with provision and status set to 0.
                            .parcelas.ProvParc_Proc = 0
                            .parcelas.StatusParc_proc = 0
                            .parcelas.DocFiscal_Proc = CInt(item("docFiscal"))
                            .capAcrescimo = item("cap")

                            ' The stored parcel record is loaded lazily: while its Empresa_proc
                            ' reads 0 it is queried with the current parcel's key, and once loaded
                            ' it is reused, so for parcels 1, 2 and 3 the fields of stored parcel
                            ' 1 are copied to all three.
                            If parcProcInfo.GetValueColumn("Empresa_proc") = 0 Then
                                parcProcInfo = gerProc.ConsultarParcProcPorChave(.parcelas.Empresa_proc, .parcelas.Obra_Proc, .parcelas.Num_Proc, .parcelas.NumParc_Proc).GetInfoData()
                            End If
                            ' Each optional field is copied only when the stored record has a
                            ' value; otherwise the ParcelasManutencao default stays in place.
                            If Not parcProcInfo.IsColumnNull("VlDocFisc_Proc") Then
                                .parcelas.VlDocFisc_Proc = parcProcInfo.VlDocFisc_Proc
                            End If
                            If Not parcProcInfo.IsColumnNull("ChqNome_Proc") Then
                                .parcelas.ChqNome_Proc = parcProcInfo.ChqNome_Proc
                            End If
                            If Not parcProcInfo.IsColumnNull("ObraFisc_Proc") Then
                                .parcelas.ObraFisc_Proc = parcProcInfo.ObraFisc_Proc
                            End If
                            If Not parcProcInfo.IsColumnNull("DtDocFisc_Proc") Then
                                .parcelas.DtDocFisc_Proc = parcProcInfo.DtDocFisc_Proc
                            End If
                            If Not parcProcInfo.IsColumnNull("DtDocFisc_Proc") Then
                                .parcelas.DtDocFisc_Proc = parcProcInfo.DtDocFisc_Proc
                            End If
                            If Not parcProcInfo.IsColumnNull("BanContParc_proc") Then
                                .parcelas.BanContParc_proc = parcProcInfo.BanContParc_proc
                            End If
                            If Not parcProcInfo.IsColumnNull("Conta_Proc") Then
                                .parcelas.Conta_Proc = parcProcInfo.Conta_Proc
                            End If
                        End With

                        reagrupamento.listaParcelas.Add(parcela)
                    Next
                End If

                ' The transaction begins only after all parsing and lookups are done, so those
                ' reads run outside it.
                transacao.BeginTransaction()

                result = reagrupamento.Agrupar(AutenticadorHandler.UsuarioAutenticado(), request.data_entrega)

                If result.Sucesso Then
                    transacao.CommitTransaction()
                Else
                    transacao.RollbackTransaction()
                End If

                ' Same reply rule as the cancel endpoints: an empty string on success, the failure
                ' message otherwise.
                Return Ok(If(result.Sucesso, "", result.Mensagem.ToString()))

            Catch ex As Exception
                ' Any exception raised in parsing, lookup or grouping leads to a rollback and a
                ' ServerError reply.
                transacao.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

    End Class
End Namespace
