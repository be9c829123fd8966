' Serves ASP.NET Web API endpoints for contract execution tracking. The endpoints list companies,
' obras and contracts, export each open service with its FVS records and filled questionnaires,
' check item and structure balances before inserting or updating a tracking record, and save or
' delete tracking entries under permission and deadline checks. Most actions create a fresh
' manager object, call one method with fields from the request model, and return the result
' through Ok or as JSON built by Utilitarios.RetornaDataSetJson; exceptions become
' ResponseHandler.ServerError. Private helpers turn recordsets and datasets into named tables, and
' two MontarDadosBoletimMedicao overloads build the measurement bulletin that the save calls
' receive.
Imports System.Web.Http
Imports UAUApi.Models.AcompContratos
Imports UAUApi.Models
Imports System.Web.Http.Results
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.AcompContrato
Imports Talledex.UAU.Infra
Imports Talledex.UAU.WUI
Imports Talledex.UAU.AppService.Core
Imports UAUApi.Models.AcompanhamentosServicos.APP
Imports Talledex
Imports Talledex.UAU
Imports UAUApi.Models.Questionario

Namespace AcompContratos
''' <summary>
''' Each Route attribute below is appended to this prefix, so WebServiceOK answers at
''' api/v1/AcompContratos/WebServiceOK when version 1 is requested.
''' </summary>
<RoutePrefix("api/v{version:apiVersion}/AcompContratos")>
Public Class AcompContratosController
    Inherits ApiController

    <Route("ConsultarEmpresaObrasAcompanhamentoExecucao")>
    Public Function ConsultarEmpresaObrasAcompanhamentoExecucao(ByVal request As ConsultarEmpresaObrasAcompanhamentoExecucaoRequest) As IHttpActionResult
        Try
            Dim objAcompExecContrato As New GerAcompExecContrato
            Dim dt As New DataTable
            dt = objAcompExecContrato.ConsultarEmpresaObrasAcompanhamentoExecucao(request.usuario)
            Return Ok(dt)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ExportarServicosPorEmpresaObraUsuario")>
    Public Function ExportarServicosPorEmpresaObraUsuario(ByVal request As ExportarServicosPorEmpresaObraUsuarioRequest) As IHttpActionResult
        Try
            Dim ds As New DataSet
            Dim dt As New DataTable
            Dim dtFvs As New DataTable
            Dim dtQuestionarios As New DataTable
            Dim objAcompExecContrato As New GerAcompExecContrato
            Dim objGerFvs As New GerFVS
            Dim listaDtFVs As New List(Of DataTable)
            Dim servico As New Models.AcompanhamentosServicos.APP.Servicos
            Dim listaServicos As New List(Of Models.AcompanhamentosServicos.APP.Servicos)
            Dim fvs As New Models.AcompanhamentosServicos.APP.FVS
            Dim dtServAbertos As New DataTable
            Dim objGerQuest As New GerQuestionario
            Dim questApp As New Models.AcompanhamentosServicos.APP.QuestionarioFVS
            Dim objQuestPadrao As New Talledex.UAU.Comp.Questionarios.QuestionarioPadrao
            Dim questionarioApp As New Models.Questionario.QuestionarioPadrao
            Dim pergApp As New Models.Questionario.Pergunta
            Dim respApp As New Models.Questionario.Resposta
            Dim TotalRespostas As Integer = 0
            Dim boolPegouFVSPorUnidadesEstruturas As Boolean = False

            Dim codResp As String

            ' Each row is one open service for the company, obra and user, and becomes one
            ' Servicos entry in listaServicos.
            dt = objAcompExecContrato.ConsultarCompactoServicosAbertosPorEmpresaObraUsuario(request.codigo_empresa, request.codigo_obra, request.usuario)
            For Each row As DataRow In dt.Rows
                dtFvs = New DataTable
                ' The flag is reset for every service, so a fallback lookup made for an earlier
                ' service never changes how a later service's FVS rows are read.
                boolPegouFVSPorUnidadesEstruturas = False
                servico = New Models.AcompanhamentosServicos.APP.Servicos
                ' InteiroNull is used for columns that may be DBNull. The plain CInt and CStr
                ' calls below expect non-null columns and throw InvalidCastException on DBNull,
                ' which aborts the whole export.
                servico.Anexos_aec = InteiroNull(row("Anexos_aec"))
                servico.CodGeral_aec = InteiroNull(row("CodGeral_aec"))
                ' IIf evaluates both arguments, which is harmless here because each argument only
                ' reads the row. A DBNull text value becomes String.Empty.
                servico.CodItem_aec = CStr(IIf(IsDBNull(row("CodItem_aec")), String.Empty, row("CodItem_aec")))
                servico.CodPes_cont = InteiroNull(row("CodPes_cont"))
                servico.Cod_aec = InteiroNull(row("Cod_aec"))
                servico.Cod_obr = CStr(row("Cod_obr"))
                servico.Contrato_aec = InteiroNull(row("Contrato_aec"))
                servico.Descr_obr = CStr(row("Descr_obr"))
                servico.Desc_emp = CStr(row("Desc_emp"))
                ' Null dates give Nothing from the IIf, unlike the text columns, which fall back
                ' to String.Empty.
                servico.DtFim_aec = CStr(IIf(IsDBNull(row("DtFim_aec")), Nothing, row("DtFim_aec")))
                servico.DtInicio_aec = CStr(IIf(IsDBNull(row("DtInicio_aec")), Nothing, row("DtInicio_aec")))
                servico.Empresa_aec = CInt(row("Empresa_aec"))
                servico.Item_aec = CInt(row("Item_aec"))
                servico.Nome_pes = CStr(IIf(IsDBNull(row("Nome_pes")), String.Empty, row("Nome_pes")))
                servico.Objeto_cont = CStr(row("Objeto_cont"))
                servico.Porc_aec = CInt(row("Porc_aec"))
                servico.Preco_itens = CDbl(row("Preco_itens"))
                servico.Qtde_aec = CDbl(row("Qtde_aec"))
                servico.Sequencia_aec = InteiroNull(row("Sequencia_aec"))
                servico.Serv_aec = CStr(row("Serv_aec"))
                servico.ValorTotal = CDbl(row("ValorTotal"))
                servico.Status_aec = CInt(row("Status_aec"))
                servico.Codigo_cger = CStr(IIf(IsDBNull(row("Codigo_cger")), String.Empty, row("Codigo_cger")))
                servico.Desc_cger = CStr(IIf(IsDBNull(row("Desc_cger")), String.Empty, row("Desc_cger")))
                ' The list is created before the lookups, so a service with no FVS rows is still
                ' returned with an empty list rather than a null one.
                servico.fvs = New List(Of Models.AcompanhamentosServicos.APP.FVS)
                ' The first lookup matches FVS records to this exact tracking record by service,
                ' contract and Cod_aec.
                dtFvs = objGerFvs.ConsultarCompactoFVSPorEmpresaObraComposicaoContratoAcompanhamento(request.codigo_empresa, request.codigo_obra, servico.Serv_aec, servico.Contrato_aec, servico.Cod_aec)
                ' The fallback applies only when the first lookup found nothing and the service
                ' carries a Codigo_cger. It then searches by company, obra and service with 0 as
                ' the last argument, and sets the flag so the rows are read with the
                ' unit-structure columns.
                If dtFvs.Rows.Count = 0 Then
                    If servico.Codigo_cger <> String.Empty Then
                        'Duas possibildades: Adicionar a função de consultar por empresa e obra sem passar codigo do acompanhamento, ou consultar todos os acompanhamento gerando duplicidade de resultado
                        dtFvs = objGerFvs.ConsultarFVSPorEmpresaObraServico(servico.Empresa_aec, servico.Cod_obr, servico.Serv_aec, 0)
                        boolPegouFVSPorUnidadesEstruturas = True
                    Else
                        boolPegouFVSPorUnidadesEstruturas = False
                    End If
                End If
                ' If both lookups came back empty, this block is skipped and the service is added
                ' with no FVS entries.
                If dtFvs.Rows.Count > 0 Then
                    For Each rowfvs As DataRow In dtFvs.Rows
                        fvs = New Models.AcompanhamentosServicos.APP.FVS
                        fvs.Anexos_ContServ = InteiroNull(rowfvs("Anexos_ContServ"))
                        fvs.Anotacao_ContServ = CStr(IIf(IsDBNull(rowfvs("Anotacao_ContServ")), String.Empty, rowfvs("Anotacao_ContServ")))
                        fvs.Aprovado_ContServ = InteiroNull(rowfvs("Aprovado_ContServ"))
                        fvs.CodResp_ContServ = InteiroNull(rowfvs("CodResp_ContServ"))
                        fvs.CodServico_ContServ = CStr(rowfvs("CodServico_ContServ"))
                        ' Cod_aec and Contrato_aec come from the service row, not the FVS row, so
                        ' FVS rows found by the fallback are still tagged with the current
                        ' tracking record.
                        fvs.Cod_aec = InteiroNull(row("Cod_aec"))
                        fvs.Contrato_aec = InteiroNull(row("Contrato_aec"))
                        fvs.Descr_comp = CStr(rowfvs("Descr_comp"))
                        fvs.Descr_Obr = CStr(rowfvs("Descr_Obr"))
                        fvs.Desc_emp = CStr(rowfvs("Desc_emp"))
                        fvs.DtAbertura_ContServ = CStr(IIf(IsDBNull(rowfvs("DtAbertura_ContServ")), String.Empty, rowfvs("DtAbertura_ContServ")))
                        fvs.DtFechar_ContServ = CStr(IIf(IsDBNull(rowfvs("DtFechar_ContServ")), String.Empty, rowfvs("DtFechar_ContServ")))
                        fvs.Emp_ContServ = CInt(rowfvs("Emp_ContServ"))
                        fvs.LocalRegistro_ContServ = CStr(rowfvs("LocalRegistro_ContServ"))
                        fvs.Num_ContServ = InteiroNull(rowfvs("Num_ContServ"))
                        fvs.Obra_ContServ = CStr(rowfvs("Obra_ContServ"))
                        fvs.Responsavel_ContServ = CStr(rowfvs("Responsavel_ContServ"))
                        ' Only the fallback result has the Prod_FvsUn, NumPer_FvsUn and
                        ' Sequencia_FvsUnEst columns. Reading them from a first-lookup row would
                        ' throw ArgumentException for the missing column, which is why the flag
                        ' guards these reads.
                        If boolPegouFVSPorUnidadesEstruturas Then
                            fvs.produto = rowfvs("Prod_FvsUn")
                            fvs.personalizacao = rowfvs("NumPer_FvsUn")
                            fvs.sequencia = rowfvs("Sequencia_FvsUnEst")
                            ' The key is the type word followed by dash-joined parts, ending with
                            ' the company. For example, NumContServ 12, CodServico S01, Obra OB1,
                            ' Prod 3, NumPer 1, Sequencia 2 and Emp 5 give "FVSUnidadeEstrutura
                            ' 12-S01-OB1-3-1-2-5".
                            codResp = "FVSUnidadeEstrutura " & rowfvs("NumContServ_FvsUn") & "-" &
                                                         rowfvs("CodServico_FvsUn") & "-" &
                                                         rowfvs("Obra_FvsUn") & "-" &
                                                         rowfvs("Prod_FvsUn") & "-" & rowfvs("NumPer_FvsUn") & "-" & rowfvs("Sequencia_FvsUnEst") & "-" &
                                                          rowfvs("Emp_ContServ")
                        Else
                            ' With Num_ContServ 12, service S01, obra OB1 and company 5, the key
                            ' is "REGCONTSERVICO 12-S01-OB1-5".
                            codResp = "REGCONTSERVICO " & fvs.Num_ContServ & "-" & servico.Serv_aec & "-" & fvs.Obra_ContServ & "-" & fvs.Emp_ContServ
                        End If

                        ' The questionnaire list for the FVS is filtered by the fixed form name
                        ' "frmCadConServico", by "CompGeral " plus the service code, and by the
                        ' codResp key built above.
                        dtQuestionarios = objGerQuest.ConsultarCompactoQuestionarios("frmCadConServico", "CompGeral " & servico.Serv_aec, codResp)
                        fvs.Questionarios = New List(Of Models.AcompanhamentosServicos.APP.QuestionarioFVS)
                        For Each rowQuest As DataRow In dtQuestionarios.Rows
                            questApp = New Models.AcompanhamentosServicos.APP.QuestionarioFVS
                            questApp.AtInat = CInt(rowQuest("AtInat_Form"))
                            questApp.Descr_Form = CStr(rowQuest("Descr_Form"))
                            questApp.Num_Form = CInt(rowQuest("Num_Form"))
                            questApp.Respondido = CInt(rowQuest("Respondido"))
                            questApp.StatusForm = CInt(rowQuest("StatusForm"))
                            objQuestPadrao = New Talledex.UAU.Comp.Questionarios.QuestionarioPadrao
                            If boolPegouFVSPorUnidadesEstruturas Then
                                ' The key passed here differs from codResp. The type word goes in
                                ' its own argument and the company is passed as fvs.Emp_ContServ,
                                ' so the earlier example becomes "12-S01-OB1-3-1-2" with type
                                ' "FVSUnidadeEstrutura".
                                objQuestPadrao = objGerQuest.MontarQuestionario(questApp.Num_Form, questApp.Descr_Form, rowfvs("NumContServ_FvsUn") & "-" & rowfvs("CodServico_FvsUn") & "-" & rowfvs("Obra_FvsUn") & "-" & rowfvs("Prod_FvsUn") & "-" & rowfvs("NumPer_FvsUn") & "-" & rowfvs("Sequencia_FvsUnEst"), "FVSUnidadeEstrutura", fvs.Emp_ContServ, False, request.usuario, False)
                            Else
                                ' For the ordinary case, the example becomes "12-S01-OB1" with
                                ' type "REGCONTSERVICO" and company 5 passed separately.
                                objQuestPadrao = objGerQuest.MontarQuestionario(questApp.Num_Form, questApp.Descr_Form, fvs.Num_ContServ & "-" & servico.Serv_aec & "-" & fvs.Obra_ContServ, "REGCONTSERVICO", fvs.Emp_ContServ, False, request.usuario, False)
                            End If
                            ' The component questionnaire is copied field by field into the API
                            ' model. A property that is not copied here, or in the question and
                            ' answer loops below, does not appear in the JSON.
                            questionarioApp = New Models.Questionario.QuestionarioPadrao
                            questionarioApp.ConstanteChave = objQuestPadrao.ConstanteChave
                            questionarioApp.DataAplica_Quest = objQuestPadrao.DataAplica_Quest
                            questionarioApp.DataCad_Quest = objQuestPadrao.DataCad_Quest
                            questionarioApp.Empresa = objQuestPadrao.Empresa
                            questionarioApp.Identificador_Quest = objQuestPadrao.Identificador_Quest
                            questionarioApp.MensRetorno = objQuestPadrao.MensRetorno
                            questionarioApp.Novo_Quest = objQuestPadrao.Novo_Quest
                            questionarioApp.NumForm_Quest = objQuestPadrao.NumForm_Quest
                            questionarioApp.questionarioGravado = objQuestPadrao.questionarioGravado
                            questionarioApp.QuestionarioValidado = objQuestPadrao.QuestionarioValidado
                            questionarioApp.TituloFormulario_Quest = objQuestPadrao.TituloFormulario_Quest
                            questionarioApp.Titulo_Quest = objQuestPadrao.Titulo_Quest
                            questionarioApp.UsrCad_Quest = objQuestPadrao.UsrCad_Quest
                            questionarioApp.UsuarioAtual = objQuestPadrao.UsuarioAtual
                            questionarioApp.Perguntas_Quest = New List(Of Models.Questionario.Pergunta)
                            For Each objPerg As Talledex.UAU.Comp.Questionarios.Pergunta In objQuestPadrao.Perguntas_Quest
                                pergApp = New Models.Questionario.Pergunta
                                pergApp.Descr_PergForm = objPerg.Descr_PergForm
                                pergApp.NumColunas_PergForm = objPerg.NumColunas_PergForm
                                pergApp.NumForm_PergForm = objPerg.NumForm_PergForm
                                pergApp.Num_PergForm = objPerg.Num_PergForm
                                pergApp.Ordem_PergForm = objPerg.Ordem_PergForm
                                pergApp.QtdeRespostas_PergForm = objPerg.QtdeRespostas_PergForm
                                pergApp.TipoObjeto_PergForm = objPerg.TipoObjeto_PergForm
                                pergApp.TipoResp_PergForm = objPerg.TipoResp_PergForm
                                ' TotalRespostas is the write index into the answer array and is
                                ' reset for each question.
                                TotalRespostas = 0
                                ' The array's upper bound is Count - 1, so it holds exactly Count
                                ' slots. Three answers give slots 0 to 2, filled in order by the
                                ' loop. Zero answers give an upper bound of -1, which is an empty
                                ' array.
                                pergApp.Respostas_PergForm = New Models.Questionario.Resposta(objPerg.Respostas_PergForm.Count - 1) {}
                                For Each resp As Talledex.UAU.Comp.Questionarios.Resposta In objPerg.Respostas_PergForm
                                    respApp = New Models.Questionario.Resposta
                                    respApp.DataCad_Resp = resp.DataCad_Resp
                                    respApp.Descricao_Resp = resp.Descricao_Resp
                                    respApp.IdentQuest_Resp = resp.IdentQuest_Resp
                                    respApp.IndiceControleObservacao_Resp = resp.IndiceControleObservacao_Resp
                                    respApp.ItemRespondido_Resp = resp.ItemRespondido_Resp
                                    respApp.NumForm_Resp = resp.NumForm_Resp
                                    respApp.NumPergForm_Resp = resp.NumPergForm_Resp
                                    respApp.NumValResp_Resp = resp.NumValResp_Resp
                                    respApp.Num_Resp = resp.Num_Resp
                                    respApp.Observ_Resp = resp.Observ_Resp
                                    respApp.TemObservacao_Resp = resp.TemObservacao_Resp
                                    respApp.UsrCad_Resp = resp.UsrCad_Resp
                                    pergApp.Respostas_PergForm(TotalRespostas) = respApp
                                    TotalRespostas = TotalRespostas + 1
                                Next
                                questionarioApp.Perguntas_Quest.Add(pergApp)
                            Next
                            questApp.questionario = New Models.Questionario.QuestionarioPadrao
                            questApp.questionario = questionarioApp
                            fvs.Questionarios.Add(questApp)
                        Next
                        ' The FVS entry is added only after all of its questionnaires are
                        ' attached.
                        servico.fvs.Add(fvs)
                    Next
                End If
                ' The service is added whether or not any FVS records were found for it.
                listaServicos.Add(servico)
            Next
            Return Ok(listaServicos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    ''' <summary>
    ''' The function has no As clause, so it returns Object. It returns Nothing for DBNull and an
    ''' Integer otherwise. A value that CInt cannot convert, such as non-numeric text, throws, and
    ''' the bare Throw passes the exception on with its original stack trace.
    ''' </summary>
    Private Function InteiroNull(ByVal valor As Object)
        Try
            If IsDBNull(valor) Then
                Return Nothing
            Else
                Return CInt(valor)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    <Route("ImportarDadosAC")>
    Public Function ImportarDadosAC(ByVal request As ImportarDadosACRequest) As IHttpActionResult
        Try
            Dim objGerEmp As New GerEmpresas
            Dim dsAux As New DataSet
            ' A company code above zero loads that single company by key. Zero or a negative code
            ' loads every company the login can see.
            If request.codigo_emp > 0 Then
                Dim objEmp As Talledex.UAU.Repositorio.Empresas = objGerEmp.ConsultarEmpresaChave(request.codigo_emp)
                dsAux.Tables.Add(RetornaDataTable(objEmp.GetDataSet, "Empresas"))
            Else
                dsAux.Tables.Add(RetornaDataTable(RecordsetToDataSet(objGerEmp.ConsultarEmpresasPorUsuario(request.usr_login)), "Empresas"))
            End If
            objGerEmp = Nothing

            Dim objGerObr As New GerObras
            ' An obra code that is blank after trimming loads all obras for the user within
            ' codigo_emp. Otherwise one obra is loaded by company and obra key.
            If Trim(request.cod_obr) <> "" Then
                Dim objObr As Obras = objGerObr.ConsultarObraChave(request.codigo_emp, request.cod_obr)
                dsAux.Tables.Add(RetornaDataTable(objObr.GetDataSet, "Obras"))
            Else
                dsAux.Tables.Add(RetornaDataTable(RecordsetToDataSet(objGerObr.ConsultarObrasPorEmpresaEUsuario(request.usr_login, request.codigo_emp)), "Obras"))
            End If
            objGerObr = Nothing

            Dim objGerContr As New GerContratos
            ' Contracts and their items below are both limited to approved contracts in progress,
            ' using the same company, obra, contract and login filters.
            dsAux.Tables.Add(RetornaDataTable(RecordsetToDataSet(objGerContr.ConsultarContratoComPessoas(Talledex.UAU.Comp.EnumStatusContrato.StaAprovado, Talledex.UAU.Comp.EnumSituacaoContrato.SitAndamento, request.codigo_emp, request.cod_obr, request.cod_cont, request.usr_login)), "Contratos"))
            Dim rs As UAUADODB.Recordset 'PARA NAO DAR ERRO DADO A EXISTENCIA DE PARAMETROS DOS METODOS E CLASSES EM VB6 OPTIONAL DO TIPO VAR OU VARIANT
            rs = objGerContr.ConsultarItensComEstrutura(Talledex.UAU.Comp.EnumStatusContrato.StaAprovado, Talledex.UAU.Comp.EnumSituacaoContrato.SitAndamento, request.codigo_emp, request.cod_obr, request.cod_cont, request.usr_login)
            dsAux.Tables.Add(RetornaDataTable(RecordsetToDataSet(rs), "Itens"))
            rs = Nothing
            objGerContr = Nothing

            ' Open tracking records are included only when trazer_ac is set, and they use the same
            ' contract filters plus the open tracking status.
            If request.trazer_ac Then
                Dim objGerAcomp As New GerAcompExecContrato
                rs = objGerAcomp.ConsultarAcompComDescricoes(request.codigo_emp, request.cod_obr, request.cod_cont, request.usr_login, Talledex.UAU.Comp.EnumStatusContrato.StaAprovado, Talledex.UAU.Comp.EnumSituacaoContrato.SitAndamento, Talledex.UAU.Comp.EnumStatusAcContrato.StaAberto)
                dsAux.Tables.Add(RetornaDataTable(RecordsetToDataSet(rs), "Acompanhamentos"))
                rs = Nothing
            End If

            Return Utilitarios.RetornaDataSetJson(dsAux)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("RetornarQtdeAcItem")>
    Public Function RetornarQtdeAcItem(ByVal request As RetornarQtdeAcItemRequest) As IHttpActionResult
        Try
            Dim objGerAcExecContr As New GerAcompExecContrato
            Return Ok(objGerAcExecContr.RetornarQtdeAcompanhada(request.codigo_emp, request.cod_cont, request.num_item))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("RetornarQtdeAcEstrutura")>
    Public Function RetornarQtdeAcEstrutura(ByVal request As RetornarQtdeAcEstruturaRequest) As IHttpActionResult
        Try
            Dim objGerAcExecContr As New GerAcompExecContrato
            Return Ok(objGerAcExecContr.RetornarQtdeAcompanhada(request.codigo_emp, request.cod_cont, request.num_item, request.cod_est, request.seq_est))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ExportarDadosPK")>
    Public Function ExportarDadosPK(ByVal request As ExportarDadosPKRequest) As IHttpActionResult
        Try
            Dim objGerAcompExecContr As New GerAcompExecContrato
            ' RowCount on the loaded object tells whether a tracking record with this key already
            ' exists. The checks below rely on it instead of on a null reference.
            Dim objAcomp As AcompExecContrato = objGerAcompExecContr.ConsultarAcompPorChave(request.empresa_aec, request.contrato_aec, request.cod_aec)

            Dim objGerContr As New GerContratos
            Dim objContr As Talledex.UAU.Repositorio.Contratos = objGerContr.ConsultarContratoPorChave(request.empresa_aec, request.contrato_aec)
            ' Both conditions are tested, and either one stops the call with code 1 before any
            ' balance check runs.
            If objContr.Status_cont <> Talledex.UAU.Comp.EnumStatusContrato.StaAprovado Or objContr.Situacao_cont <> 0 Then
                Return Ok(1)
            End If

            objContr = Nothing

            ' acAtivar stays True, meaning a new record, unless the stored record has the same
            ' item as the request. When cod_item_aec is given, the sequence must match as well. A
            ' match turns the call into an update of that record.
            Dim acAtivar As Boolean = True
            If objAcomp.RowCount > 0 Then
                If Trim(request.cod_item_aec) = "" Then
                    If objAcomp.Item_aec = request.item_aec Then acAtivar = False
                Else
                    If objAcomp.Item_aec = request.item_aec And objAcomp.Sequencia_aec = request.sequencia_aec Then
                        acAtivar = False
                    End If
                End If

                ' An existing open record whose item differs from the request blocks the call with
                ' code 2. A closed record with a different item falls through and a new record is
                ' inserted.
                If objAcomp.Status_aec = Talledex.UAU.Comp.EnumStatusAcContrato.StaAberto And acAtivar Then
                    Return Ok(2)
                End If
            End If

            Dim qtde_aec_antiga As Decimal = 0
            ' The record's old quantity is removed from the tracked total on updates, so the
            ' record is not counted against itself. For example, an item of 100 with 70 tracked,
            ' 30 of it from this record, and a request of 50 gives 100 - (70 - 30) = 60, which is
            ' at least 50, so the update passes. Without the subtraction it would fail with code
            ' 3.
            If acAtivar = False Then qtde_aec_antiga = objAcomp.Qtde_aec
            Dim acomp As New AcompExecContratoInfo

            'verificações dos saldos
            If Trim(request.cod_item_aec) = "" Then
                Dim objItemContr As ItensContrato = objGerContr.ConsultarItensPorChave(request.contrato_aec, request.empresa_aec, request.item_aec)
                If objItemContr.RowCount > 0 Then
                    Dim qtd_ac As Double = objGerAcompExecContr.RetornarQtdeAcompanhada(request.empresa_aec, request.contrato_aec, request.item_aec) - qtde_aec_antiga
                    ' The empty Then branch is the success path: the balance covers the requested
                    ' quantity and execution continues to the save.
                    If (CDec(objItemContr.Qtde_itens) - CDec(qtd_ac)) >= request.qtde_aec Then

                    Else
                        Return Ok(3)
                    End If
                Else
                    Return Ok(4)
                End If
            Else
                ' When a structure code is given, the balance is checked against the structure
                ' line quantity instead of the item quantity.
                Dim objEstruturaContr As EstruturaContrato = objGerContr.ConsultarEstruturaPorChave(request.contrato_aec, request.empresa_aec, request.item_aec, request.sequencia_aec)
                If objEstruturaContr.RowCount > 0 Then
                    Dim qtd_ac As Double = objGerAcompExecContr.RetornarQtdeAcompanhada(request.empresa_aec, request.contrato_aec, request.item_aec, request.cod_item_aec, request.sequencia_aec) - qtde_aec_antiga
                    If (CDec(objEstruturaContr.Qtde_est) - CDec(qtd_ac)) >= request.qtde_aec Then

                    Else
                        Return Ok(5)
                    End If
                Else
                    Return Ok(6)
                End If
            End If

            ' All fields come straight from the request. Only Cod_aec is chosen below, depending
            ' on whether this is an update or an insert.
            acomp.Empresa_aec = request.empresa_aec
            acomp.Contrato_aec = request.contrato_aec
            acomp.Item_aec = request.item_aec
            acomp.Serv_aec = request.serv_aec
            acomp.CodItem_aec = request.cod_item_aec
            acomp.Sequencia_aec = request.sequencia_aec
            acomp.DtInicio_aec = request.inicio_aec
            acomp.DtFim_aec = request.fim_aec
            acomp.Qtde_aec = request.qtde_aec
            acomp.Porc_aec = request.porc_aec
            acomp.Status_aec = request.status_aec
            acomp.CodMed_aec = request.cod_med_aec
            acomp.DtCriacao_aec = request.criacao_aec
            acomp.Etapa_aec = request.etapa_aec
            acomp.Obs_aec = request.obs_aec
            acomp.Usuario_aec = request.usuario_aec

            ' An update keeps the requested Cod_aec. Every other case takes a fresh number from
            ' NovoNumeroAc for the company and contract before inserting.
            If objAcomp.RowCount > 0 And acAtivar = False Then
                acomp.Cod_aec = request.cod_aec
                If objGerAcompExecContr.AtualizarAcompContrato(acomp) Then Return Ok(0)
            Else
                'verifica se o novo número já não existe para logo, pegar o novo
                acomp.Cod_aec = objGerAcompExecContr.NovoNumeroAc(request.empresa_aec, request.contrato_aec)
                If objGerAcompExecContr.InserirAcompContrato(acomp) Then Return Ok(0)
            End If

            ' Reached only when AtualizarAcompContrato or InserirAcompContrato returned False,
            ' giving a success response with no body.
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("BuscarContratos")>
    Public Function BuscarContratos(ByVal request As BuscarContratosRequest) As IHttpActionResult
        Try
            Dim objContratos As New Talledex.UAU.Repositorio.Contratos
            objContratos.Where.Empresa_cont.Value = request.empresa_cont
            objContratos.Where.Obra_cont.Value = request.obra_cont
            Dim objGerContratos As New GerContratos
            objContratos = objGerContratos.ConsultarContratos(objContratos)
            Return Utilitarios.RetornaDataSetJson(objContratos.GetDataSet())
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarContratosPorEmpresaObras")>
    Public Function ConsultarContratosPorEmpresaObras(ByVal request As ConsultarContratosPorEmpresaObrasRequest) As IHttpActionResult
        Try
            ' The Using block disposes the manager after the DataSet is built, even when the
            ' conversion throws.
            Using objGerContrBoletimMed As New GerContratos
                Return Utilitarios.RetornaDataSetJson(objGerContrBoletimMed.ConsultarContratosPorEmpresaObras(request.empresa, request.codigo_obras, "").GetDataSet)
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarAcompanhamentoDeExecucaoDeContrato")>
    Public Function ConsultarAcompanhamentoDeExecucaoDeContrato(ByVal request As ConsultarAcompanhamentoDeExecucaoDeContratoRequest) As IHttpActionResult
        Dim dataIniApp As Date
        Dim dataFimApp As Date
        Dim retorno As String = String.Empty
        Try
            Using objGerAcompExecContrato As New GerAcompExecContrato
                ' A date string that IsDate rejects leaves the variable at the Date default,
                ' midnight of 1 January year 1, and that value is still passed to the SQL builder.
                ' Both IsDate and Date.Parse use the current culture.
                If IsDate(request.data_inicio) Then
                    dataIniApp = Date.Parse(request.data_inicio)
                End If
                If IsDate(request.data_fim) Then
                    dataFimApp = Date.Parse(request.data_fim)
                End If
                Dim Sql As String = objGerAcompExecContrato.GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(request.empresa, request.cod_contratos, request.status, dataIniApp, dataFimApp, "", request.status_fvs, False, "")
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(Sql, Nothing, CommandType.Text))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarDadosDoAcompanhamentoDeExecucaoDeContrato")>
    Public Function ConsultarDadosDoAcompanhamentoDeExecucaoDeContrato(ByVal request As ConsultarDadosDoAcompanhamentoDeExecucaoDeContratoRequest) As IHttpActionResult
        Dim retorno As String = String.Empty
        Try
            Using objGerAcompExecContrato As New GerAcompExecContrato
                Dim Sql As String = objGerAcompExecContrato.GerarSqlParaConsultarDadosDoAcompanhamentoComTotalAcompanhado(request.cod_acomp, request.empresa, request.cod_contrato, request.item, request.sequencia, request.qtdecasa_dec)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(Sql, Nothing, CommandType.Text))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ContratoValidoParaAlteracaoDeItensOuAcompanhamentos")>
    Public Function ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(ByVal request As ContratoValidoParaAlteracaoDeItensOuAcompanhamentosRequest) As IHttpActionResult
        Try
            Using objGerContratos As New GerContratos
                If Not request.data_ini.Equals("") Then
                    Dim resultado As New Talledex.UAU.Comp.AcompContrato.ValidadeContrato
                    resultado = objGerContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(request.tp_alteracao, request.tp_acao, request.valida_aprovacao, request.valida_situacao, request.valida_datas, request.data_ini, request.empresa, request.cod_contrato, Nothing, 0, "", "")
                    If Not resultado.ContratoValido Then
                        Return Ok(resultado)
                    End If
                End If
                If Not request.data_termino.Equals("") Then
                    Return Ok(objGerContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(request.tp_alteracao, request.tp_acao, request.valida_aprovacao, request.valida_situacao, request.valida_datas, request.data_termino, request.empresa, request.cod_contrato, Nothing, 0, "", ""))
                End If
            End Using
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ObterCasasDecimaisDoContrato")>
    Public Function ObterCasasDecimaisDoContrato(ByVal request As ObterCasasDecimaisDoContratoRequest) As IHttpActionResult
        Try
            Using objGerContratos As New GerContratos
                ' tpconfcasas_decimais selects which decimal-places setting the manager reads for
                ' the contract.
                Return Ok(objGerContratos.ObterCasasDecimaisDoContrato(request.tpconfcasas_decimais, request.empresa, request.cod_contrato))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("GravarAcompanhamento")>
    Public Function GravarAcompanhamento(ByVal request As GravarAcompanhamentoRequest) As IHttpActionResult
        Try
            Dim objGerPerm As New GerPermissoes
            Dim validadeAcomp As New Talledex.UAU.Comp.AcompContrato.ValidadeAcompanhamento
            Dim validaPerm As New Comp.Seguranca.ValidadePermissao
            Dim objGerContrato As New GerContratos
            'verificar aqui todas as devidas permissões de salvar um acompanhamento
            '(no caso de alteração, não posso validar se ele não está aprovado, pois mesmo que
            '    esteja aprovado, sou eu usuário quem o aprovou, ou seja, estou alterando MEU
            'acompanhamento, não preciso ser penalizado por tê-lo aprovado.
            Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado
            Using oGerAcompExecContrato As New GerAcompExecContrato
                ' A Cod_aec above zero means an existing record, so the OBACCONT permission is
                ' checked for Alteracao. Zero or less is checked for Inclusao.
                validaPerm = objGerPerm.UsuarioPossuiPermissao(usuarioAutenticado, "OBACCONT", IIf(request.acomp.Cod_aec > 0, Talledex.UAU.Comp.EnumPermissaoUAU.Alteracao, Talledex.UAU.Comp.EnumPermissaoUAU.Inclusao))
                If Not validaPerm.TemPermissao Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = validaPerm.MensValidacao
                    Return Ok(validadeAcomp)
                End If
                'valida prazo do contrato vencido
                Dim resultado = objGerContrato.BloquearLancamentosEmContratosComPrazosVencidos(request.empresa_ativa, request.acomp.Contrato_aec)
                ' Here Sucesso True means the contract deadline has passed and entries are
                ' blocked, so the save is refused with a fixed message.
                If resultado.Sucesso Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = "Acompanhamento de execução do contrato não pode ser realizado, pois prazo do contrato está vencido." & vbCrLf & vbCrLf
                    Return Ok(validadeAcomp)
                End If
                ' Only new records, with Cod_aec 0, get a CodGeral_aec from the next code for the
                ' company and contract. An update keeps the code it was sent with.
                If request.acomp.Cod_aec = 0 Then
                    request.acomp.CodGeral_aec = oGerAcompExecContrato.RetornarProxCodigoAcompGeralExeContratoPorEmpresaContrato(request.acomp.Empresa_aec, request.acomp.Contrato_aec)
                End If
                Dim acompanhamento As Talledex.UAU.Comp.AcompContrato.Acompanhamento = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.AcompContrato.Acompanhamento)(request.acomp)
                Dim casadec_cont As Talledex.UAU.Comp.CasaDecimal = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.CasaDecimal)(request.casadec_contrato)
                Dim casadec_geral As Talledex.UAU.Comp.CasaDecimal = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.CasaDecimal)(request.casadec_geral)
                Dim objBoletimMedicao As New BoletimMedicao
                ' The bulletin is built from the converted single record before the save, because
                ' the transactional save takes it as its last argument.
                objBoletimMedicao = MontarDadosBoletimMedicao(acompanhamento.Empresa_aec, acompanhamento.Contrato_aec, acompanhamento)
                Dim retorno As Talledex.UAU.Comp.AcompContrato.ValidadeAcompanhamento = oGerAcompExecContrato.GravarUmAcompanhamentoDeExecucaoDeContratoComTransação(acompanhamento, casadec_cont, casadec_geral, request.obra, request.mes_pl, request.indice, request.empresa_ativa, usuarioAutenticado, objBoletimMedicao)
                Return Ok(retorno)
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ObterQtdeAcompanhadaDoItem")>
    Public Function ObterQtdeAcompanhadaDoItem(ByVal request As ObterQtdeAcompanhadaDoItemRequest) As IHttpActionResult
        Try
            Using objGerAcompanhamento As New GerAcompExecContrato
                ' The trailing 0, 0, "", "" and False are fixed values passed on every call; only
                ' the leading request fields vary.
                Return Ok(objGerAcompanhamento.ObterQtdeAcompanhadaDoItem(request.empresa, request.numero_contrato, request.servico, request.codigo_acompanhamento, request.sequencia, request.tipoitem_acomp, request.qtdecasa_dec, 0, 0, "", "", False))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarAcompanhamentosParaImpressao")>
    Public Function ConsultarAcompanhamentosParaImpressao(ByVal request As ConsultarAcompanhamentosParaImpressaoRequest) As IHttpActionResult
        Try
            Dim dsRet As DataSet
            Using objGerAcompExecContrato As New GerAcompExecContrato
                ' The manager receives a quoted contract|tracking literal. For example, contract
                ' 15 and tracking record 3 give '15|3', with the single quotes included.
                Dim strAcomps As String = "'" & request.codigo_contrato & "|" & request.codigo_acompanhamento & "'"
                dsRet = objGerAcompExecContrato.ConsultarAcompanhamentosParaImpressao(request.empresa, strAcomps, "").GetDataSet
            End Using
            Return Utilitarios.RetornaDataSetJson(dsRet)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ExcluirAcompanhamento")>
    Public Function ExcluirAcompanhamento(ByVal request As ExcluirAcompanhamentoRequest) As IHttpActionResult
        Try
            ' When the client sends no acomp object, one is built from the flat request fields, so
            ' both request shapes reach the same delete call.
            If request.acomp Is Nothing Then
                request.acomp = New Models.AcompContratos.Acompanhamento
                request.acomp.Empresa_aec = request.codigo_empresa
                request.acomp.Contrato_aec = request.contrato
                request.acomp.Cod_aec = request.cod_aec
                request.acomp.Status_aec = request.status_acomp
                request.acomp.CodMed_aec = request.codMed_medicao
                request.acomp.Serv_aec = request.serv_acomp
            End If
            Using objGerAcompExecContrato As New GerAcompExecContrato
                Dim acompanhamento As Talledex.UAU.Comp.AcompContrato.Acompanhamento = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.AcompContrato.Acompanhamento)(request.acomp)
                ' The True flag and the authenticated user are passed with every delete; the
                ' company comes from codigo_empresa.
                Return Ok(objGerAcompExecContrato.ExcluirUmAcompanhamentoDeExecucaoDeContrato(acompanhamento, request.codigo_obra, request.mes_pl, request.codigoacompanhamento_servico, True, request.codigo_empresa, AutenticadorHandler.UsuarioAutenticado))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("BuscarEmpresas")>
    Public Function BuscarEmpresas(ByVal request As BuscarEmpresasRequest) As IHttpActionResult
        Try
            Dim objGerEmp As New GerEmpresas
            Return Utilitarios.RetornaDataSetJson(RecordsetToDataSet(objGerEmp.ConsultarEmpresasPorUsuario(request.usr)))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("BuscarObras")>
    Public Function BuscarObras(ByVal request As BuscarObrasRequest) As IHttpActionResult
        Try
            Dim objGerObr As New GerObras
            ' r_emp limits the obras to one company for the given user.
            Return Utilitarios.RetornaDataSetJson(RecordsetToDataSet(objGerObr.ConsultarObrasPorEmpresaEUsuario(request.usr, request.r_emp)))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("BuscarDadosEmObras")>
    Public Function BuscarDadosEmObras(ByVal request As BuscarDadosEmObrasRequest) As IHttpActionResult
        Try
            Dim objGerObr As New GerObras
            ' Overload that also passes the columns to return and the filtraobr_ger flag.
            Return Utilitarios.RetornaDataSetJson(RecordsetToDataSet(objGerObr.ConsultarObrasPorEmpresaEUsuario(request.usr, request.campos_retorno, request.filtraobr_ger, request.r_emp)))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("BuscarObraFiscal")>
    Public Function BuscarObraFiscal(ByVal request As BuscarObraFiscalRequest) As IHttpActionResult
        Try
            Dim objGerEmp As New GerObras
            ' Returns the manager's result directly through Ok without DataSet conversion.
            Return Ok(objGerEmp.BuscarObraFiscal(request.r_emp, request.obra))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("PeriodoObra")>
    Public Function PeriodoObra(ByVal request As PeriodoObraRequest) As IHttpActionResult
        Try
            Return Utilitarios.RetornaDataSetJson(PeriodoObraPorTipo(request.empresa, request.obra, Talledex.UAU.Comp.EnumTipoBuscaMeses.Abertos))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    <Route("PeriodoObraPorTipo")>
    Public Function PeriodoObraPorTipo(ByVal request As PeriodoObraPorTipoRequest) As IHttpActionResult
        Try
            Return Utilitarios.RetornaDataSetJson(PeriodoObraPorTipo(request.empresa, request.obra, request.tipobusca_meses))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarObraPorChave")>
    Public Function ConsultarObraPorChave(ByVal request As ConsultarObraPorChaveRequest) As IHttpActionResult
        Try
            Return Utilitarios.RetornaDataSetJson(ConsultarObraPorChave(request.obra, request.empresa))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    <Route("ConsultarObraParametroPorEmpresaObra")>
    Public Function ConsultarObraParametroPorEmpresaObra(ByVal request As ConsultarObraParametroPorEmpresaObraRequest) As IHttpActionResult
        Dim objGerPermissoes As New GerObras
        Dim objObraParametroProposta As New ObraParametroProposta
        Try
            objObraParametroProposta = objGerPermissoes.ConsultarObraParametroPropostaPorEmpresaObra(request.empresa, request.obra)
            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(objObraParametroProposta.DefaultView, "ObraParametroProposta"))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        Finally
            If Not objGerPermissoes Is Nothing Then
                objGerPermissoes = Nothing
            End If
            If Not objObraParametroProposta Is Nothing Then
                objObraParametroProposta.Dispose()
                objObraParametroProposta = Nothing
            End If
        End Try
    End Function

    <Route("WebServiceOK")>
    Public Function WebServiceOK() As IHttpActionResult
        Return Ok("Conectado")
    End Function

    <Route("ConsultarAcompExecContratoProntoParaMedicao")>
    Public Function ConsultarAcompExecContratoProntoParaMedicao(ByVal request As ConsultarAcompExecContratoProntoParaMedicaoRequest) As IHttpActionResult
        Dim sql As String = String.Empty
        Dim dt As New DataTable
        Dim ds As New DataSet
        Dim objAcompExec As New AcompExecContrato
        Try
            Using objgerAcompExecContrato As New GerAcompExecContrato
                sql = objgerAcompExecContrato.GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(request.empresa, request.cod_contratos,
                                                                                             Talledex.UAU.Comp.EnumStatusAcContrato.StaAberto,
                                                                                             request.data_inicio,
                                                                                             request.data_fim, "",
                                                                                             request.status_fvs, True, "")
                ' The SQL is built with the open status and the True flag, then loaded into the
                ' AcompExecContrato object so the LINQ query below can read its first table.
                objAcompExec.loadDefaultView(sql)
                Try
                    ' CopyToDataTable throws InvalidOperationException when no row matches. The
                    ' inner Catch turns that, or any other failure here, into an empty table, and
                    ' Finally adds whichever table resulted, so the response never lacks its
                    ' table.
                    dt = (From d In objAcompExec.GetDataSet().Tables(0)
                          Where IsDBNull(d("CodMed_aec"))
                          Select d).CopyToDataTable()
                Catch ex As Exception
                    dt = New DataTable
                Finally
                    ds.Tables.Add(dt)
                End Try
                Return Utilitarios.RetornaDataSetJson(ds)
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("GravarAcompanhamentoContrato")>
    Public Function GravarAcompanhamentoContrato(ByVal request As GravarAcompanhamentoContratoRequest) As IHttpActionResult
        Try
            Dim ret As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
            ret = AcompanharContrato(request)
            If ret.Sucesso Then
                Return Ok(ret)
            Else
                Return ResponseHandler.BadRequest(ret.Mensagem)
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same permission and deadline checks as GravarAcompanhamento, but for a list holding
    ''' one record saved through GravarListaDeAcompanhamentoDeExecucaoDeContrato. It fills missing
    ''' decimal settings from configuration and reports through ResultadoExecucao. Exceptions are
    ''' rethrown so the calling action's Catch turns them into a server error.
    ''' </summary>
    Public Function AcompanharContrato(ByVal request As GravarAcompanhamentoContratoRequest) As Comp.ResultadoExecucao
        Try
            Dim objGerPerm As New GerPermissoes
            Dim validadeAcomp As New Talledex.UAU.Comp.AcompContrato.ValidadeAcompanhamento
            Dim validaPerm As New Comp.Seguranca.ValidadePermissao
            Dim objGerContrato As New GerContratos
            Dim acompanhamentos As New Acompanhamentos
            Dim oAcomp As Talledex.UAU.Comp.AcompContrato.Acompanhamento = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.AcompContrato.Acompanhamento)(request.acomp_exec_contrato)
            Dim objconfig As New GerConfiguracoesUAU
            Dim objGerContrBasico As New GerContratos
            Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado
            Dim resultadoExecucao As New Comp.ResultadoExecucao

            ' The list has exactly one entry, so ListaAcomp(0) below always refers to this
            ' converted record.
            acompanhamentos.AdicionarAcompanhamento(oAcomp)
            'verificar aqui todas as devidas permissões de salvar um acompanhamento
            '(no caso de alteração, não posso validar se ele não está aprovado, pois mesmo que
            '    esteja aprovado, sou eu usuário quem o aprovou, ou seja, estou alterando MEU
            'acompanhamento, não preciso ser penalizado por tê-lo aprovado.
            Using oGerAcompExecContrato As New GerAcompExecContrato
                validaPerm = objGerPerm.UsuarioPossuiPermissao(usuarioAutenticado, "OBACCONT",
                                                               IIf(CType(acompanhamentos.ListaAcomp(0), Talledex.UAU.Comp.AcompContrato.Acompanhamento).Cod_aec > 0, Talledex.UAU.Comp.EnumPermissaoUAU.Alteracao, Talledex.UAU.Comp.EnumPermissaoUAU.Inclusao))
                If Not validaPerm.TemPermissao Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = validaPerm.MensValidacao
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = validadeAcomp.MensValidacao
                    Return resultadoExecucao
                End If
                'valida prazo do contrato vencido
                Dim resultado = objGerContrato.BloquearLancamentosEmContratosComPrazosVencidos(request.empresa_ativa, acompanhamentos.ListaAcomp(0).Contrato_aec)
                If resultado.Sucesso Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = "Acompanhamento de execução do contrato não pode ser realizado, pois prazo do contrato está vencido." & vbCrLf & vbCrLf
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = validadeAcomp.MensValidacao
                    Return resultadoExecucao
                End If

                Dim objacomps As New Talledex.UAU.Comp.AcompContrato.AcompanhamentosServicosUnidades
                Dim casadec_cont As Talledex.UAU.Comp.CasaDecimal
                Dim casadec_geral As Talledex.UAU.Comp.CasaDecimal
                Dim objBoletimMedicao As New BoletimMedicao
                ' The list overload of MontarDadosBoletimMedicao is used, with empresa_ativa as
                ' the company for the material links.
                objBoletimMedicao = MontarDadosBoletimMedicao(request.empresa_ativa, acompanhamentos.ListaAcomp(0).Contrato_aec, acompanhamentos)
                ' When the client omits a decimal setting, the contract value comes from the
                ' contract's Aplicacao configuration and the general value from the global decimal
                ' configuration.
                If request.casadec_cont Is Nothing Then
                    casadec_cont = New Talledex.UAU.Comp.CasaDecimal
                    casadec_cont = objGerContrBasico.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Aplicacao, request.empresa_ativa, request.acomp_exec_contrato.Contrato_aec)
                Else
                    casadec_cont = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.CasaDecimal)(request.casadec_cont)
                End If
                If request.casadec_geral Is Nothing Then
                    casadec_geral = New Talledex.UAU.Comp.CasaDecimal
                    casadec_geral = objconfig.ObterConfiguracaoDeCasasDecimais
                Else
                    casadec_geral = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.CasaDecimal)(request.casadec_geral)
                End If

                validadeAcomp = oGerAcompExecContrato.GravarListaDeAcompanhamentoDeExecucaoDeContrato(acompanhamentos, casadec_cont, casadec_geral, request.obra, request.mes_pl, False,
                    request.empresa_ativa, usuarioAutenticado, objacomps, objBoletimMedicao, False, True)
                ' The list save's validation result maps directly onto the returned
                ' ResultadoExecucao.
                resultadoExecucao.Sucesso = validadeAcomp.AcompValido
                resultadoExecucao.Mensagem = validadeAcomp.MensValidacao
                Return resultadoExecucao
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds every record whose contract item is of type 0 and whose tracked quantity is above zero,
    ''' passing 0 as the record code. If any were added, it loads the material links, computes their
    ''' balances and then drops zero-balance items. That order matters, because the removal depends
    ''' on balances calculated from the links.
    ''' </summary>
    Private Function MontarDadosBoletimMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal acompanhamentos As Acompanhamentos) As BoletimMedicao
        Dim objBoletimMed As New BoletimMedicao
        Dim objSqlsItemContr As New GerContratos
        Try
            objBoletimMed.InicializarListas()
            objBoletimMed.InicializarListaItensNaoAplicados()
            ' The temporary item table name is set before the RetornarTipoItemContrato lookups in
            ' the loop below.
            objSqlsItemContr.TabelaTempItensContrato = "ItensContrato"

            'Populando a listagem de itens a serem automediados, inicialmente...
            For Each oAcompanhamento As Talledex.UAU.Comp.AcompContrato.Acompanhamento In acompanhamentos.ListaAcomp
                ' Because And is used, the item type lookup runs for every record, including those
                ' with a quantity of zero.
                If objSqlsItemContr.RetornarTipoItemContrato(oAcompanhamento.Empresa_aec, oAcompanhamento.Contrato_aec, oAcompanhamento.Item_aec) = 0 And (oAcompanhamento.QtdeAcomp_aec > 0) Then
                    objBoletimMed.MontarListaItensServico(oAcompanhamento.Empresa_aec, oAcompanhamento.Contrato_aec, oAcompanhamento.Item_aec,
                                                          oAcompanhamento.Serv_aec, oAcompanhamento.DescrServico_aec, oAcompanhamento.QtdeAcomp_aec, 0)
                End If
            Next

            'Retirar desta coleção, todos os itens de objBoletimMed, que tenham saldo zerado...
            If objBoletimMed.CountListaItensServico > 0 Then
                objBoletimMed.MontarDadosVinculoItensMaterial(empresa, contrato)
                objBoletimMed.CalcularSaldoItensMatVinculado()
                objBoletimMed.RetirarItensListaComSaldoZerado()
            End If
            Return objBoletimMed
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Single-record version of the bulletin builder. It checks for a null quantity first with
    ''' AndAlso, so a null quantity skips the type lookup. It passes the record's own Cod_aec
    ''' instead of 0, and it uses the record's company and contract for the material links.
    ''' </summary>
    Private Function MontarDadosBoletimMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal acompanhamento As Talledex.UAU.Comp.AcompContrato.Acompanhamento) As BoletimMedicao
        Dim objBoletimMed As New BoletimMedicao
        Dim objGerContrBasico As New GerContratos
        Dim objSqlsItemContr As New GerContratos
        Try
            objBoletimMed.InicializarListas()
            objBoletimMed.InicializarListaItensNaoAplicados()
            objSqlsItemContr.TabelaTempItensContrato = "ItensContrato"
            If Not IsNothing(acompanhamento.QtdeAcomp_aec) AndAlso (objSqlsItemContr.RetornarTipoItemContrato(acompanhamento.Empresa_aec, acompanhamento.Contrato_aec, acompanhamento.Item_aec) = 0 And (acompanhamento.QtdeAcomp_aec > 0)) Then
                objBoletimMed.MontarListaItensServico(acompanhamento.Empresa_aec, acompanhamento.Contrato_aec, acompanhamento.Item_aec,
                                                          acompanhamento.Serv_aec, acompanhamento.DescrServico_aec, acompanhamento.QtdeAcomp_aec, acompanhamento.Cod_aec)
            End If
            'Retirar desta coleção, todos os itens de objBoletimMed, que tenham saldo zerado...
            If objBoletimMed.CountListaItensServico > 0 Then
                objBoletimMed.MontarDadosVinculoItensMaterial(acompanhamento.Empresa_aec, acompanhamento.Contrato_aec)
                objBoletimMed.CalcularSaldoItensMatVinculado()
                objBoletimMed.RetirarItensListaComSaldoZerado()
            End If

            Return objBoletimMed
        Catch ex As Exception
            Throw
        End Try
    End Function

    <Route("RetornarQtdeAcompanhadaDoItem")>
    Public Function RetornarQtdeAcompanhadaDoItem(ByVal request As RetornarQtdeAcompanhadaDoItemRequest) As IHttpActionResult
        Try
            Using objGerAcompanhamento As New GerAcompExecContrato
                ' Returns the tracked quantity for a service on a contract, narrowed by tracking
                ' code, item code, sequence and contract item, and rounded with the given number
                ' of decimal places.
                Return Ok(objGerAcompanhamento.ObterQtdeAcompanhada(request.empresa, request.numero_contrato, request.servico, request.codigo_acompanhamento, request.cod_item, request.sequencia, request.qtdecasa_dec, request.item_cont))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ObterQtdeDoItemDoContrato")>
    Public Function ObterQtdeDoItemDoContrato(ByVal request As RetornarQtdeAcompanhadaDoItemRequest) As IHttpActionResult
        Try
            Using objGerContrato As New GerContratos
                ' Shares the request model with RetornarQtdeAcompanhadaDoItem but uses only
                ' company, contract, service and contract item.
                Return Ok(objGerContrato.ObterQtdeDoItemDoContrato(request.empresa, request.numero_contrato, request.servico, request.item_cont))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ObterQtdeDaEstruturaDoContrato")>
    Public Function ObterQtdeDaEstruturaDoContrato(ByVal request As RetornarQtdeAcompanhadaDoItemRequest) As IHttpActionResult
        Try
            Using objGerContrato As New GerContratos
                ' Structure version of the previous action: cod_item and sequencia identify the
                ' structure line.
                Return Ok(objGerContrato.ObterQtdeDaEstruturaDoContrato(request.empresa, request.numero_contrato, request.servico, request.cod_item, request.sequencia, request.item_cont))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("VerificarSeUltimaMedicaoContrato")>
    Public Function VerificarSeUltimaMedicaoContrato(ByVal request As VerificarSeUltimaMedicaoContratoRequest) As IHttpActionResult
        Try
            Dim objGerMed As New GerMedicao
            ' Passes the company and contract to GerMedicao and returns its answer as is.
            Return Ok(objGerMed.VerificarSeUltimaMedicaoContrato(request.empresa, request.contrato))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("RetornarMaiorMedicaoAbertaPorContrato")>
    Public Function RetornarMaiorMedicaoAbertaPorContrato(ByVal request As RetornarMaiorMedicaoAbertaPorContratoRequest) As IHttpActionResult
        Try
            Dim objGerMed As New GerMedicao
            ' Returns what GerMedicao gives for the company and contract, with no conversion.
            Return Ok(objGerMed.RetornarMaiorMedicaoAbertaPorContrato(request.cod_empresa, request.cod_contrato))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("VerificarUnicidadeCSFPorAcompContrato")>
    Public Function VerificarUnicidadeCSFPorAcompContrato(ByVal request As VerificarUnicidadeCSFPorAcompContratoRequest) As IHttpActionResult
        Try
            Dim objGerMed As New GerMedicao
            ' cod_acomp is turned into a List before the call, so a null array fails here and
            ' becomes a server error.
            Return Ok(objGerMed.VerificarUnicidadeCSFPorAcompContrato(request.cod_empresa, request.cod_contrato, request.cod_acomp.ToList))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Copies the first table instead of moving it, because a DataTable already in one DataSet
    ''' cannot be added to another. The copy is renamed so clients find it by name. A DataSet with
    ''' no tables throws on Tables(0), and the exception is rethrown.
    ''' </summary>
    Private Function RetornaDataTable(ByVal Ds As DataSet, ByVal NomeTab As String) As DataTable
        Try
            RetornaDataTable = Ds.Tables(0).Copy
            RetornaDataTable.TableName = NomeTab
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rs is typed Object so any recordset can be passed. It is read into a new DataTable, and that
    ''' table is wrapped in a new one-table DataSet for the JSON and copy helpers.
    ''' </summary>
    Private Function RecordsetToDataSet(ByVal Rs As Object) As DataSet
        RecordsetToDataSet = New DataSet
        Dim Dt As New DataTable
        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Dt, Rs)
        RecordsetToDataSet.Tables.Add(Dt)
    End Function

    ''' <summary>
    ''' Turns the month array from RetornarMesesDaObra into a table named Meses with one column,
    ''' Mes, and one row per element. For an array with bounds 0 to 2, the loop adds three rows. A
    ''' Nothing array makes UBound throw, which is rethrown.
    ''' </summary>
    Private Function PeriodoObraPorTipo(ByVal empresa As Short, ByVal obra As String, ByVal tipoBuscaMeses As Talledex.UAU.Comp.EnumTipoBuscaMeses) As DataSet
        Try
            Dim dtPeriodo As New DataTable("Meses")
            Dim drwPeriodo As DataRow
            Dim dsPeriodo As New DataSet
            Dim I As Integer = 0
            Dim mes As Object()
            Using oGerObras As New GerObras
                mes = oGerObras.RetornarMesesDaObra(obra, empresa, tipoBuscaMeses)
            End Using

            ' A column added without a type is String, so each month value is stored as text.
            dtPeriodo.Columns.Add("Mes")
            While I <= UBound(mes)
                drwPeriodo = dtPeriodo.NewRow
                drwPeriodo("Mes") = mes(I)
                dtPeriodo.Rows.Add(drwPeriodo)
                I = I + 1
            End While

            dsPeriodo.Tables.Add(dtPeriodo)
            Return dsPeriodo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The parameters arrive as obra then company but are passed to ConsultarObraChave as company
    ''' then obra. The result's default view becomes a DataSet table named Obras.
    ''' </summary>
    Friend Function ConsultarObraPorChave(ByVal strObra As String, ByVal shEmpresa As Short) As DataSet
        Dim objObras As New GerObras
        Dim objConsultaObras As New Obras
        Try
            'Retorna Descirção da obra
            ConsultarObraPorChave = MetodosGerais.RetornaDataSet(objObras.ConsultarObraChave(shEmpresa, strObra).DefaultView, "Obras")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    <Route("ConsultarContratosAprovadosPorChave")>
    Public Function ConsultarContratosAprovadosPorChave(ByVal request As ConsultarContratosAprovadosPorChaveRequest) As IHttpActionResult
        Try
            Dim objGerContratos As New GerContratos
            ' The DataSet goes to Ok as is, so the default formatter serializes it, unlike the
            ' actions that use RetornaDataSetJson.
            Return Ok(RecordsetToDataSet(objGerContratos.ConsultarContratosAprovadosPorChave(request.empresaObra)))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


End Class
End Namespace
