' Serves Web API endpoints that read, save, delete and move questionnaire definitions and answers,
' and that record FVS status changes sent from an app. Each action creates the business components
' it needs, calls them, and turns the outcome into an HTTP result; any exception is caught and
' handed to ResponseHandler.ServerError. The import actions pile related tables into one DataSet.
' A table is added whole when the DataSet lacks that name; otherwise its rows are copied only when
' a RowFilter on the key finds no match, and the filter is cleared afterwards.
' GravarQuestionarioAPP calls GravarQuestionario first, and ImportarDadosQuestionario calls the
' private ImportarDadosFVSQuestionario overload for each questionnaire.
Imports Talledex.UAU.Comp
Imports System.Web.Http
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Results


Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Questionarios
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Questionarios.DTO
Imports UAUApi.Models.Anexo

Namespace Questionario
    ''' <summary>
    ''' Every action route below is appended to this prefix, so the URL must carry the version
    ''' segment; for example, version 1 reaches GravarQuestionario at
    ''' api/v1/Questionario/GravarQuestionario.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Questionario")>
    Public Class QuestionarioController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Saves an answered questionnaire coming from the app, then updates FVS approval, service
        ''' status and follow-up status, and finally stores an optional image. The order matters
        ''' because the answers are saved first. If GravarQuestionario returns anything other than
        ''' an OkResult, that result is returned as is, and none of the status, follow-up or
        ''' attachment calls run.
        ''' </summary>
        <Route("GravarQuestionarioAPP")>
        Public Function GravarQuestionarioAPP(request As Models.Questionario.GravarQuestionarioAPPRequest) As IHttpActionResult
            ' The catch only converts an exception into the server-error response. Nothing here
            ' undoes the calls that had already run before the exception, such as the answer save
            ' or an approval.
            Try
                Dim gerFvs As New Talledex.UAU.Comp.GerFVS
                ' Only quest and ehnova_resposta are filled from the app request; every other
                ' member keeps its default value when passed to GravarQuestionario.
                Dim requestGravarQuestionario As New Models.Questionario.GravarQuestionarioRequest
                ' Serves only as a holder for the attachment values. Two of the members later
                ' passed to the attach call, caminhoExclusivo and controlaAnexoUAUWeb, are never
                ' assigned here, so the call receives their default values.
                Dim requestAnexoQuestionario As New Models.Anexo.AnexarBase64ImagemRequest
                Dim gerAnexo As New Talledex.UAU.Comp.GerAnexo
                Dim GerAcompExec As New GerAcompExecContrato

                Dim gerFvsUn As New GerFVSUnidadeEstrutura

                requestGravarQuestionario.quest = request.questionario
                requestGravarQuestionario.ehnova_resposta = request.ehnova_resposta

                Dim respostaQuestionario = GravarQuestionario(requestGravarQuestionario)
                ' GravarQuestionario returns Ok(), an OkResult, only when it succeeds. Its catch
                ' returns ServerError's result, and that result is passed straight back to the app
                ' unchanged.
                If Not TypeOf respostaQuestionario Is OkResult Then Return respostaQuestionario

                ' With a structure, the structure level is approved first. The unit level, service
                ' status and follow-up are then changed only if the permission check returns True.
                ' Without a structure, the service status and follow-up are updated directly, with
                ' no approval call at all.
                If request.possui_estrutura Then
                    ' IIf maps status 0 to False and any other value to True. So status 1 and, for
                    ' example, status 2 both count as approved at this level, while only 0
                    ' rejects.
                    gerFvsUn.AprovarFVSUnidadeEstrutura(GerFVS.NivelFVS.Estrutura, request.empresa, request.obra,
                                            request.CodServico_ContServ, request.Num_ContServ,
                                           request.produto, request.personalizacao, request.sequencia,
                                            IIf(request.status = 0, False, True), request.usuario)

                    ' This check runs after the structure approval, so it sees the value just
                    ' written. When it returns False, nothing more changes for this FVS, but the
                    ' attachment step below still runs.
                    If gerFvsUn.StatusFvsUnidadeEstruturaPermiteAprovacao(GerFVS.NivelFVS.Estrutura, request.empresa, request.obra,
                                            request.CodServico_ContServ, request.Num_ContServ,
                                           request.produto, request.personalizacao) Then

                        ' Same arguments as the structure call, but at NivelFVS.Unidade. It is
                        ' reached only when the check above allows approval.
                        gerFvsUn.AprovarFVSUnidadeEstrutura(GerFVS.NivelFVS.Unidade, request.empresa, request.obra,
                                                request.CodServico_ContServ, request.Num_ContServ,
                                               request.produto, request.personalizacao, request.sequencia,
                                                IIf(request.status = 0, False, True), request.usuario)

                        ' A null or empty anotacao is sent as an empty string, so
                        ' AtualizarStatusFVSServico never receives Nothing for the note.
                        gerFvs.AtualizarStatusFVSServico(request.status, request.usuario, request.Num_ContServ,
                                            request.CodServico_ContServ, request.empresa, request.obra,
                                             IIf(String.IsNullOrEmpty(request.anotacao), "", request.anotacao))

                        ' The follow-up value depends on status alone: status 1 passes 100, and
                        ' every other status, including 0, passes -1.
                        If request.status = 1 Then
                            GerAcompExec.AtualizarStatusServicoAcompanhamento(request.status, request.empresa,
                             request.CodServico_ContServ, request.Contrato_aec, request.Cod_aec, 100)
                        Else
                            GerAcompExec.AtualizarStatusServicoAcompanhamento(request.status, request.empresa,
                                  request.CodServico_ContServ, request.Contrato_aec, request.Cod_aec, -1)
                        End If
                    End If

                Else
                    ' Same service-status and follow-up update as the approved-structure path
                    ' above, but with no approval and no permission check in front of it.
                    gerFvs.AtualizarStatusFVSServico(request.status, request.usuario, request.Num_ContServ,
                                   request.CodServico_ContServ, request.empresa, request.obra,
                                    IIf(String.IsNullOrEmpty(request.anotacao), "", request.anotacao))

                    If request.status = 1 Then
                        GerAcompExec.AtualizarStatusServicoAcompanhamento(request.status, request.empresa,
                                 request.CodServico_ContServ, request.Contrato_aec, request.Cod_aec, 100)
                    Else
                        GerAcompExec.AtualizarStatusServicoAcompanhamento(request.status, request.empresa,
                              request.CodServico_ContServ, request.Contrato_aec, request.Cod_aec, -1)
                    End If
                End If

                ' An image is stored only when anexo is not Nothing. A request without it still
                ' returns OK once the status updates are done.
                If Not IsNothing(request.anexo) Then
                    requestAnexoQuestionario.arquivo = request.anexo
                    ' Ties the image to the follow-up record. For example, Contrato_aec 12 and
                    ' Cod_aec 3 give the identifier "Contrato-Acompanhamento 12-3".
                    requestAnexoQuestionario.identificador = "Contrato-Acompanhamento " & request.Contrato_aec & "-" & request.Cod_aec
                    ' The extension is always jpeg, whatever the base64 content actually holds.
                    requestAnexoQuestionario.extensaoImagem = "jpeg"
                    ' A new Guid on each call keeps file names distinct. The {0} format writes the
                    ' Guid in its default 36-character hyphenated form after the AppFvs prefix.
                    requestAnexoQuestionario.nome = "AppFvs" & String.Format("{0}", System.Guid.NewGuid)

                    gerAnexo.VincularBase64ImageComCaminhoExclusivo(requestAnexoQuestionario.arquivo, requestAnexoQuestionario.identificador, requestAnexoQuestionario.nome,
                                     request.usuario, requestAnexoQuestionario.extensaoImagem, requestAnexoQuestionario.caminhoExclusivo, requestAnexoQuestionario.controlaAnexoUAUWeb, request.empresa)
                End If


                ' An empty 200 response; nothing about the saved records is returned to the app.
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Lists the pocket questionnaires for a login as JSON. The repository result is copied
        ''' into a DataTable, which is wrapped in a DataSet so that RetornaDataSetJson can serialize
        ''' it.
        ''' </summary>
        <Route("ConsultarQuestionariosParaImportacao")>
        Public Function ConsultarQuestionariosParaImportacao(request As Models.Questionario.ConsultarQuestionariosParaImportacaoRequest) As IHttpActionResult
            Try
                Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
                Dim repQuestionario As New Talledex.UAU.Repositorio.QuestionarioPocket

                repQuestionario = gerQuestionario.ConsultarQuestionarioPorUsuario(request.login)

                Dim ds As New System.Data.DataSet
                Dim dt As New System.Data.DataTable

                ' The table is named before it is filled and added, so the DataSet returned holds
                ' exactly one table, named QuestionarioPocket.
                dt.TableName = "QuestionarioPocket"
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, repQuestionario.DefaultView)
                ds.Tables.Add(dt)

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Builds everything a device needs for each questionnaire listed in the request's
        ''' QuestionarioImportado table and appends it into request.ds itself. That covers the
        ''' header and stored answers and, once per form number, the form, its questions and its
        ''' answer values, plus FVS tables from the private helper. The enlarged DataSet is returned
        ''' as JSON. Rows already present in request.ds for a key are never copied a second time.
        ''' </summary>
        <Route("ImportarDadosQuestionario")>
        Public Function ImportarDadosQuestionario(request As Models.Questionario.ImportarDadosQuestionarioRequest) As IHttpActionResult
            Try
                Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
                Dim repQuestionarioPocket As New Talledex.UAU.Repositorio.QuestionarioPocket
                Dim repForm As New Talledex.UAU.Repositorio.Formulario
                Dim repPerg As New Talledex.UAU.Repositorio.PergFormulario
                Dim repVal As New Talledex.UAU.Repositorio.ValoresResp
                Dim repResp As New Talledex.UAU.Repositorio.RespostasQuest

                ' These tables are only placeholders. Each is replaced by RetornaDataTable's
                ' result carrying the same name, and that name decides which request.ds table
                ' receives the rows.
                Dim dtQuest As New DataTable("Questionario")
                Dim dtForm As New DataTable("Formulario")
                Dim dtPerg As New DataTable("PergFormulario")
                Dim dtVal As New DataTable("ValoresResp")
                Dim dtResp As New DataTable("RespostaQuest")

                ' Form numbers already handled in this call. It makes the form, question and value
                ' tables be queried once per form, even when several questionnaires share one.
                ' IndexOf matches through Equals on the boxed values, so a form number only
                ' matches a stored one of the same type.
                Dim numFormImportado As New ArrayList

                ' request.ds must contain a QuestionarioImportado table. Otherwise Tables returns
                ' Nothing, reading Rows throws, and the catch returns a server error.
                For Each dr As DataRow In request.ds.Tables("QuestionarioImportado").Rows
                    ' Header rows for this questionnaire, looked up by its form number and
                    ' identifier.
                    dtQuest = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerQuestionario.ConsultarQuestionarioPocketDataAplicaPorChave(dr("NumForm_qtp"), dr("Identificador_qtp")).DefaultView, "Questionario")
                    ' For the first questionnaire of a call, the queried table is added whole, so
                    ' its columns become the columns of request.ds's Questionario table.
                    If Not request.ds.Tables.Contains("Questionario") Then
                        request.ds.Tables.Add(dtQuest)
                    Else
                        With request.ds.Tables("Questionario")
                            ' Text keys are quoted and numeric ones are not. For example, form 5
                            ' with identifier ABC gives the filter NumForm_qtp = 5 and
                            ' Identificador_qtp = 'ABC'.
                            .DefaultView.RowFilter = "NumForm_qtp = " & dr("NumForm_qtp").ToString & " and Identificador_qtp = '" & dr("Identificador_qtp").ToString & "'"
                            ' Rows are copied only when none already has this key, and only the
                            ' four listed columns are copied. Any other column of the existing
                            ' table gets the default value of a new row.
                            If .DefaultView.Count = 0 Then
                                Dim drRow As DataRow
                                For Each dq As DataRow In dtQuest.Rows
                                    drRow = .NewRow
                                    drRow("NumForm_qtp") = dq("NumForm_qtp")
                                    drRow("Identificador_qtp") = dq("Identificador_qtp")
                                    drRow("Obs_qtp") = dq("Obs_qtp")
                                    drRow("DataAplica_Quest") = dq("DataAplica_Quest")
                                    .Rows.Add(drRow)
                                Next
                            End If
                            ' DefaultView is a single view per table, so a leftover filter would
                            ' hide rows from the next check on this table and from anything that
                            ' reads the view later.
                            .DefaultView.RowFilter = ""
                        End With
                    End If
                    ' Stored answers for the same questionnaire, merged into RespostaQuest under
                    ' the same rule as the header.
                    dtResp = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerQuestionario.ConsultarRespostasPorQuestionario(dr("NumForm_qtp"), dr("Identificador_qtp")).DefaultView, "RespostaQuest")
                    If Not request.ds.Tables.Contains("RespostaQuest") Then
                        request.ds.Tables.Add(dtResp)
                    Else
                        With request.ds.Tables("RespostaQuest")
                            ' Answer rows carry the key under their own column names, NumForm_Resp
                            ' and IdentQuest_Resp, but take the values from the questionnaire row.
                            .DefaultView.RowFilter = "NumForm_Resp = " & dr("NumForm_qtp").ToString & " and IdentQuest_Resp = '" & dr("Identificador_qtp").ToString & "'"
                            If .DefaultView.Count = 0 Then
                                Dim drRow As DataRow
                                For Each dq As DataRow In dtResp.Rows
                                    drRow = .NewRow
                                    drRow("NumPergForm_Resp") = dq("NumPergForm_Resp")
                                    drRow("NumForm_Resp") = dq("NumForm_Resp")
                                    drRow("IdentQuest_Resp") = dq("IdentQuest_Resp")
                                    drRow("NumValResp_Resp") = dq("NumValResp_Resp")
                                    drRow("Num_Resp") = dq("Num_Resp")
                                    drRow("Observ_Resp") = dq("Observ_Resp")
                                    drRow("UsrCad_Resp") = dq("UsrCad_Resp")
                                    drRow("DataCad_Resp") = dq("DataCad_Resp")
                                    .Rows.Add(drRow)
                                Next
                            End If
                            .DefaultView.RowFilter = ""
                        End With
                    End If
                    ' Runs only for a form number not yet seen in this call. The form number is
                    ' recorded before the lookups, so a later questionnaire with the same form
                    ' skips all three queries.
                    If numFormImportado.IndexOf(dr("NumForm_qtp")) < 0 Then
                        numFormImportado.Add(dr("NumForm_qtp"))
                        dtForm = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerQuestionario.ConsultarFormularioPorChave(dr("NumForm_qtp")).DefaultView, "Formulario")
                        If Not request.ds.Tables.Contains("Formulario") Then
                            request.ds.Tables.Add(dtForm)
                        Else
                            With request.ds.Tables("Formulario")
                                ' Num_Form is numeric, so its value is not quoted; for example,
                                ' form 5 gives Num_Form = 5.
                                .DefaultView.RowFilter = "Num_Form = " & dr("NumForm_qtp").ToString
                                If .DefaultView.Count = 0 Then
                                    Dim drRow As DataRow
                                    For Each df As DataRow In dtForm.Rows
                                        drRow = .NewRow
                                        drRow("Num_Form") = df("Num_Form")
                                        drRow("Descr_Form") = df("Descr_Form")
                                        drRow("DataAlt_Form") = df("DataAlt_Form")
                                        drRow("UsrAlt_Form") = df("UsrAlt_Form")
                                        .Rows.Add(drRow)
                                    Next
                                End If
                                .DefaultView.RowFilter = ""
                            End With
                        End If
                        ' Questions of the form, merged into PergFormulario and keyed only by form
                        ' number. The seven listed columns are copied when the form is not there
                        ' yet.
                        dtPerg = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerQuestionario.ConsultarPerguntasPorFormulario(dr("NumForm_qtp")).DefaultView, "PergFormulario")
                        If Not request.ds.Tables.Contains("PergFormulario") Then
                            request.ds.Tables.Add(dtPerg)
                        Else
                            With request.ds.Tables("PergFormulario")
                                .DefaultView.RowFilter = "NumForm_PergForm = " & dr("NumForm_qtp").ToString
                                If .DefaultView.Count = 0 Then
                                    Dim drRow As DataRow
                                    For Each dp As DataRow In dtPerg.Rows
                                        drRow = .NewRow
                                        drRow("Num_PergForm") = dp("Num_PergForm")
                                        drRow("NumForm_PergForm") = dp("NumForm_PergForm")
                                        drRow("Descr_PergForm") = dp("Descr_PergForm")
                                        drRow("TipoResp_PergForm") = dp("TipoResp_PergForm")
                                        drRow("TipoObjeto_PergForm") = dp("TipoObjeto_PergForm")
                                        drRow("NumColunas_PergForm") = dp("NumColunas_PergForm")
                                        drRow("Ordem_PergForm") = dp("Ordem_PergForm")
                                        .Rows.Add(drRow)
                                    Next
                                End If
                                .DefaultView.RowFilter = ""
                            End With
                        End If
                        ' Possible answer values of the form, merged into ValoresResp and also
                        ' keyed only by form number.
                        dtVal = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerQuestionario.ConsultarValoresDasRespostasPorFormulario(dr("NumForm_qtp")).DefaultView, "ValoresResp")
                        If Not request.ds.Tables.Contains("ValoresResp") Then
                            request.ds.Tables.Add(dtVal)
                        Else
                            With request.ds.Tables("ValoresResp")
                                .DefaultView.RowFilter = "NumForm_ValResp = " & dr("NumForm_qtp").ToString
                                If .DefaultView.Count = 0 Then
                                    Dim drRow As DataRow
                                    For Each dv As DataRow In dtVal.Rows
                                        drRow = .NewRow
                                        drRow("Num_ValResp") = dv("Num_ValResp")
                                        drRow("NumForm_ValResp") = dv("NumForm_ValResp")
                                        drRow("NumPerg_ValResp") = dv("NumPerg_ValResp")
                                        drRow("Resp_ValResp") = dv("Resp_ValResp")
                                        drRow("ComObs_ValResp") = dv("ComObs_ValResp")
                                        drRow("Ordem_ValResp") = dv("Ordem_ValResp")
                                        .Rows.Add(drRow)
                                    Next
                                End If
                                .DefaultView.RowFilter = ""
                            End With
                        End If
                    End If

                    '    Importar dados da fvs do questionario

                    request.ds_add(ImportarDadosFVSQuestionario(request.ds, dr("Identificador_qtp").ToString))

                Next

                ' Returns the request's own DataSet, which includes any tables the client sent
                ' plus every table added above.
                Return Utilitarios.RetornaDataSetJson(request.ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Public wrapper around the private overload of the same name. VB picks the overload from
        ''' the argument types (DataSet, String), so this call does not recurse. The request's
        ''' DataSet is filled in place and returned as JSON.
        ''' </summary>
        <Route("ImportarDadosFVSQuestionario")>
        Public Function ImportarDadosFVSQuestionario(request As Models.Questionario.ImportarDadosFVSQuestionarioRequest) As IHttpActionResult
            Try
                Return Utilitarios.RetornaDataSetJson(ImportarDadosFVSQuestionario(request.ds_questionario, request.identificador))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Writes each imported pocket row back with the import time and the importing login. It
        ''' stops at the first row AlterarQuestionarioPocket rejects and returns False; rows after
        ''' that one are not processed, and the earlier ones stay changed. It returns True when
        ''' every row succeeds or when the table is empty.
        ''' </summary>
        <Route("AtualizarDadosQuestionarioPocket")>
        Public Function AtualizarDadosQuestionarioPocket(request As Models.Questionario.AtualizarDadosQuestionarioPocketRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
            ' A single info object is reused for every row. All seven fields are overwritten on
            ' each pass, so no value carries over from the previous row.
            Dim repQuestionarioPocket As New Talledex.UAU.Repositorio.QuestionarioPocketInfo
            Dim controleAlterarStatus As Boolean = True
            Try
                ' request.ds needs a QuestionarioImportado table whose rows hold the five columns
                ' read below; a missing table or column ends up in the catch.
                For Each dr As System.Data.DataRow In request.ds.Tables("QuestionarioImportado").Rows
                    repQuestionarioPocket.NumForm_qtp = dr("NumForm_qtp")
                    repQuestionarioPocket.Identificador_qtp = dr("Identificador_qtp")
                    repQuestionarioPocket.UsrCad_qtp = dr("UsrCad_qtp")
                    repQuestionarioPocket.DataCad_qtp = dr("DataCad_qtp")
                    repQuestionarioPocket.Obs_qtp = dr("Obs_qtp")
                    ' Server local time at the moment of the call, not a time sent by the device.
                    repQuestionarioPocket.DataImportacao_qtp = Now() 'DataAcesso
                    repQuestionarioPocket.UsrResp_qtp = request.login 'LoginUsuarioImportacao
                    If Not gerQuestionario.AlterarQuestionarioPocket(repQuestionarioPocket) Then
                        controleAlterarStatus = False
                        Return Me.Ok(Of Boolean)(controleAlterarStatus)
                    End If
                Next
                Return Me.Ok(Of Boolean)(controleAlterarStatus)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns True when at least one stored answer exists for the form number and identifier,
        ''' and False otherwise.
        ''' </summary>
        <Route("EncontrarRespostasPorQuestionario")>
        Public Function EncontrarRespostasPorQuestionario(request As Models.Questionario.EncontrarRespostasPorQuestionarioRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
            Dim repRespostas As New Talledex.UAU.Repositorio.RespostasQuest
            Try
                If gerQuestionario.ConsultarRespostasPorQuestionario(request.num_form, request.identificador).RowCount > 0 Then
                    Return Me.Ok(Of Boolean)(True)
                Else
                    Return Me.Ok(Of Boolean)(False)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Deletes every stored answer of a questionnaire one by one. The loop walks dt, a copy of
        ''' the query rows made before any delete, and passes each row's five key columns to Delete.
        ''' It returns True once the loop ends, including when there were no answers to delete.
        ''' </summary>
        <Route("RemoverRespostasUau")>
        Public Function RemoverRespostasUau(request As Models.Questionario.RemoverRespostasUauRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
            Dim repRespostas As New Talledex.UAU.Repositorio.RespostasQuest
            Dim dt As New System.Data.DataTable
            Try
                repRespostas = gerQuestionario.ConsultarRespostasPorQuestionario(request.num_form, request.identificador)
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, repRespostas.DefaultView)
                For Each dr As DataRow In dt.Rows
                    ' The key is passed in this order: identifier, form, question, answer value,
                    ' answer number.
                    repRespostas.Delete(dr("IdentQuest_Resp"), dr("NumForm_Resp"), dr("NumPergForm_Resp"), dr("NumValResp_Resp"), dr("Num_Resp"))
                Next

                Return Me.Ok(Of Boolean)(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Saves a questionnaire sent from a device. It writes the header, then inserts each answer
        ''' whose question and answer value exist on the server, giving it a server-side answer
        ''' number, and finally deletes the pocket copy. When the answers DataSet has no tables,
        ''' only the header is written and the pocket copy is kept.
        ''' </summary>
        <Route("ExportarDadosQuestionario")>
        Public Function ExportarDadosQuestionario(request As Models.Questionario.ExportarDadosQuestionarioRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
            Dim repRespostas As New Talledex.UAU.Repositorio.RespostasQuestInfo
            ' These hold the question and device answer number of the last row that received a new
            ' number. The -1 start leaves them unmatched, so the first valid row fetches a number
            ' unless it itself carries -1 in both columns.
            Dim mquestNumPerg As Short = -1
            Dim mquestNumResp As Integer = -1
            ' The answer number used for inserts. It is kept across rows and reused while
            ' consecutive numbered rows share both the question and the device answer number.
            Dim mquestNumRespUsadoInsert As Integer = 0
            Try

                ' The header is written first and unconditionally, so it exists even when no
                ' answer follows or a later insert fails.
                Dim controle As New Talledex.UAU.Repositorio.QuestionarioInfo
                controle.NumForm_Quest = request.num_form
                controle.Identificador_Quest = request.identificador
                ' Only the date part is stored as the registration date, while DataAplica_Quest
                ' keeps whatever date the device sent.
                controle.DataCad_Quest = Now.Date
                controle.UsrCad_Quest = request.login
                controle.DataAplica_Quest = request.mdata_aplicacao
                gerQuestionario.GravarCabecalhoQuestionario(controle)
                ' When a table is present, one named RespostasQuest must exist. Otherwise Tables
                ' returns Nothing, the loop throws into the catch, and the header is already
                ' written by then.
                If request.dsrespostas_quest.Tables.Count > 0 Then

                    Dim repPergForm As New Talledex.UAU.Repositorio.PergFormulario
                    Dim repValores As New Talledex.UAU.Repositorio.ValoresResp
                    ' Rows whose question is not found, or whose answer value is not found, are
                    ' skipped without any error and without using up an answer number.
                    For Each dtv As DataRowView In request.dsrespostas_quest.Tables("RespostasQuest").DefaultView
                        If gerQuestionario.ConsultarPerguntasPorChave(dtv("NumPergForm_Resp"), dtv("NumForm_Resp")).RowCount > 0 Then
                            ' The matched value row is kept so that its weight, Peso_ValResp, can
                            ' be copied into the answer.
                            repValores = gerQuestionario.ConsultarValoresDasRespostasPorChave(dtv("NumValResp_Resp"), dtv("NumForm_Resp"), dtv("NumPergForm_Resp"))
                            If repValores.RowCount > 0 Then
                                ' Taken together, the three branches fetch a new number whenever
                                ' the question or the device answer number differs from the last
                                ' numbered row; only when both match is the number reused. For
                                ' example, rows (question 1, answer 1), (1, 1), (1, 2), (2, 2)
                                ' fetch, reuse, fetch, fetch.
                                If mquestNumPerg <> Short.Parse(dtv("NumPergForm_Resp").ToString) AndAlso mquestNumResp <> Integer.Parse(dtv("Num_Resp").ToString) Then
                                    ' The next number is asked for per form, question and
                                    ' questionnaire identifier, so the numbers the device sent are
                                    ' never stored; only its grouping of rows survives.
                                    mquestNumRespUsadoInsert = gerQuestionario.ProximoNumResposta(Short.Parse(dtv("NumForm_Resp").ToString), Short.Parse(dtv("NumPergForm_Resp").ToString), dtv("IdentQuest_Resp").ToString)
                                    mquestNumPerg = Short.Parse(dtv("NumPergForm_Resp").ToString)
                                    mquestNumResp = Integer.Parse(dtv("Num_Resp").ToString)
                                ElseIf mquestNumPerg = Short.Parse(dtv("NumPergForm_Resp").ToString) AndAlso mquestNumResp <> Integer.Parse(dtv("Num_Resp").ToString) Then
                                    mquestNumRespUsadoInsert = gerQuestionario.ProximoNumResposta(Short.Parse(dtv("NumForm_Resp").ToString), Short.Parse(dtv("NumPergForm_Resp").ToString), dtv("IdentQuest_Resp").ToString)
                                    mquestNumPerg = Short.Parse(dtv("NumPergForm_Resp").ToString)
                                    mquestNumResp = Integer.Parse(dtv("Num_Resp").ToString)
                                ElseIf mquestNumPerg <> Short.Parse(dtv("NumPergForm_Resp").ToString) AndAlso mquestNumResp = Integer.Parse(dtv("Num_Resp").ToString) Then
                                    mquestNumRespUsadoInsert = gerQuestionario.ProximoNumResposta(Short.Parse(dtv("NumForm_Resp").ToString), Short.Parse(dtv("NumPergForm_Resp").ToString), dtv("IdentQuest_Resp").ToString)
                                    mquestNumPerg = Short.Parse(dtv("NumPergForm_Resp").ToString)
                                    mquestNumResp = Integer.Parse(dtv("Num_Resp").ToString)
                                End If
                                ' One info object is reused for every insert. All nine fields are
                                ' set before each InserirRespostas call, so nothing carries over
                                ' from the previous row.
                                repRespostas.NumForm_Resp = dtv("NumForm_Resp")
                                repRespostas.IdentQuest_Resp = dtv("IdentQuest_Resp")
                                repRespostas.NumPergForm_Resp = dtv("NumPergForm_Resp")
                                repRespostas.NumValResp_Resp = dtv("NumValResp_Resp")
                                ' DBNull from the DataSet becomes Nothing, so the observation is
                                ' passed as no value instead of a DBNull object.
                                repRespostas.Observ_Resp = If(IsDBNull(dtv("Observ_Resp")), Nothing, dtv("Observ_Resp"))
                                repRespostas.Peso_Resp = repValores.Peso_ValResp
                                repRespostas.Num_Resp = mquestNumRespUsadoInsert
                                repRespostas.UsrCad_Resp = request.login
                                repRespostas.DataCad_Resp = DateTime.Today
                                gerQuestionario.InserirRespostas(repRespostas)
                            End If
                        End If
                    Next

                    ' This runs only after the loop completes, so the pocket copy is deleted only
                    ' when every row was handled without an exception.
                    gerQuestionario.ExcluirQuestionarioPocket(request.num_form, request.identificador)
                End If

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the server's current local date and time (Now) in a 200 response, with no
        ''' time-zone conversion.
        ''' </summary>
        <Route("RetornarDataWebService")>
        Public Function RetornarDataWebService() As IHttpActionResult
            Try
                Dim datahoraServidor As DateTime
                datahoraServidor = Now()
                Return Me.Ok(Of DateTime)(datahoraServidor)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Builds a questionnaire with MontarQuestionario for the authenticated login and maps it
        ''' to the API model. The top object is converted with perguntas_quest as the second
        ''' argument. Each question is then converted and appended, and its answers are written into
        ''' a new array sized to the source count.
        ''' </summary>
        <Route("ConsultarQuestionario")>
        Public Function ConsultarQuestionario(request As Models.Questionario.ConsultarQuestionarioRequest) As IHttpActionResult

            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario

            Try

                ' The login comes from the authenticated user, not from the request body, so a
                ' caller cannot ask on behalf of another login.
                Dim login As String = AutenticadorHandler.UsuarioAutenticado()
                Dim quest As Talledex.UAU.Comp.Questionarios.QuestionarioPadrao = gerQuestionario.MontarQuestionario(request.num_form,
                                                                                                                      request.descricao_quest,
                                                                                                                      request.chave_coment,
                                                                                                                      request.constante_coment,
                                                                                                                      request.empresa_coment,
                                                                                                                      request.preencheform_para_pesquisa,
                                                                                                                      login, False)

                ' The questions are not converted with the top object here; the loop below
                ' converts and adds them one by one.
                Dim questionario As UAUApi.Models.Questionario.QuestionarioPadrao = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Questionario.QuestionarioPadrao)(quest, "perguntas_quest")

                For Each pergunta As Talledex.UAU.Comp.Questionarios.Pergunta In quest.Perguntas_Quest
                    questionario.Perguntas_Quest.Add(Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Questionario.Pergunta)(pergunta, Nothing))
                    Dim _index As Integer = 0

                    ' The upper bound is Count - 1, so the array has exactly Count slots; for
                    ' example, three answers give indices 0 to 2. With no answers the bound is -1,
                    ' which yields an empty array.
                    questionario.Perguntas_Quest.Last.Respostas_PergForm = New UAUApi.Models.Questionario.Resposta(pergunta.Respostas_PergForm.Count - 1) {}

                    For Each _resp As Talledex.UAU.Comp.Questionarios.Resposta In pergunta.Respostas_PergForm
                        ' _index advances in step with the For Each, so the answers keep their
                        ' source order in the array.
                        questionario.Perguntas_Quest.Last.Respostas_PergForm(_index) = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Questionario.Resposta)(_resp, Nothing)
                        _index = _index + 1
                    Next

                Next
                Return Me.Ok(Of UAUApi.Models.Questionario.QuestionarioPadrao)(questionario)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Converts the API questionnaire into the component model and saves it, passing
        ''' ehnova_resposta through unchanged. Questions and answers are copied field by field
        ''' instead of by the converter. It returns an empty OK on success. Any exception, including
        ''' one from a short answer array, becomes ServerError's result, which is exactly what
        ''' GravarQuestionarioAPP checks for.
        ''' </summary>
        <Route("GravarQuestionario")>
        Public Function GravarQuestionario(request As Models.Questionario.GravarQuestionarioRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
            Dim _quest As New Talledex.UAU.Comp.Questionarios.QuestionarioPadrao
            Dim _perg As New Talledex.UAU.Comp.Questionarios.Pergunta
            Dim lista_resp As New List(Of Talledex.UAU.Comp.Questionarios.Resposta)
            Dim _resp As New Talledex.UAU.Comp.Questionarios.Resposta

            Try

                Dim quest As Talledex.UAU.Comp.Questionarios.QuestionarioPadrao = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.Questionarios.QuestionarioPadrao)(request.quest, "perguntas_quest")
                ' A fresh list replaces whatever the converter left, so only the questions copied
                ' below end up in the model.
                quest.Perguntas_Quest = New List(Of Talledex.UAU.Comp.Questionarios.Pergunta)

                For Each pergunta As Models.Questionario.Pergunta In request.quest.Perguntas_Quest
                    ' A new object for each question, and for each answer below, matters. Reusing
                    ' the previous instance would make every list entry point to one object that
                    ' holds only the last values.
                    _perg = New Talledex.UAU.Comp.Questionarios.Pergunta
                    _perg.Descr_PergForm = pergunta.Descr_PergForm
                    _perg.NumColunas_PergForm = pergunta.NumColunas_PergForm
                    _perg.NumForm_PergForm = pergunta.NumForm_PergForm
                    _perg.Num_PergForm = pergunta.Num_PergForm
                    _perg.Ordem_PergForm = pergunta.Ordem_PergForm
                    _perg.QtdeRespostas_PergForm = pergunta.QtdeRespostas_PergForm
                    _perg.TipoObjeto_PergForm = pergunta.TipoObjeto_PergForm
                    _perg.TipoResp_PergForm = pergunta.TipoResp_PergForm

                    _perg.Respostas_PergForm = New List(Of Talledex.UAU.Comp.Questionarios.Resposta)
                    ' The count comes from QtdeRespostas_PergForm, not from the array's length. An
                    ' array with fewer entries throws when indexed past its end, extra entries are
                    ' ignored, and a count of zero or less adds no answers.
                    For iResposta As Integer = 0 To _perg.QtdeRespostas_PergForm - 1
                        _resp = New Talledex.UAU.Comp.Questionarios.Resposta

                        _resp.DataCad_Resp = pergunta.Respostas_PergForm(iResposta).DataCad_Resp
                        _resp.Descricao_Resp = pergunta.Respostas_PergForm(iResposta).Descricao_Resp
                        _resp.IdentQuest_Resp = pergunta.Respostas_PergForm(iResposta).IdentQuest_Resp
                        _resp.IndiceControleObservacao_Resp = pergunta.Respostas_PergForm(iResposta).IndiceControleObservacao_Resp
                        _resp.ItemRespondido_Resp = pergunta.Respostas_PergForm(iResposta).ItemRespondido_Resp
                        _resp.NumForm_Resp = pergunta.Respostas_PergForm(iResposta).NumForm_Resp
                        _resp.NumPergForm_Resp = pergunta.Respostas_PergForm(iResposta).NumPergForm_Resp
                        _resp.NumValResp_Resp = pergunta.Respostas_PergForm(iResposta).NumValResp_Resp
                        _resp.Num_Resp = pergunta.Respostas_PergForm(iResposta).Num_Resp
                        _resp.Observ_Resp = pergunta.Respostas_PergForm(iResposta).Observ_Resp
                        _resp.TemObservacao_Resp = pergunta.Respostas_PergForm(iResposta).TemObservacao_Resp
                        _resp.UsrCad_Resp = pergunta.Respostas_PergForm(iResposta).UsrCad_Resp

                        _perg.Respostas_PergForm.Add(_resp)
                    Next

                    quest.Perguntas_Quest.Add(_perg)
                Next


                ' ehnova_resposta is passed to the component as received; how it is used is
                ' decided there.
                gerQuestionario.GravarQuestionario(quest, request.ehnova_resposta)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Deletes a questionnaire identified by form number together with the comment key,
        ''' constant and company. Returns an empty OK once the call returns.
        ''' </summary>
        <Route("ExcluirQuestionario")>
        Public Function ExcluirQuestionario(request As Models.Questionario.ExcluirQuestionarioRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
            Try
                gerQuestionario.ExcluirQuestionario(request.num_form, request.chave_coment, request.constante_coment, request.empresa_coment)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns, as JSON, the search forms for a screen name and identifier; the repository's
        ''' default view is converted into a DataSet first.
        ''' </summary>
        <Route("ConsultarFormularioPesquisa")>
        Public Function ConsultarFormularioPesquisa(request As Models.Questionario.ConsultarFormularioPesquisaRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario
            Dim repFormulario As New Talledex.UAU.Repositorio.Formulario

            Try

                Dim _ds As DataSet = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerQuestionario.ConsultarFormularioPesquisa(request.nometela_questionario, request.identificador_questionario).DefaultView)

                Return Utilitarios.RetornaDataSetJson(_ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Unlike the search above, the component's result is passed to RetornaDataSet with Nothing
        ''' and CommandType.Text, the ADO.NET setting for a plain SQL text command, instead of
        ''' passing a repository view.
        ''' </summary>
        <Route("ConsultarFormPesquisaVinculado")>
        Public Function ConsultarFormPesquisaVinculado(request As Models.Questionario.ConsultarFormPesquisaVinculadoRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario

            Try

                Dim _ds As DataSet = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerQuestionario.ConsultarFormularioPesquisaVinculado(request.nometela_questionario, request.identificador_questionario, request.vinculo_registro), Nothing, CommandType.Text)

                Return Utilitarios.RetornaDataSetJson(_ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Same shape as the linked-form query above, keyed only by screen name and identifier; the
        ''' result is returned as JSON.
        ''' </summary>
        <Route("ConsultarFormPesquisaVincFornecedor")>
        Public Function ConsultarFormPesquisaVincFornecedor(request As Models.Questionario.ConsultarFormPesquisaVincFornecedorRequest) As IHttpActionResult
            Dim gerQuestionario As New Talledex.UAU.Comp.GerQuestionario

            Try

                Dim _ds As DataSet = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerQuestionario.ConsultarFormPesquisaVincFornecedor(request.nometela_questionario, request.identificador_questionario), Nothing, CommandType.Text)

                Return Utilitarios.RetornaDataSetJson(_ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Adds the FVS context of one questionnaire to dsQuestionario, in place, and returns that
        ''' same DataSet. The identifier's constant selects the tables: REGCONTSERVICO gives FVS,
        ''' Empresa, Obras and Composicoes; FVSUNIDADE also adds FVSUnidade, PrdSrv, UnidadePer and
        ''' ObraBlocoEtapa; FVSUNIDADEESTRUTURA further adds FVSUnidadeEstrutura and
        ''' ItensDeEstrutura. Any other constant, or a key with no record, returns the DataSet
        ''' untouched.
        ''' </summary>
        Private Function ImportarDadosFVSQuestionario(dsQuestionario As DataSet, strIdentificador As String) As DataSet
            Try
                Dim gerAnexo As New Talledex.UAU.Comp.GerAnexo

                ' The constant is compared after ToUpper, so a value such as FvsUnidade still
                ' matches FVSUNIDADE.
                Dim strChave As String = gerAnexo.RetornarConstanteValor(strIdentificador, 1, False)

                Dim importarFVS As Boolean = (strChave.ToUpper.Equals("REGCONTSERVICO") OrElse strChave.ToUpper.Equals("FVSUNIDADE") OrElse strChave.ToUpper.Equals("FVSUNIDADEESTRUTURA"))

                ' dsQuestionarioFvs is pointed at the caller's DataSet right after this, so every
                ' table added below changes the caller's object, and the value returned is that
                ' same instance.
                Dim dsQuestionarioFvs As New DataSet("DadosFVSQuest")

                'Seta o dataset com os dados da fvs em cima do dataset recebido do questionário
                dsQuestionarioFvs = dsQuestionario

                ' Obtém os dados da fvs através da identificação contida no identificador
                If importarFVS Then

                    ' A Nothing result or a RecordCount of zero means the key found no record;
                    ' nothing is added and the DataSet is returned as it came in.
                    Dim rstFvs As New UAUADODB.Recordset
                    rstFvs = gerAnexo.ConsultarDadosConstanteChave(strIdentificador)

                    ' Se a chave for válida
                    If Not rstFvs Is Nothing AndAlso rstFvs.RecordCount <> 0 Then

                        ' Obtém os dados da chave usada
                        Dim numContServ As Integer
                        Dim codServico As String
                        Dim obra As String
                        Dim empresa As Short

                        ' produto, numPer and sequencia are filled only by the unit cases. Under
                        ' REGCONTSERVICO they keep 0 or Nothing, and they are not read, because
                        ' the unit tables are queried only for the unit kinds.
                        Dim produto As Integer
                        Dim numPer As Integer
                        Dim sequencia As String

                        ' Each kind reads the same four keys from differently named columns.
                        ' Values go through ToString and then Parse, so a DBNull or non-numeric
                        ' value throws, and the exception is passed on to the caller.
                        Select Case strChave.ToUpper
                            ' ADICIONADO NA VERSAO 10.01.132
                            Case "REGCONTSERVICO"
                                numContServ = Integer.Parse(rstFvs.Fields("Num_ContServ").Value.ToString)
                                codServico = rstFvs.Fields("CodServico_ContServ").Value.ToString
                                obra = rstFvs.Fields("Obra_ContServ").Value.ToString
                                empresa = Short.Parse(rstFvs.Fields("Emp_ContServ").Value.ToString)
                            Case "FVSUNIDADE"
                                numContServ = Integer.Parse(rstFvs.Fields("NumContServ_FvsUn").Value.ToString)
                                codServico = rstFvs.Fields("CodServico_FvsUn").Value.ToString
                                obra = rstFvs.Fields("Obra_FvsUn").Value.ToString
                                empresa = Short.Parse(rstFvs.Fields("Empresa_FvsUn").Value.ToString)
                                produto = Integer.Parse(rstFvs.Fields("Prod_FvsUn").Value.ToString)
                                numPer = Integer.Parse(rstFvs.Fields("NumPer_FvsUn").Value.ToString)
                            Case "FVSUNIDADEESTRUTURA"
                                numContServ = Integer.Parse(rstFvs.Fields("NumContServ_FvsUnEst").Value.ToString)
                                codServico = rstFvs.Fields("CodServico_FvsUnEst").Value.ToString
                                obra = rstFvs.Fields("Obra_FvsUnEst").Value.ToString
                                empresa = Short.Parse(rstFvs.Fields("Empresa_FvsUnEst").Value.ToString)
                                produto = Integer.Parse(rstFvs.Fields("Prod_FvsUnEst").Value.ToString)
                                numPer = Integer.Parse(rstFvs.Fields("NumPer_FvsUnEst").Value.ToString)
                                sequencia = rstFvs.Fields("Sequencia_FvsUnEst").Value.ToString
                        End Select

                        ' Each Using block disposes its component on exit. The block's only
                        ' lasting effect is the table it adds or extends in the DataSet.
                        Using gFvs As New GerFVS
                            Dim repFvs As New RegistroControleServico

                            repFvs = gFvs.ConsultarFVSPorChaveComDescricao(numContServ, codServico, obra, empresa)

                            Dim dtFvs As New DataTable("FVS")
                            dtFvs = MetodosGerais.RetornaDataTable(repFvs.DefaultView, "FVS")

                            If Not dsQuestionarioFvs.Tables.Contains("FVS") Then
                                dsQuestionarioFvs.Tables.Add(dtFvs)
                            Else
                                With dsQuestionarioFvs.Tables("FVS")
                                    ' For example, contract 10, service S1, work OB1 and company 2
                                    ' give Num_ContServ = 10 and CodServico_ContServ = 'S1' and
                                    ' Obra_ContServ = 'OB1' and Emp_ContServ = 2.
                                    .DefaultView.RowFilter = "Num_ContServ = " & numContServ.ToString & " and CodServico_ContServ = '" & codServico & "' and Obra_ContServ = '" & obra & "' and Emp_ContServ = " & empresa.ToString

                                    If .DefaultView.Count = 0 Then
                                        Dim drRow As DataRow

                                        For Each drReg As DataRow In dtFvs.Rows
                                            drRow = .NewRow
                                            drRow("Num_ContServ") = drReg("Num_ContServ")
                                            drRow("Emp_ContServ") = drReg("Emp_ContServ")
                                            drRow("Obra_ContServ") = drReg("Obra_ContServ")
                                            drRow("CodServico_ContServ") = drReg("CodServico_ContServ")
                                            drRow("DtAbertura_ContServ") = drReg("DtAbertura_ContServ")
                                            drRow("DtFechar_ContServ") = drReg("DtFechar_ContServ")
                                            drRow("Aprovado_ContServ") = drReg("Aprovado_ContServ")
                                            drRow("Responsavel_ContServ") = drReg("Responsavel_ContServ")
                                            drRow("Anotacao_ContServ") = drReg("Anotacao_ContServ")
                                            drRow("Descr_comp") = drReg("Descr_comp")
                                            .Rows.Add(drRow)
                                        Next

                                    End If
                                    .DefaultView.RowFilter = ""
                                End With
                            End If
                        End Using

                        ' The company lookup is keyed on empresa alone, so questionnaires from the
                        ' same company add their company row only once.
                        Using gEmp As New GerEmpresas
                            Dim repEmpEmp As New Talledex.UAU.Repositorio.Empresas

                            repEmpEmp = gEmp.ConsultarEmpresaChave(empresa)

                            Dim dtEmp As New DataTable("Empresa")
                            dtEmp = MetodosGerais.RetornaDataTable(repEmpEmp.DefaultView, "Empresa")

                            If Not dsQuestionarioFvs.Tables.Contains("Empresa") Then
                                dsQuestionarioFvs.Tables.Add(dtEmp)
                            Else
                                With dsQuestionarioFvs.Tables("Empresa")
                                    .DefaultView.RowFilter = "Codigo_emp = " & empresa.ToString

                                    If .DefaultView.Count = 0 Then
                                        Dim drRow As DataRow

                                        For Each drReg As DataRow In dtEmp.Rows
                                            drRow = .NewRow
                                            drRow("Codigo_Emp") = drReg("Codigo_Emp")
                                            drRow("Desc_Emp") = drReg("Desc_Emp")
                                            .Rows.Add(drRow)
                                        Next
                                    End If
                                    .DefaultView.RowFilter = ""
                                End With
                            End If
                        End Using

                        ' Keyed by company and work code, matching the two columns in the filter
                        ' below.
                        Using gObr As New GerObras
                            Dim repEmpObr As New Obras

                            repEmpObr = gObr.ConsultarObraChave(empresa, obra)

                            Dim dtObr As New DataTable("Obras")
                            dtObr = MetodosGerais.RetornaDataTable(repEmpObr.DefaultView, "Obras")

                            If Not dsQuestionarioFvs.Tables.Contains("Obras") Then
                                dsQuestionarioFvs.Tables.Add(dtObr)
                            Else
                                With dsQuestionarioFvs.Tables("Obras")
                                    .DefaultView.RowFilter = "Cod_obr = '" & obra & "' and Empresa_obr = " & empresa.ToString

                                    If .DefaultView.Count = 0 Then
                                        Dim drRow As DataRow

                                        For Each drReg As DataRow In dtObr.Rows
                                            drRow = .NewRow
                                            drRow("cod_obr") = drReg("cod_obr")
                                            drRow("empresa_obr") = drReg("empresa_obr")
                                            drRow("descr_obr") = drReg("descr_obr")
                                            .Rows.Add(drRow)
                                        Next
                                    End If
                                    .DefaultView.RowFilter = ""
                                End With
                            End If
                        End Using

                        ' Keyed by the service code only, because a composition does not depend on
                        ' company or work.
                        Using gComp As New GerComposicoes
                            Dim repCompAux As New Composicoes

                            repCompAux = gComp.ConsultarComposicoesPorChave(codServico)

                            Dim dtComp As New DataTable("Composicoes")
                            dtComp = MetodosGerais.RetornaDataTable(repCompAux.DefaultView, "Composicoes")

                            If Not dsQuestionarioFvs.Tables.Contains("Composicoes") Then
                                dsQuestionarioFvs.Tables.Add(dtComp)
                            Else
                                With dsQuestionarioFvs.Tables("Composicoes")
                                    .DefaultView.RowFilter = "Cod_comp = '" & codServico & "'"

                                    If .DefaultView.Count = 0 Then
                                        Dim drRow As DataRow

                                        For Each drReg As DataRow In dtComp.Rows
                                            drRow = .NewRow
                                            drRow("Cod_Comp") = drReg("Cod_Comp")
                                            drRow("Descr_Comp") = drReg("Descr_Comp")
                                            .Rows.Add(drRow)
                                        Next

                                    End If
                                    .DefaultView.RowFilter = ""
                                End With
                            End If
                        End Using

                        ' Both unit kinds get the unit, product, personalization and stage tables;
                        ' the structure tables further down are added only for
                        ' FVSUNIDADEESTRUTURA.
                        If strChave.ToUpper.Equals("FVSUNIDADE") Or strChave.ToUpper.Equals("FVSUNIDADEESTRUTURA") Then

                            Using aux As New GerFVSUnidadeEstrutura
                                Dim repFvsUn As New FVSUnidade

                                ' A unit is identified by six values: company, work, service,
                                ' contract, product and personalization number.
                                repFvsUn = aux.ConsultarFVSUnidadePorChave(empresa, obra, codServico, numContServ, produto, numPer)

                                Dim dtFvsUn As New DataTable("FVSUnidade")
                                dtFvsUn = MetodosGerais.RetornaDataTable(repFvsUn.DefaultView, "FVSUnidade")

                                If Not dsQuestionarioFvs.Tables.Contains("FVSUnidade") Then
                                    dsQuestionarioFvs.Tables.Add(dtFvsUn)
                                Else
                                    With dsQuestionarioFvs.Tables("FVSUnidade")
                                        ' For example, company 2, work OB1, service S1, contract
                                        ' 10, product 7 and personalization 3 give a filter that
                                        ' joins the six equalities with "and", quoting only the
                                        ' work and service codes.
                                        .DefaultView.RowFilter = "Empresa_FvsUn = " & empresa.ToString &
                                                                " and Obra_FvsUn = '" & obra &
                                                                "' and CodServico_FvsUn = '" & codServico &
                                                                "' and NumContServ_FvsUn = " & numContServ.ToString &
                                                                " and Prod_FvsUn = " & produto.ToString &
                                                                " and NumPer_FvsUn = " & numPer.ToString

                                        If .DefaultView.Count = 0 Then
                                            Dim drRow As DataRow

                                            For Each drReg As DataRow In dtFvsUn.Rows
                                                drRow = .NewRow
                                                drRow("Empresa_FvsUn") = drReg("Empresa_FvsUn")
                                                drRow("Obra_FvsUn") = drReg("Obra_FvsUn")
                                                drRow("CodServico_FvsUn") = drReg("CodServico_FvsUn")
                                                drRow("NumContServ_FvsUn") = drReg("NumContServ_FvsUn")
                                                drRow("Prod_FvsUn") = drReg("Prod_FvsUn")
                                                drRow("NumPer_FvsUn") = drReg("NumPer_FvsUn")
                                                .Rows.Add(drRow)
                                            Next
                                        End If
                                        .DefaultView.RowFilter = ""
                                    End With
                                End If

                                ' Loops over the rows just queried, dtFvsUn, and not over the
                                ' merged table, so product, personalization and stage data are
                                ' fetched for this unit only. With no unit rows, the loop body
                                ' never runs.
                                For Each drReg As DataRow In dtFvsUn.Rows

                                    Using gProdServ As New GerProdutoServico
                                        Dim repPrd As New PrdSrv

                                        ' The product is looked up per unit row from its
                                        ' Prod_FvsUn value, and a non-numeric value throws on
                                        ' Parse.
                                        repPrd = gProdServ.ConsultarProdutoServicoPorChave(Integer.Parse(drReg("Prod_FvsUn").ToString))

                                        Dim dtPrdSrv As New DataTable("PrdSrv")
                                        dtPrdSrv = MetodosGerais.RetornaDataTable(repPrd.DefaultView, "PrdSrv")

                                        If Not dsQuestionarioFvs.Tables.Contains("PrdSrv") Then
                                            dsQuestionarioFvs.Tables.Add(dtPrdSrv)
                                        Else
                                            With dsQuestionarioFvs.Tables("PrdSrv")
                                                .DefaultView.RowFilter = "NumProd_psc = " & drReg("Prod_FvsUn").ToString
                                                If .DefaultView.Count = 0 Then
                                                    Dim drRow As DataRow
                                                    For Each drP As DataRow In dtPrdSrv.Rows
                                                        drRow = .NewRow
                                                        drRow("NumProd_psc") = drP("NumProd_psc")
                                                        drRow("Descricao_psc") = drP("Descricao_psc")
                                                        .Rows.Add(drRow)
                                                    Next
                                                End If
                                                .DefaultView.RowFilter = ""
                                            End With
                                        End If
                                    End Using

                                    Using gPer As New GerPersonalizacoes
                                        Dim repUni As New UnidadePer

                                        ' Keyed by company, product and personalization taken from
                                        ' the unit row itself, not from the local key variables.
                                        repUni = gPer.ConsultarUnidadePerPorChave(Short.Parse(drReg("Empresa_FvsUn").ToString), Integer.Parse(drReg("Prod_FvsUn").ToString), Integer.Parse(drReg("NumPer_FvsUn").ToString))

                                        Dim dtUncPer As New DataTable("UnidadePer")
                                        dtUncPer = MetodosGerais.RetornaDataTable(repUni.DefaultView.Clone(), "UnidadePer")

                                        If Not dsQuestionarioFvs.Tables.Contains("UnidadePer") Then
                                            dsQuestionarioFvs.Tables.Add(dtUncPer)
                                        Else
                                            With dsQuestionarioFvs.Tables("UnidadePer")
                                                .DefaultView.RowFilter = "Empresa_unid = " & drReg("Empresa_FvsUn").ToString &
                                                                        " and Prod_unid = " & drReg("Prod_FvsUn").ToString &
                                                                        " and NumPer_unid = " & drReg("NumPer_FvsUn").ToString
                                                If .DefaultView.Count = 0 Then
                                                    Dim drRow As DataRow
                                                    For Each drU As DataRow In dtUncPer.Rows
                                                        drRow = .NewRow
                                                        drRow("Empresa_unid") = drU("Empresa_unid")
                                                        drRow("Prod_unid") = drU("Prod_unid")
                                                        drRow("NumPer_unid") = drU("NumPer_unid")
                                                        drRow("Obra_unid") = drU("Obra_unid")
                                                        drRow("NumObe_unid") = drU("NumObe_unid")
                                                        drRow("Identificador_unid") = drU("Identificador_unid")
                                                        .Rows.Add(drRow)
                                                    Next
                                                End If
                                                .DefaultView.RowFilter = ""
                                            End With
                                        End If

                                        Dim ObraBlocoEtapaAux As New ObraBlocoEtapa
                                        ' A stage is looked up only when the personalization row
                                        ' exists and its NumObe_unid is positive. AndAlso keeps
                                        ' NumObe_unid from being read when there is no row, and a
                                        ' value of 0 or less leaves ObraBlocoEtapa untouched.
                                        If repUni.RowCount > 0 AndAlso repUni.NumObe_unid > 0 Then
                                            Using gEtapas As New GerObraBlocoEtapa
                                                Dim repObraBlocoEtapa As ObraBlocoEtapa
                                                repObraBlocoEtapa = gEtapas.ConsultarObraBlocoEtapaPorChave(repUni.Empresa_unid, repUni.Obra_unid, repUni.NumObe_unid)

                                                Dim dtObraBlocoEtapa As New DataTable("ObraBlocoEtapa")
                                                dtObraBlocoEtapa = MetodosGerais.RetornaDataTable(repObraBlocoEtapa.DefaultView, "ObraBlocoEtapa")

                                                If Not dsQuestionarioFvs.Tables.Contains("ObraBlocoEtapa") Then
                                                    dsQuestionarioFvs.Tables.Add(dtObraBlocoEtapa)
                                                Else
                                                    With dsQuestionarioFvs.Tables("ObraBlocoEtapa")
                                                        ' The stage key comes from the personalization row
                                                        ' (company, work, stage number), so the filter
                                                        ' matches what ConsultarObraBlocoEtapaPorChave was
                                                        ' asked for.
                                                        .DefaultView.RowFilter = "Empresa_obe = " & repUni.Empresa_unid.ToString &
                                                                                " and Obra_obe = '" & repUni.Obra_unid &
                                                                                "' and Num_obe = " & repUni.NumObe_unid.ToString
                                                        If .DefaultView.Count = 0 Then
                                                            Dim drRow As DataRow
                                                            For Each drE As DataRow In dtObraBlocoEtapa.Rows
                                                                drRow = .NewRow
                                                                drRow("Empresa_Obe") = drE("Empresa_Obe")
                                                                drRow("Obra_Obe") = drE("Obra_Obe")
                                                                drRow("Num_Obe") = drE("Num_Obe")
                                                                drRow("Cod_Obe") = drE("Cod_Obe")
                                                                drRow("Descr_Obe") = drE("Descr_Obe")
                                                                .Rows.Add(drRow)
                                                            Next
                                                        End If
                                                        .DefaultView.RowFilter = ""
                                                    End With
                                                End If
                                            End Using
                                        End If
                                    End Using
                                Next

                                ' Runs inside the same Using as the unit block, so the structure
                                ' lookups reuse aux before it is disposed.
                                If strChave.ToUpper.Equals("FVSUNIDADEESTRUTURA") Then

                                    Dim repFvsUnEst As New FVSUnidadeEstrutura

                                    ' The structure adds sequencia to the unit's six-part key,
                                    ' giving seven values in both the query and the filter below.
                                    repFvsUnEst = aux.ConsultarFVSUnidadeEstruturaPorChave(empresa, obra, codServico, numContServ, produto, numPer, sequencia)

                                    Dim dtFvsUnEst As New DataTable("FVSUnidadeEstrutura")
                                    dtFvsUnEst = MetodosGerais.RetornaDataTable(repFvsUnEst.DefaultView, "FVSUnidadeEstrutura")

                                    If Not dsQuestionarioFvs.Tables.Contains("FVSUnidadeEstrutura") Then
                                        dsQuestionarioFvs.Tables.Add(dtFvsUnEst)
                                    Else
                                        With dsQuestionarioFvs.Tables("FVSUnidadeEstrutura")
                                            .DefaultView.RowFilter = "NumContServ_FvsUnEst = " & numContServ.ToString &
                                                                    " and CodServico_FvsUnEst = '" & codServico &
                                                                    "' and Obra_FvsUnEst = '" & obra &
                                                                    "' and Empresa_FvsUnEst = " & empresa.ToString &
                                                                    " and Prod_FvsUnEst = " & produto.ToString &
                                                                    " and NumPer_FvsUnEst = " & numPer.ToString &
                                                                    " and Sequencia_FvsUnEst = '" & sequencia & "'"

                                            If .DefaultView.Count = 0 Then
                                                Dim drRow As DataRow

                                                For Each drReg As DataRow In dtFvsUnEst.Rows
                                                    drRow = .NewRow
                                                    drRow("Empresa_FvsUnEst") = drReg("Empresa_FvsUnEst")
                                                    drRow("Obra_FvsUnEst") = drReg("Obra_FvsUnEst")
                                                    drRow("CodServico_FvsUnEst") = drReg("CodServico_FvsUnEst")
                                                    drRow("NumContServ_FvsUnEst") = drReg("NumContServ_FvsUnEst")
                                                    drRow("Prod_FvsUnEst") = drReg("Prod_FvsUnEst")
                                                    drRow("NumPer_FvsUnEst") = drReg("NumPer_FvsUnEst")
                                                    drRow("Sequencia_FvsUnEst") = drReg("Sequencia_FvsUnEst")
                                                    drRow("Tipo_FvsUnEst") = drReg("Tipo_FvsUnEst")
                                                    drRow("CodItem_FvsUnEst") = drReg("CodItem_FvsUnEst")
                                                    .Rows.Add(drRow)
                                                Next
                                            End If
                                            .DefaultView.RowFilter = ""
                                        End With
                                    End If
                                    Dim itensDeEstruturaAux As New ItensDeEstrutura

                                    ' One ItensDeEstrutura lookup per structure row, keyed by
                                    ' CodItem_FvsUnEst. Rows that share an item code add it only
                                    ' once, because the later rows find it through the filter.
                                    For Each drReg As DataRow In dtFvsUnEst.Rows

                                        Dim repItensDeEstrutura As ItensDeEstrutura
                                        repItensDeEstrutura = aux.ConsultarItensDeEstruturaPorChave(drReg("CodItem_FvsUnEst").ToString)
                                        Dim dtItensDeEstrutura As New DataTable("ItensDeEstrutura")
                                        dtItensDeEstrutura = MetodosGerais.RetornaDataTable(repItensDeEstrutura.DefaultView, "ItensDeEstrutura")

                                        If Not dsQuestionarioFvs.Tables.Contains("ItensDeEstrutura") Then
                                            dsQuestionarioFvs.Tables.Add(dtItensDeEstrutura)
                                        Else
                                            With dsQuestionarioFvs.Tables("ItensDeEstrutura")
                                                .DefaultView.RowFilter = "Codigo_cger = '" & drReg("CodItem_FvsUnEst").ToString & "'"
                                                If .DefaultView.Count = 0 Then
                                                    Dim drRow As DataRow
                                                    For Each dre As DataRow In dtItensDeEstrutura.Rows
                                                        drRow = .NewRow
                                                        drRow("Codigo_cger") = dre("Codigo_cger")
                                                        drRow("Desc_cger") = dre("Desc_cger")
                                                        .Rows.Add(drRow)
                                                    Next
                                                End If
                                                .DefaultView.RowFilter = ""
                                            End With
                                        End If
                                    Next

                                End If

                            End Using

                        End If

                    End If

                End If

                Return dsQuestionarioFvs

            Catch ex As Exception
                ' Passes the exception on to the calling action, whose catch turns it into
                ' ServerError's response; no partial DataSet is returned.
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Returns the QuestionarioDTO that QuestionarioIntegration builds for the form number and
        ''' identifier, in a 200 response.
        ''' </summary>
        <Route("RetornarQuestionario")>
        Public Function RetornarQuestionario(request As Models.Questionario.RetornarQuestionarioRequest) As IHttpActionResult

            Try

                Dim gQuestionario As New QuestionarioIntegration

                Return Me.Ok(Of QuestionarioDTO)(gQuestionario.RetornarQuestionario(request.NumeroFormulario, request.Identificador))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Saves through QuestionarioIntegration and returns its ResultadoExecucao in a 200
        ''' response, so callers read the outcome from the body. Only an exception produces the
        ''' server-error response.
        ''' </summary>
        <Route("GravarQuestionarioMOB")>
        Public Function GravarQuestionarioMOB(params As Models.Questionario.GravarQuestionarioMOBRequest) As IHttpActionResult
            Try

                Dim gQuestionario As New QuestionarioIntegration

                Return Me.Ok(Of Talledex.UAU.Comp.ResultadoExecucao)(gQuestionario.GravarQuestionario(params.Questionario, params.Empresa, params.SeNovoQuestionario))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class


End Namespace
