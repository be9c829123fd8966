' Builds and checks occurrence records linked to a sale or one of its installments, and sends sale
' webhooks for cancellation (distrato), assignment (cessao) and confirmation (efetivacao). Each
' webhook path first checks that the event is registered, then runs a query keyed by company, work
' and sale number, turns the recordset into a DataTable and hands it to the webhook client on a
' background task. The occurrence path runs in this order: ValidaDadosOcorrencia checks the
' request and returns the first problem as a message. GravarOcorrenciaAnexo then builds the
' document name, resolves category and workflow, takes the next sequence number and writes the
' record.
Imports System.Linq
Imports System.Text

Imports C1.C1Excel
Imports Talledex.UAU.Comp.Prospect
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAUTools
Imports System.Web
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Repositorio.Infra.Webhook
Imports System.Threading.Tasks
Imports Talledex.UAU.Interfaces.Infra.Webhook
Imports Talledex.UAU.Injector.Clientes
Imports UAU.Infra.Webhook.Interfaces
Imports UAUADODB

Partial Public Class GerVenda



#Region "OCORRENCIA"

    ''' <summary>
    ''' Fills an OcorrenciaVinculoInfo without saving it. A company code or workflow link of zero is
    ''' stored as a database NULL rather than as 0, so callers pass 0 to mean "none" for either
    ''' field.
    ''' </summary>
    Public Function MontarOcorrencia(ByVal lngNum As Long, ByVal strNumDoc As String, ByVal strObservacao As String,
                                           ByVal usuario As String, ByVal dataCadastro As DateTime, ByVal bytStatus As Byte, ByVal lngVincTab As Long,
                                           ByVal codigoOcorrencia As Integer, ByVal codigoEmpresa As Int16) As OcorrenciaVinculoInfo


        Dim objOcorrencia As New OcorrenciaVinculoInfo
        Dim objOcorrenciaRepositorio As New OcorrenciaVinculo

        Try
            With objOcorrencia

                .Num_ocv = lngNum
                .UsrCad_ocv = usuario
                .DataCad_ocv = dataCadastro
                .Obs_ocv = strObservacao
                .NumOco_ocv = codigoOcorrencia
                .Status_ocv = bytStatus
                .NumDoc_ocv = strNumDoc

                ' Zero means no company here, so the column is nulled instead of being set to 0.
                If codigoEmpresa = 0 Then
                    .SetColumnNull(objOcorrencia.ColumnNames.Empresa_ocv)
                Else
                    .Empresa_ocv = codigoEmpresa
                End If


                ' A zero from GravarVinculoTabelaWorkFlow, or from a caller with no workflow,
                ' leaves NumVtwf_ocv NULL.
                If lngVincTab = 0 Then
                    .SetColumnNull(objOcorrencia.ColumnNames.NumVtwf_ocv)
                Else
                    .NumVtwf_ocv = lngVincTab
                End If

            End With

            MontarOcorrencia = objOcorrencia

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the next sequence number per document name by asking the database for the current
    ''' maximum plus one. With no rows for that name, ISNULL turns the missing MAX into 1, so the
    ''' result is 2; with an existing maximum of 5 it is 6. Concurrent callers can read the same
    ''' maximum, because nothing here locks between the read and the later insert.
    ''' </summary>
    Public Function GerarProximoNumeroOcorrenciaVinculo(ByVal strNumDoc As String) As Long
        Dim objOcorrenciaVinculo As New OcorrenciaVinculo

        Try
            With objOcorrenciaVinculo
                ' The alias NewNum is the name GetColumn reads back below.
                .Query.AddResultColumn("ISNULL(MAX(num_ocv), 1) + 1", "NewNum")
                .Where.NumDoc_ocv.Value = strNumDoc
                .Query.Load("AND")

                GerarProximoNumeroOcorrenciaVinculo = .GetColumn("NewNum")

            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the category code of an occurrence type as text. If no row matches or the column is
    ''' NULL, it returns an empty string, and GravarOcorrenciaAnexo treats that as having no
    ''' category.
    ''' </summary>
    Public Function ConsultarCategoriaOcorrencia(numOcorrencia As Integer) As String

        Dim rs As UAUrecordset
        Dim sql As StringBuilder = New StringBuilder

        Dim objOcorrenciaRepositorio As New Ocorrencia

        Try

            With sql
                .Clear()
                .AppendLine("SELECT CodCateg_oco ")
                .AppendLine("FROM Ocorrencia ")
                ' The parameter is an Integer, so formatting it straight into the SQL cannot
                ' inject text.
                .AppendLine(String.Format("WHERE Num_oco = {0}", numOcorrencia))

                rs = objOcorrenciaRepositorio.LoadSqlRecordset(sql.ToString(), Nothing)

                ' Only the first row is read; Num_oco is expected to identify a single occurrence
                ' type.
                If Not rs.EOF Then

                    Dim obj As Object = rs.Fields("CodCateg_oco").Value

                    If Not obj Is DBNull.Value Then
                        Return Convert.ToString(obj)
                    Else
                        Return String.Empty
                    End If

                End If

            End With

            Return String.Empty

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "GRAVAR OCORRENCIA COM DOCUMENTO"

    ''' <summary>
    ''' Records an occurrence against a sale or an installment and links it to a workflow and to
    ''' attachments. It returns a ResultadoExecucao instead of throwing. Any exception, including
    ''' the ArgumentException that MontarNomeDocumento raises for an unknown key, is caught at the
    ''' end and reported as Sucesso = False.
    ''' </summary>
    Public Function GravarOcorrenciaAnexo(chave As String, codigoEmpresa As Int16, codigoObra As String, numeroVenda As Int32,
                            codigoOcorrencia As Int32, numeroParcelaGeral As Int32, numeroParcela As Int32,
                            tipoParcela As String, obsOcorrencia As String, login_usuario As String) As ResultadoExecucao

        Dim objGerAnexo As New GerAnexo
        Dim objGerWorkflow As New GerWorkFlow
        Dim objResultado As New ResultadoExecucao
        Dim objGerVenda As New GerVenda
        Dim objGerCategorias As New GerCategorias
        Dim objOcorrenciaRepositorio As New OcorrenciaVinculo

        Try
            ' The document name is the key shared by the occurrence, its sequence number, the
            ' workflow link and the attachment links, so every later step depends on it.
            Dim NomeDocumento As String = objGerVenda.MontarNomeDocumento(chave, codigoEmpresa, codigoObra, numeroVenda, codigoOcorrencia, numeroParcelaGeral, numeroParcela, tipoParcela)

            If NomeDocumento = "" Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            Dim CategoriaOcorrencia As String = objGerVenda.ConsultarCategoriaOcorrencia(codigoOcorrencia)
            Dim NumCategorias As Long

            ' Without a category there is nothing to look up, so the category link and workflow
            ' number both fall back to 0.
            If CategoriaOcorrencia = "" Then
                NumCategorias = 0

            Else
                ' Resolves the comment-category link that is tied to a workflow. A non-zero result
                ' is needed before the workflow itself can be looked up.
                NumCategorias = objGerCategorias.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, CategoriaOcorrencia)

            End If

            Dim NumWorkFlow As Long

            If NumCategorias <> 0 Then
                ' The workflow is looked up for this company and work, so the same category can
                ' lead to different workflows on different works.
                NumWorkFlow = objGerWorkflow.ObterNumWorkFlowVinculado(NumCategorias, True, codigoEmpresa, codigoObra).NumWorkFlowVinculado
            Else
                NumWorkFlow = 0
            End If

            Dim objOcorrencia = objGerVenda.ConsultarOcorrenciaVinculo(codigoOcorrencia, NomeDocumento, codigoEmpresa)

            Dim NumOcorrencia As Long = 0
            ' The next number is computed from the document name, so occurrences on different
            ' sales or installments are numbered independently.
            NumOcorrencia = objGerVenda.GerarProximoNumeroOcorrenciaVinculo(NomeDocumento)


            ' Going by GerarProximoNumeroOcorrenciaVinculo, the smallest value from the query is
            ' 2, so 0 here can only come from the column read.
            If NumOcorrencia = 0 Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            Dim numOcorrenciaVinculoWorkFlow As Long

            Select Case chave.ToLower

                Case "venda"

                Case "parcela"

            End Select

            ' The workflow link is written first because its returned number is stored on the
            ' occurrence record as NumVtwf_ocv.
            numOcorrenciaVinculoWorkFlow = objGerWorkflow.GravarVinculoTabelaWorkFlow(NumCategorias, NumWorkFlow, GerWorkFlow.TipoOrigemVinculo.Atendimento, NomeDocumento, codigoEmpresa, login_usuario, CategoriaOcorrencia, 0)
            ' Status 0 and the current time are fixed here; the caller cannot choose them.
            objGerVenda.InserirOcorrenciaVinculoAnexo(NumOcorrencia, NomeDocumento, obsOcorrencia, login_usuario, DateTime.Now, 0, numOcorrenciaVinculoWorkFlow,
                                       codigoOcorrencia, codigoEmpresa)
            ' Refreshes the attachment links of type Ocorrencia for this document name and
            ' company, after the occurrence row exists.
            objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Ocorrencia, NomeDocumento, codigoEmpresa.ToString, True)


            objResultado.Sucesso = True
            Return objResultado


        Catch
            objResultado.Sucesso = False
            Return objResultado
        End Try

    End Function

#End Region

#Region "API CONTRATO"

    ''' <summary>
    ''' Validates an occurrence request and returns an empty string when every check passes;
    ''' otherwise it returns a Portuguese message for the first check that fails. The order is:
    ''' active user, permission, company and work, occurrence type, sale, and then the key-specific
    ''' checks. Unlike GravarOcorrenciaAnexo, exceptions from the lookups are rethrown to the
    ''' caller.
    ''' </summary>
    Public Function ValidaDadosOcorrencia(Chave As String, codigoEmpresa As Int16, codigoObra As String, numeroVenda As Int32,
                            codigoOcorrencia As Int32, numeroParcelaGeral As Int32, numeroParcela As Int32,
                            tipoParcela As String, obsOcorrencia As String, login_usuario As String) As String

        Dim objGerAnexo As New GerAnexo
        Dim objGerVenda As New GerVenda
        Dim objGerContasReceber As New GerContasReceber
        Dim objGerPermissoes As New GerPermissoes
        Dim objGerUsuario As New GerUsuarios
        Dim objGerObra As New GerObras
        Dim objGerEmpresa As New GerEmpresas
        Dim objGerParcela As New GerParcelas
        Dim objGerVendaRepositorio As New GerVenda

        Dim objContasReceber As New ContasReceber
        Dim objEmpresa As New Empresas
        Dim objUsuario As New Usuarios
        Dim objObra As New Obras
        Dim objParcela As New Parcelas

        Dim msgRetorno As String = String.Empty

        Try
            ' The active-user check runs only when a login is given. An empty login skips it and
            ' goes straight to the permission check.
            If Not String.IsNullOrEmpty(login_usuario) Then

                Dim objUsuarioAtivo As Usuarios = objGerUsuario.ConsultarUsuariosAtivos(login_usuario.Trim)

                If String.IsNullOrEmpty(objUsuarioAtivo.Login_usr) Then
                    msgRetorno = "O usuário [" + login_usuario + "] não está cadastrado ou não está ativo no UAU."
                    Return msgRetorno
                End If

            End If

            ' The user needs insert rights on program GEVINCOCORRE.
            Dim possuiPermissao = objGerPermissoes.PossuiPermissao(login_usuario, "GEVINCOCORRE", EnumPermissaoUAU.Inclusao)

            If Not possuiPermissao Then
                msgRetorno = "O usuário de login [" + login_usuario + "] não possui permissão no programa [GEVINCOCORRE] para inclusão de ocorrência vinculada."
                Return msgRetorno
            End If

            ' Company and work are checked only when a work code is supplied.
            If Not IsNothing(codigoEmpresa) And Not String.IsNullOrEmpty(codigoObra) Then
                objEmpresa = objGerEmpresa.ConsultarEmpresaChave(codigoEmpresa)

                ' A failing work lookup is turned into Nothing instead of ending validation.
                Try
                    objObra = objGerObra.ConsultarObraPorChave(codigoEmpresa, codigoObra)
                Catch
                    objObra = Nothing
                End Try

                If IsNothing(objEmpresa) Then
                    msgRetorno = "A empresa de código [" + codigoEmpresa.ToString() + "] não foi encontrada."
                    Return msgRetorno
                End If

                ' A work query with no rows means the work does not belong to that company.
                If objObra.RowCount = 0 Then
                    msgRetorno = "A empresa [" + codigoEmpresa.ToString() + "] não tem vinculo com a obra [" + codigoObra + "]."
                    Return msgRetorno
                End If

            End If

            Dim dadosOcorrencia = objGerVendaRepositorio.ConsultarOcorrenciaAnexo(codigoOcorrencia)

            ' ConsultarOcorrenciaAnexo returns 0 when the occurrence code is unknown.
            If dadosOcorrencia = 0 Then
                msgRetorno = String.Format("O código da ocorrência [{0}] não foi encontrada.", codigoOcorrencia)
                Return msgRetorno
            End If

            ' The sale is checked with codes converted to strings, because that is the form
            ' VerificarSeVendaExiste takes.
            If objGerVenda.VerificarSeVendaExiste(CStr(codigoEmpresa), codigoObra, CStr(numeroVenda)) = False Then
                msgRetorno = String.Format("Venda [{0}] não foi encontrada.", numeroVenda)
                Return msgRetorno
            End If

            Select Case Chave.ToLower

                ' A sale key needs no checks beyond the sale lookup above.
                Case "venda"

                ' Both installment checks run without returning early. If both fail, the
                ' installment-type message overwrites the installment message and is the one
                ' returned.
                Case "parcela"
                    If objGerContasReceber.ConsultarContasReceberPorChave(codigoEmpresa, numeroParcela, numeroParcelaGeral, numeroVenda, codigoObra, tipoParcela).DefaultView.EOF Then
                        msgRetorno = String.Format("Parcela [{0}] da venda [{1}], não foi encontrada.", numeroParcela, numeroVenda)
                    End If

                    If objGerParcela.ConsultaParcelaPorID(tipoParcela).DefaultView.EOF Then
                        msgRetorno = String.Format("Tipo de parcela [{0}] não foi encontrada.", tipoParcela)
                    End If


                ' Any key other than venda or parcela is rejected here, before MontarNomeDocumento
                ' would throw on it.
                Case Else
                    msgRetorno = String.Format("Chave informada: [{0}] inválida", Chave)
                    Return msgRetorno

            End Select

            Return msgRetorno

        Catch
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Builds the document name that identifies a sale or an installment in occurrence, workflow
    ''' and attachment records. The key is matched without regard to case. For example, key
    ''' "Parcela" with sale 15, installment 3, work "A1", type "P" and general installment 7 gives
    ''' "PARCVENDA 15-3-A1-P-7". Key "venda" with the same sale and work gives "VENDAS 15-A1". Any
    ''' other key throws ArgumentException.
    ''' </summary>
    Public Function MontarNomeDocumento(Chave As String, codigoEmpresa As Int16, codigoObra As String, numeroVenda As Int32,
                            codigoOcorrencia As Int32, Optional numeroParcelaGeral As Int32 = 0, Optional numeroParcela As Int32 = 0,
                            Optional tipoParcela As String = "") As String

        Dim NomeDocumento As String = String.Empty

        Select Case Chave.ToLower

            Case "parcela"
                ' Field order in the name is sale, installment, work, type and then general
                ' installment number, so readers of this name rely on that order.
                NomeDocumento = String.Format("PARCVENDA {0}-{1}-{2}-{3}-{4}", numeroVenda, numeroParcela, codigoObra, tipoParcela, numeroParcelaGeral)

            Case "venda"
                NomeDocumento = String.Format("VENDAS {0}-{1}", numeroVenda, codigoObra)

            Case Else
                Throw New ArgumentException(String.Format("Chave desconhecida: {0}.", Chave))

        End Select

        Return NomeDocumento

    End Function

    ''' <summary>
    ''' Formats a one-line summary of an occurrence request for the caller. Unknown keys give a
    ''' message instead of an exception. For example, key "venda", company 1, work "A1", sale 15 and
    ''' sucesso True gives "Status: Sucesso, Chave: [VENDA], Empresa: [1], Obra: [A1], Número da
    ''' venda: [15]".
    ''' </summary>
    Public Function MontarMensagemResultado(chave As String, codigoEmpresa As Int16, codigoObra As String,
                                              numeroVenda As Int32, numeroParcela As Int32, numeroParcelaGeral As Int32,
                                              tipoParcela As String, sucesso As Boolean) As String

        Dim status As String = If(sucesso = True, "Sucesso", "Erro")

        Dim msgRetorno As String = ""

        ' The key is upper-cased before matching, so "Venda" and "VENDA" take the same branch; the
        ' message also shows the key upper-cased.
        Select Case chave.ToUpper

            Case "VENDA"
                msgRetorno = String.Format("Status: {0}, Chave: [{1}], Empresa: [{2}], Obra: [{3}], Número da venda: [{4}]", status, chave.ToUpper(),
                                     codigoEmpresa, codigoObra, numeroVenda)

            Case "PARCELA"
                msgRetorno = String.Format("Status: {0}, Chave: [{1}], Empresa: [{2}], Obra: [{3}], Número da venda: [{4}], Número da parcela: [{5}], Numero geral da parcela: [{6}]", status, chave.ToUpper(),
                                     codigoEmpresa, codigoObra, numeroVenda, numeroParcela, numeroParcelaGeral)

            Case Else
                msgRetorno = String.Format("Chave não reconhecida: {0}", chave)

        End Select

        Return msgRetorno


    End Function

#End Region

#Region "WEBHOOK DISTRATO de VENDA"
    ''' <summary>
    ''' Returns the payload rows for the distrato_venda webhook: one approved cancellation of a
    ''' sale, joined to the sale history at the time of cancellation, the received-sale status and
    ''' the client name.
    ''' </summary>
    Public Function ConsultarDistratoVendaWebHook(empresa As Int32, obra As String, numVenda As Int32) As Recordset

        Try

            Dim sqlString As New StringBuilder
            Dim repVendaDistrato As New VendaDistrato

            Dim rsVendaDistrato As New Recordset

            With sqlString

                .AppendLine("SELECT DataAprov_vdd AS DtCancelamento, Empresa_vdd AS Empresa, Obra_vdd AS Obra, NumVend_vdd AS NumVend,")
                ' ValorRecebido adds the assignment value of the cancellation to the sum of
                ' received installments. A sale with no received installments counts as 0
                ' received, so the sum is not NULL.
                .AppendLine("Cliente_vhist AS Cliente, Pessoas.nome_pes AS Nome, ValorTot_vhist AS ValorVenda, ISNULL(TotalRecAgrupado.TotalRecebido, 0) + ValCessao_vdd AS ValorRecebido,")
                ' SaldoRetido is 0 when the cancellation has no discount or cost rows.
                .AppendLine("ValTotDistrato_vdd AS TotalDistrato, StatusVen_vhist AS StatusAnteriorVenda, Status_VRec AS StatusVenda, ISNULL(DistratoSaldoRetido.Saldo, 0) AS SaldoRetido, ")
                .AppendLine("VendaDistrato.CategDistrato_vdd AS MotivoDistrato")
                .AppendLine("FROM VendaDistrato")
                .AppendLine("INNER JOIN VendaHist")
                .AppendLine("ON VendaHist.Empresa_vhist     = VendaDistrato.Empresa_vdd")
                .AppendLine("   AND VendaHist.Obra_vhist    = VendaDistrato.Obra_vdd")
                .AppendLine("   AND VendaHist.NumVend_vhist = VendaDistrato.NumVend_vdd")
                .AppendLine("   AND VendaHist.Num_vhist     = VendaDistrato.NumVhist_Vdd")
                .AppendLine("INNER JOIN VendasRecebidas")
                .AppendLine("ON VendasRecebidas.Empresa_vrec  = VendaDistrato.Empresa_vdd")
                .AppendLine("   AND VendasRecebidas.Obra_VRec = VendaDistrato.Obra_vdd")
                .AppendLine("   AND VendasRecebidas.Num_VRec  = VendaDistrato.NumVend_vdd")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("	ON Pessoas.cod_pes = VendaHist.Cliente_vhist")
                ' Sums what was received per sale. The per-row amount expression comes from
                ' TotalRecebidas and is given the alias TotalRecebido, which the outer SUM reads.
                .AppendLine("LEFT JOIN (")
                .AppendLine("              SELECT Empresa_rec, Obra_Rec, NumVend_Rec, SUM(TotalRecebido) AS TotalRecebido FROM (")
                .AppendLine(String.Format("                   SELECT Empresa_rec, Obra_Rec, NumVend_Rec, {0} FROM Recebidas", TotalRecebidas("TotalRecebido")))
                .AppendLine("              ) AS ParcRecebidas")
                .AppendLine("              GROUP BY Empresa_rec, Obra_Rec, NumVend_Rec")
                .AppendLine(") AS TotalRecAgrupado")
                .AppendLine("	ON TotalRecAgrupado.Empresa_rec = VendaDistrato.Empresa_vdd")
                .AppendLine("	AND	TotalRecAgrupado.Obra_Rec = VendaDistrato.Obra_vdd")
                .AppendLine("	AND TotalRecAgrupado.NumVend_Rec = VendaDistrato.NumVend_vdd")
                ' The retained balance combines two sources: discounts, each computed as base
                ' value times percentage, and corrected costs. They are joined on the cancellation
                ' number as well as the sale, so only the matching cancellation contributes.
                .AppendLine("LEFT JOIN (")
                .AppendLine("               SELECT Empresa_vdc, Obra_vdc, NumVdd_vdc, NumVend_vdc, SUM(Saldo) AS Saldo FROM (")
                .AppendLine("			        SELECT Empresa_vdc, Obra_vdc, NumVdd_vdc, NumVend_vdc, SUM(ValBase_vdc * PorcDesc_vdc) AS Saldo")
                .AppendLine("			        FROM VendaDistratoDesconto")
                .AppendLine("			        GROUP BY Empresa_vdc, Obra_vdc, NumVdd_vdc, NumVend_vdc")
                .AppendLine("			        UNION")
                .AppendLine("			        SELECT Empresa_vdcs, Obra_vdcs, NumVdd_vdcs, NumVend_vdcs, SUM(ValCorrig_vdcs) AS Saldo")
                .AppendLine("			        FROM VendaDistratoCustaSeg")
                .AppendLine("			        GROUP BY Empresa_vdcs, Obra_vdcs, NumVdd_vdcs, NumVend_vdcs")
                .AppendLine("                   ) AS TotalSaldoRetido")
                .AppendLine("               GROUP BY Empresa_vdc, Obra_vdc, NumVdd_vdc, NumVend_vdc")
                .AppendLine(") AS DistratoSaldoRetido")
                .AppendLine("	ON DistratoSaldoRetido.Empresa_vdc = VendaDistrato.Empresa_vdd")
                .AppendLine("	AND DistratoSaldoRetido.Obra_vdc = VendaDistrato.Obra_vdd")
                .AppendLine("	AND DistratoSaldoRetido.NumVend_vdc = VendaDistrato.NumVend_vdd")
                .AppendLine("	AND DistratoSaldoRetido.NumVdd_vdc = VendaDistrato.Num_vdd")
                .AppendLine(String.Format("WHERE VendaDistrato.Empresa_vdd = {0}", empresa))
                ' The work code is text, so single quotes are doubled before it is placed inside
                ' the quoted literal. A Nothing value becomes an empty string.
                .AppendLine(String.Format("	AND VendaDistrato.Obra_vdd = '{0}'", If(obra, "").Replace("'", "''")))
                .AppendLine(String.Format("	AND VendaDistrato.NumVend_vdd = {0}", numVenda))
                ' Cancellations that have not been approved are left out, so a pending one gives
                ' an empty result.
                .AppendLine("	AND VendaDistrato.DataAprov_vdd IS NOT NULL")
                ' Grouping by every selected column removes duplicate rows that the joins could
                ' otherwise produce.
                .AppendLine("GROUP BY DataAprov_vdd, Empresa_vdd, Obra_vdd, NumVend_vdd, Cliente_vhist, nome_pes, ValorTot_vhist, TotalRecebido, ValCessao_vdd,")
                .AppendLine("		 ValTotDistrato_vdd, StatusVen_vhist, Status_VRec, Saldo, CategDistrato_vdd")

            End With

            Return repVendaDistrato.LoadSqlRecordset(sqlString.ToString)

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends the distrato_venda webhook for one sale. If the event is not registered, nothing
    ''' happens. If the query finds no approved cancellation, an event row is logged in place of a
    ''' send. Any exception is swallowed, so callers never see a failure here.
    ''' </summary>
    Public Sub DispararWebhookDistratoVenda(empresa As Int32, obra As String, numVenda As Int32)

        Dim tabelaWebhook As DataTable
        Dim dadosWebhook As New Recordset

        Try
            Dim webhookServicesClient As IWebhookServicesClientCore

            Dim webhookUAU = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            ' Checks that a webhook is registered for this event name before any query is run.
            Dim evento = webhookUAU.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("distrato_venda")
            If evento Is Nothing Then
                Exit Sub
            End If

            dadosWebhook = ConsultarDistratoVendaWebHook(empresa, obra, numVenda)

            ' Logs an event under user ROOT so that the missing send can be traced.
            If dadosWebhook.EOF Then
                Dim objEventos As New GerEventos
                Dim objEventosInfo As New EventosInfo
                objEventosInfo.Chave_ev = $"Webhook: {empresa}-{obra}-{numVenda}"
                objEventosInfo.Objeto_ev = "Distrato"
                objEventosInfo.Data_ev = Date.Now.Date
                ' Only the time of day matters for Hora_ev, so the time is placed on the fixed
                ' base date 1900-01-01.
                objEventosInfo.Hora_ev = New DateTime(1900, 1, 1, Date.Now.Hour, Date.Now.Minute, Date.Now.Second)
                objEventosInfo.Evento_ev = "Envio"
                objEventosInfo.Usuario_ev = "ROOT"
                objEventosInfo.Origem_ev = "Distrato de venda"
                objEventosInfo.Descricao_ev = $"Nenhum registro encontrado para disparo do webhook distrato_venda para venda {numVenda} da obra {obra} e empresa {empresa}."
                objEventos.InserirEventos(objEventosInfo)
                Exit Sub
            End If

            ' The client is created only after data is known to exist.
            webhookServicesClient = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()
            tabelaWebhook = MetodosGerais.RetornaDataTable(dadosWebhook, "vendaDistrato")

            ' The send runs on a background task and this method returns without waiting. The table
            ' goes to the task as its state, so the Finally below does not empty it before the send.
            ' Errors raised while sending are not seen by the Catch below.
            Task.Factory.StartNew(Sub(tabela) webhookServicesClient.Emitir("distrato_venda", CType(tabela, DataTable)), tabelaWebhook)
            Return
        Catch
        Finally
            dadosWebhook = Nothing
            tabelaWebhook = Nothing
        End Try
    End Sub

#End Region

#Region "WEBHOOK CESSAO DE VENDA"
    ''' <summary>
    ''' Returns the payload rows for the cessao_venda webhook. Each row is a history row for the
    ''' original sale, joined to the new sale it was assigned into. The new sale is looked up in
    ''' both pending (Vendas) and received (VendasRecebidas) sales, which supplies the new client.
    ''' The inner join on the new client drops any row whose new sale is found in neither table.
    ''' </summary>
    Public Function ConsultarCessaoVendaWebHook(empresa As Int32, obra As String, numVenda As Int32, numNovaVenda As Int32) As Recordset

        Try

            Dim sqlString As New StringBuilder
            Dim vendaHist As New VendaHist

            Dim rsVendaHist As New Recordset

            With sqlString

                .AppendLine("SELECT VendaHist.DataCad_vhist AS DataCessao, VendasRec.Empresa_ven AS Empresa, VendasRec.Obra_Ven AS Obra,")
                .AppendLine("VendaHist.NumVend_vhist AS NumVenda, VendaHist.Cliente_vhist AS CodClienteAnterior, ClienteAnterior.nome_pes AS NomeClienteAnterior,")
                .AppendLine("VendasRec.ValorTot_Ven AS ValorVenda, VendasRec.Status_Ven AS StatusVenda,")
                .AppendLine("VendaHist.NumNovaVend_vhist AS NumNovaVenda, VendasRec.Cliente_Ven AS CodNovoCliente, NovoCliente.nome_pes NomeNovoCliente")
                .AppendLine("FROM VendaHist")
                ' The union lets the new sale be found whether it is still pending or already
                ' received.
                .AppendLine("LEFT JOIN (")
                .AppendLine("           SELECT Empresa_ven, Obra_Ven, Num_Ven, ValorTot_Ven, Status_Ven, Cliente_Ven FROM Vendas")
                .AppendLine("           UNION")
                .AppendLine("           SELECT Empresa_vrec, Obra_VRec, Num_VRec, ValorTot_VRec, Status_VRec, Cliente_VRec FROM VendasRecebidas")
                .AppendLine(") AS VendasRec")
                .AppendLine("   ON VendasRec.Empresa_ven = VendaHist.Empresa_vhist")
                .AppendLine("   AND VendasRec.Obra_Ven = VendaHist.Obra_vhist")
                .AppendLine("   AND VendasRec.Num_Ven = VendaHist.NumNovaVend_vhist")
                .AppendLine("INNER JOIN Pessoas AS ClienteAnterior")
                .AppendLine("   ON VendaHist.Cliente_vhist = ClienteAnterior.cod_pes")
                .AppendLine("INNER JOIN Pessoas AS NovoCliente")
                .AppendLine("   ON VendasRec.Cliente_Ven = NovoCliente.cod_pes")
                .AppendLine(String.Format("WHERE VendaHist.Empresa_vhist = {0}", empresa))
                ' Quotes are doubled for the same reason as in the cancellation query.
                .AppendLine(String.Format("  AND VendaHist.Obra_vhist = '{0}'", If(obra, "").Replace("'", "''")))
                .AppendLine(String.Format("  AND VendaHist.NumVend_vhist = {0}", numVenda))
                .AppendLine(String.Format("  AND VendaHist.NumNovaVend_vhist = {0}", numNovaVenda))

            End With

            Return vendaHist.LoadSqlRecordset(sqlString.ToString)

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends the cessao_venda webhook when the event is registered and the query returns rows.
    ''' Unlike the cancellation send, an empty result is not logged, and every exception is
    ''' swallowed.
    ''' </summary>
    Public Sub DispararWebhookCessaoVenda(empresa As Int32, obra As String, numVenda As Int32, numNovaVenda As Int32)

        Try
            Dim webhookServicesClient As IWebhookServicesClientCore
            Dim tabelaWebhook As DataTable
            Dim dadosWebhook As New Recordset

            Dim webhookUAU = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            Dim evento = webhookUAU.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("cessao_venda")
            If evento Is Nothing Then
                Exit Sub
            End If

            dadosWebhook = ConsultarCessaoVendaWebHook(empresa, obra, numVenda, numNovaVenda)

            If dadosWebhook.RecordCount > 0 Then

                webhookServicesClient = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()
                tabelaWebhook = MetodosGerais.RetornaDataTable(dadosWebhook, "vendaCessao")

                ' The lambda captures tabelaWebhook, so the background send uses the table built
                ' just above after this method has returned.
                Task.Factory.StartNew(Sub() webhookServicesClient.Emitir("cessao_venda", tabelaWebhook))

            End If

        Catch

        End Try

    End Sub

#End Region

#Region "WEBHOOK EFETIVACAO DE VENDA"
    ''' <summary>
    ''' Returns the payload rows for the insert_venda webhook. The same sale is queried in both
    ''' pending and received sales and the results are combined with UNION, so it is found at either
    ''' stage.
    ''' </summary>
    Public Function ConsultarEfetivacaoVendaWebHook(empresa As Int32, obra As String, numVenda As Int32) As Recordset

        Try

            'Alterado a Logica para considerar venda como vendida, Match da Vendas e VendasRecebidas.

            Dim sqlString As New StringBuilder
            Dim repVenda As New Vendas

            Dim rsVendas As New Recordset

            With sqlString

                .AppendLine("SELECT Data_Ven AS DataVenda, Empresa_ven AS Empresa, Obra_ven AS Obra, Num_Ven AS NumeroVenda, Cliente_Ven AS Cliente")
                .AppendLine("  FROM Vendas")
                .AppendLine(String.Format("WHERE Empresa_ven = {0}", empresa))
                .AppendLine(String.Format("  AND Obra_Ven = '{0}'", If(obra, "").Replace("'", "''")))
                .AppendLine(String.Format("  AND Num_Ven = {0}", numVenda))
                ' UNION merges the two SELECTs and drops rows that are identical across them.
                .AppendLine(" UNION")
                .AppendLine("SELECT Data_VRec AS DataVenda, Empresa_vrec AS Empresa, Obra_VRec AS Obra, Num_VRec AS NumeroVenda, Cliente_VRec AS Cliente")
                .AppendLine("  FROM VendasRecebidas")
                .AppendLine(String.Format("WHERE Empresa_vrec = {0}", empresa))
                .AppendLine(String.Format("  AND Obra_VRec = '{0}'", If(obra, "").Replace("'", "''")))
                .AppendLine(String.Format("  AND Num_VRec = {0}", numVenda))

            End With

            Return repVenda.LoadSqlRecordset(sqlString.ToString)

        Catch
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Sends the insert_venda webhook when the event is registered and the sale is found. As in the
    ''' assignment send, exceptions are swallowed and an empty result is skipped without logging.
    ''' </summary>
    Public Sub DispararWebhookEfetivacaoVenda(empresa As Int32, obra As String, numVenda As Int32)

        Try
            Dim webhookServicesClient As IWebhookServicesClientCore
            Dim tabelaWebhook As DataTable
            Dim dadosWebhook As New Recordset

            Dim webhookUAU = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            Dim evento = webhookUAU.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("insert_venda")
            If evento Is Nothing Then
                Exit Sub
            End If

            dadosWebhook = ConsultarEfetivacaoVendaWebHook(empresa, obra, numVenda)

            If dadosWebhook.RecordCount > 0 Then

                webhookServicesClient = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()
                tabelaWebhook = MetodosGerais.RetornaDataTable(dadosWebhook, "vendas")

                ' The send runs on a background task that nobody waits for, so errors during
                ' Emitir are not caught by the Catch block here.
                Task.Factory.StartNew(Sub() webhookServicesClient.Emitir("insert_venda", tabelaWebhook))

            End If

        Catch

        End Try

    End Sub
#End Region
End Class
