' Web API actions for leads (prospects) that turn request data into repository info objects or
' plain arguments and pass them to the GerProspect, GerAtendimento or GerProspectImpDados business
' classes. The main work of each action runs inside Try/Catch, where any exception becomes
' ResponseHandler.ServerError; validation messages become BadRequest, and success is Ok, sometimes
' with a payload. GravarProspect has the longest path. It maps each part of the request through
' the PreencheDados helpers, validates the lead and then its dependants, adjusts two infos, saves,
' and only then writes the dependants using the saved lead number. Empty dates are recognised by
' comparing against Date.MinValue and a midnight literal, and are stored as null or replaced with
' a default.
Imports System.Net
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Prospects.ImportacaoProspect
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.CustomFilters
Imports UAUApi.Models.Prospect

Namespace Prospect
Partial Public Class ProspectController
    Inherits System.Web.Http.ApiController

#Region "API - UAUMOBILE"

    ''' <summary>
    ''' Passes the request fields straight to GerProspect, with an empty string as the last
    ''' argument, and answers 200 with no body when the call returns.
    ''' </summary>
    <System.Web.Http.Route("EnviarEmailResponsavelProspect")>
    Function EnviarEmailResponsavelProspect(request As EnviarEmailResponsavelProspectRequest) As IHttpActionResult
        Dim GerProspect As New GerProspect

        Try
            GerProspect.EnviarEmailResponsavelProspect(request.acao, request.num_ppt, request.num_ppa, request.num_grlc_ppa, request.num_pgr_ppa, request.num_rlc_ppa, request.usr_login, "")
        Catch ex As Exception
            ' Any exception from the send, including one caused by a Nothing request, is answered
            ' as a server error.
            Return ResponseHandler.ServerError(ex, "")
        End Try
        Return Me.Ok()
    End Function

#Region "AGRUPAMENTO PROSPECT"

    ''' <summary>
    ''' Saves one group link per number in intnumgrupo_relac, each with the same lead, user,
    ''' company, work and dates. An empty list saves nothing and still answers 200. The saves run
    ''' one call at a time, so an exception on a later group is raised after the earlier calls have
    ''' already been made.
    ''' </summary>
    <System.Web.Http.Route("GerenciarGravacaoGrupoRelacionamentoDoProspect")>
    Function GerenciarGravacaoGrupoRelacionamentoDoProspect(request As GerenciarGravacaoGrupoRelacionamentoDoProspectRequest) As IHttpActionResult
        Dim Repositorio As ProspectGrupoRelacionamentoInfo
        Try
            Using Ger As New GerProspect
                For Each numgrupo In request.intnumgrupo_relac

                    Repositorio = New ProspectGrupoRelacionamentoInfo
                    Repositorio.NumGrlc_pgr = numgrupo
                    Repositorio.NumProsp_pgr = request.num_prospect
                    Repositorio.UsrCad_pgr = request.usr_logado
                    ' Num_pgr is set only for a nonzero number, and the same number is applied to
                    ' every group in the loop. With zero the column keeps the info's default.
                    If Not request.numgruporelac_prosp.Equals(0) Then
                        Repositorio.Num_pgr = request.numgruporelac_prosp
                    End If
                    ' Date.MinValue, which is what an omitted date binds to, and the value CDate
                    ' makes of the midnight literal both mean "no end date" and are stored as
                    ' null.
                    If request.data_fim.Equals(Date.MinValue) OrElse request.data_fim = CDate("#12:00:00 AM#") Then
                        Repositorio.SetColumnNull(Repositorio.ColumnNames.DataFim_pgr)
                    Else
                        Repositorio.DataFim_pgr = request.data_fim
                    End If
                    ' Company 0 means none and is stored as null rather than as zero.
                    If request.empresa = 0 Then
                        Repositorio.SetColumnNull(Repositorio.ColumnNames.Empresa_pgr)
                    Else
                        Repositorio.Empresa_pgr = request.empresa
                    End If
                    ' An empty work code is stored as null. A Nothing obra makes Equals throw, and
                    ' the Catch then answers with a server error.
                    If request.obra.Equals(String.Empty) Then
                        Repositorio.SetColumnNull(Repositorio.ColumnNames.Obra_pgr)
                    Else
                        Repositorio.Obra_pgr = request.obra
                    End If
                    ' Unlike the end date, a missing registration date is not stored as null. It
                    ' is replaced with Date.Today, which has a zero time part.
                    If request.data_cad.Equals(Date.MinValue) OrElse request.data_cad = CDate("#12:00:00 AM#") Then
                        Repositorio.DataCad_pgr = Date.Today
                    Else
                        Repositorio.DataCad_pgr = request.data_cad
                    End If

                    ' Called once per group inside the same GerProspect scope, which is disposed
                    ' when the loop ends or throws.
                    Ger.GerenciarGravacaoGrupoRelacionamentoDoProspect(Repositorio)
                Next
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
        Return Me.Ok()
    End Function
    ''' <summary>
    ''' Takes the same five request fields as the other removal endpoint, but calls
    ''' GerenciarExclusaoGrupoRelacionamento where that one calls GerenciarExclusaoRelacionamento.
    ''' </summary>
    <System.Web.Http.Route("GerenciarExclusaoGrupoRelacionamentoDoProspect")>
    Function GerenciarExclusaoGrupoRelacionamentoDoProspect(request As GerenciarExclusaoGrupoRelacionamentoDoProspectRequest) As IHttpActionResult
        Try
            Using GerProspect As New GerProspect
                GerProspect.GerenciarExclusaoGrupoRelacionamento(request.num_prosp, request.numgrupo_relac, request.numgruporelac_prosp, request.num_relac, request.num_acomp)
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
        Return Me.Ok()
    End Function
    ''' <summary>
    ''' Builds a single ProspectAgrupRelacionamentoInfo from the request and passes it to one update
    ''' call.
    ''' </summary>
    <System.Web.Http.Route("AlterarAgrupRelacionamentoDoProspect")>
    Function AlterarAgrupRelacionamentoDoProspect(request As AlterarAgrupRelacionamentoDoProspectRequest) As IHttpActionResult
        Dim AgrupRelac As New ProspectAgrupRelacionamentoInfo
        Try
            Using GerProspect As New GerProspect
                AgrupRelac.NumProsp_par = request.num_prosp
                AgrupRelac.NumGrlc_par = request.num_grlc
                AgrupRelac.NumPgr_par = request.num_pgr
                AgrupRelac.NumRlc_par = request.num_rlc
                ' Registration date and user are copied exactly as sent, with no default. Only the
                ' forecast and end dates go through the empty-date check.
                AgrupRelac.DataCad_par = request.data_cadastro
                AgrupRelac.UsrCad_par = request.usuario
                AgrupRelac.Tipo_par = request.tipo
                ' Same empty-date rule as the group save: MinValue or the midnight literal becomes
                ' a null column.
                If request.data_prev.Equals(Date.MinValue) OrElse request.data_prev = CDate("#12:00:00 AM#") Then
                    AgrupRelac.SetColumnNull(AgrupRelac.ColumnNames.DataPrev_par)
                Else
                    AgrupRelac.DataPrev_par = request.data_prev
                End If
                If request.data_fim.Equals(Date.MinValue) OrElse request.data_fim = CDate("#12:00:00 AM#") Then
                    AgrupRelac.SetColumnNull(AgrupRelac.ColumnNames.DataFim_par)
                Else
                    AgrupRelac.DataFim_par = request.data_fim
                End If
                GerProspect.AlterarAgrupRelacionamentoDoProspect(AgrupRelac)
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
        Return Me.Ok()
    End Function
    ''' <summary>
    ''' Returns the matching rows as JSON by turning the repository's DefaultView into a DataSet
    ''' with MetodosGerais.RetornaDataSet and then serialising it. The Return inside Using still
    ''' disposes GerProspect.
    ''' </summary>
    <System.Web.Http.Route("ConsultarAgrupRelacionamentoDoProspectSemDataFim")>
    Function ConsultarAgrupRelacionamentoDoProspectSemDataFim(request As ConsultarAgrupRelacionamentoDoProspectSemDataFimRequest) As IHttpActionResult
        Dim AgrupRelac As New ProspectAgrupRelacionamento
        Try
            Using GerProspect As New GerProspect
                AgrupRelac = GerProspect.ConsultarAgrupRelacionamentoDoProspectSemDataFim(request.num_prosp, request.num_grlc, request.num_pgr)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(AgrupRelac.DefaultView, AgrupRelac.QuerySource))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
    <System.Web.Http.Route("GerenciarExclusaoAgrupRelacionamentoDoProspect")>
    Function GerenciarExclusaoAgrupRelacionamentoDoProspect(request As GerenciarExclusaoAgrupRelacionamentoDoProspectRequest) As IHttpActionResult
        Try
            Using GerProspect As New GerProspect
                GerProspect.GerenciarExclusaoRelacionamento(request.num_prosp, request.numgrupo_relac, request.numgruporelac_prosp, request.num_relac, request.num_acomp)
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
        Return Me.Ok()
    End Function
#End Region

    ''' <summary>
    ''' When the configuration query returns at least one row, GetInfoData supplies the info that
    ''' ConvertModelOrInfo maps into the API model, and that model is the body. With no rows the
    ''' answer is 200 with no body, which is how a missing configuration shows to the caller.
    ''' </summary>
    <System.Web.Http.Route("ConsultarConfiguracaoAtendimentoUAUWEB")>
    Function ConsultarConfiguracaoAtendimentoUAUWEB() As IHttpActionResult
        Try
            Dim GerAtendimento As New GerAtendimento
            Dim ConfigUAUWEB As New Talledex.UAU.Repositorio.ConfigAtendimentoUAUWEB
            ConfigUAUWEB = GerAtendimento.ConsultarConfiguracao
            If ConfigUAUWEB.RowCount > 0 Then
                Dim ConfigUAUWEBinfo As ConfigAtendimentoUAUWEBInfo = ConfigUAUWEB.GetInfoData
                Dim configurar As Models.Prospect.ConfigAtendimentoUAUWEB
                configurar = Utilitarios.ConvertModelOrInfo(Of Models.Prospect.ConfigAtendimentoUAUWEB)(ConfigUAUWEBinfo, Nothing)
                Return Me.Ok(Of Models.Prospect.ConfigAtendimentoUAUWEB)(configurar)
            End If
            Return Me.Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Passes the XML text in request.xml to the import and returns the import's result string as
    ''' the 200 body, whatever it reports.
    ''' </summary>
    <System.Web.Http.Route("ImportarProspect")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function ImportarProspect(request As ImportarProspectRequest) As IHttpActionResult

        Dim Prospect As New GerProspectImpDados
        Dim usuario As String = String.Empty
        Dim resultado As String = String.Empty

        ' The authenticated user is read before Try, so an exception here is not converted to
        ' ServerError by this method.
        usuario = AutenticadorHandler.UsuarioAutenticado

        Try
            'Chama o metodo de importação da Camada COMP passando em qual tipo foi enviada a informação
            'para na validação seja válida de acordo com seu tipo.
            resultado = Prospect.ImportarProspects(request.xml, GerProspectImpDados.OrigemChamada.Internet, usuario)
            Return Me.Ok(Of String)(resultado)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' Links a lead to a person record, creating one through migration unless the lead already
    ''' points to a person. Problems found before migration are reported in mensagemRetorno with a
    ''' 200 status.
    ''' </summary>
    <System.Web.Http.Route("MigrarProspectPessoa")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ProspectMigrarPessoa))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function MigrarProspectPessoa(request As MigrarProspectPessoaRequest) As IHttpActionResult
        Dim ProspectPessoa As New ProspectMigrarPessoa
        Dim Autenticado As String
        Dim MsgRetorno As String
        Dim ValidouDependentes As Boolean
        Dim numpessoa As Integer
        Dim Prospect As New Talledex.UAU.Repositorio.Prospect()


        Try
            Using GerProspect As New GerProspect()
                MsgRetorno = String.Empty

                Autenticado = AutenticadorHandler.UsuarioAutenticado

                Prospect = GerProspect.ConsultarProspectPorChave(request.numeroProspect)
                ' Without a lead row, the not-registered message is set. A row with CodPes_ppt
                ' copies that person number. In both cases migration is skipped below.
                If Not CType(Prospect.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    If Not IsDBNull(CType(Prospect.DefaultView, UAUADODB.RecordsetClass).Fields("CodPes_ppt").Value) Then ProspectPessoa.numeroPessoa = CInt(CType(Prospect.DefaultView, UAUADODB.RecordsetClass).Fields("CodPes_ppt").Value)
                Else
                    ProspectPessoa.mensagemRetorno = "O prospect " & request.numeroProspect & " não está cadastrado!"
                End If

                ' Migration runs only when both earlier checks left the model untouched. For
                ' example, lead 15 with CodPes_ppt 230 returns numeroPessoa 230 and an empty
                ' message, and no migration is attempted.
                If ProspectPessoa.mensagemRetorno = "" AndAlso ProspectPessoa.numeroPessoa = 0 Then


                    ' The returned number goes into numeroPessoa as is. MsgRetorno and
                    ' ValidouDependentes are read back after the call.
                    numpessoa = GerProspect.MigrarProspectPessoa(request.numeroProspect, Autenticado, True, True, MsgRetorno, ValidouDependentes)
                    ProspectPessoa.numeroPessoa = numpessoa
                    ' A message from the migration takes priority. Only when there is none is a
                    ' result of -1 turned into the duplicate CPF/CNPJ message, and the -1 still
                    ' stays in numeroPessoa.
                    If String.IsNullOrEmpty(MsgRetorno) Then
                        If numpessoa = -1 Then
                            ProspectPessoa.mensagemRetorno = "Há cliente cadastrado com este CPF/CNPJ !"
                        End If
                    Else
                        ProspectPessoa.mensagemRetorno = MsgRetorno
                    End If
                    ProspectPessoa.validouDependentes = ValidouDependentes
                End If
                Return Me.Ok(Of ProspectMigrarPessoa)(ProspectPessoa)
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' The order matters here: map every part, validate the lead, validate dependants, adjust, save
    ''' the lead, then save dependants. Each validation failure returns 400 before anything is
    ''' written.
    ''' </summary>
    <System.Web.Http.Route("GravarProspect")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function GravarProspect(request As GravarProspectRequest) As IHttpActionResult
        Try
            Dim Telefones As New Talledex.UAU.Repositorio.ProspectTel
            Dim InteresseProdutos As Talledex.UAU.Repositorio.ProspectInteresseProduto
            Dim InteresseBairros As Talledex.UAU.Repositorio.ProspectInteresseBairro
            Dim ProspectInfo As New Talledex.UAU.Repositorio.ProspectInfo
            Dim EnderecoCobranca As New Talledex.UAU.Repositorio.ProspectEnderecoInfo
            Dim EnderecoPrincipal As New Talledex.UAU.Repositorio.ProspectEnderecoInfo
            Dim EnderecoComercial As New Talledex.UAU.Repositorio.ProspectEnderecoInfo
            Dim ProspectFis As New Talledex.UAU.Repositorio.ProspectFisInfo
            Dim Interesse As Talledex.UAU.Repositorio.ProspectInteresseInfo
            Dim listaDependentes As New List(Of Talledex.UAU.Repositorio.ProspectDependenteInfo)
            Dim listaDocs As New List(Of Talledex.UAU.Repositorio.ProspectDocInfo)
            Dim semDependentes As Boolean = False
            Dim dadosProspect As New ConsultarDadosProspect

            ' A Nothing dependant list sets semDependentes and leaves listaDependentes as Nothing.
            ' An empty list keeps the new empty list with semDependentes False. The later checks
            ' combine semDependentes with Count, so neither case reaches the dependant steps.
            If IsNothing(request.prospectDependente) Then
                listaDependentes = Nothing
                semDependentes = True
            ElseIf request.prospectDependente.Count > 0 Then
                listaDependentes = AjustarDadosDeProstDependenteParaInfo(request.prospectDependente)
                semDependentes = False
            End If

            ' The login comes from the authenticated user, upper-cased and written back into
            ' request.login, replacing anything the client sent. Every later call uses this value.
            request.login = AutenticadorHandler.UsuarioAutenticado.ToUpper
            ProspectInfo = PreencheDadosProspect(request.prospect, request.login)
            ' These helpers all read request.prospect.numeroProspect, so a request without its
            ' prospect part throws and ends in the Catch.
            ProspectFis = PreencheDadosProspectFis(request.prospectFis, request.prospect.numeroProspect)
            EnderecoPrincipal = PreencheDadosProspectEnderecoPrincipal(request.prospectEnderecoPrincipal, request.prospect.numeroProspect)
            EnderecoCobranca = PreencheDadosProspectEnderecoCobranca(request.prospectEnderecoCobranca, request.prospect.numeroProspect)
            EnderecoComercial = PreencheDadosProspectEnderecoComercial(request.prospectEnderecoComercial, request.prospect)
            Interesse = PreencheDadosInteresseProspect(request.prospectInteresse, request.prospect.numeroProspect, request.login)
            InteresseProdutos = PreencheDadosInteresseProdutosProspect(request.prospectInteresseProdutos, request.prospect.numeroProspect, request.prospectInteresse)
            InteresseBairros = PreencheDadosInteresseBairrosProspesct(request.prospectInteresseBairros, request.prospect.numeroProspect, request.prospectInteresse)
            Telefones = PreencheDadosTelefonesProspect(request.prospectTelefones, request.prospect.numeroProspect)
            ' Documents are optional. Without them listaDocs stays an empty list, not Nothing.
            If Not IsNothing(request.prospectDoc) Then
                listaDocs = PreencheDadosProspectDoc(request.prospectDoc, request.prospect.numeroProspect)
            End If

            ' Cleared before the save because its value afterwards decides between 200 and 400.
            ' Text sent by the client would otherwise be read as a save failure.
            request.mensagemRetorno = String.Empty
            Dim GerProspect As New GerProspect
            Dim msgValidacao As String = String.Empty
            Dim msgDependentes As String = String.Empty

            ' Validation runs before any adjustment or save, so a non-empty message returns 400
            ' with nothing written.
            msgValidacao = GerProspect.ValidarGravarProspect(request.login, ProspectInfo, EnderecoCobranca, ProspectFis, EnderecoPrincipal, EnderecoComercial, Interesse, InteresseProdutos, InteresseBairros, request.permitirResponsavelSemEstrutura, listaDocs)
            If Not String.IsNullOrEmpty(msgValidacao) Then
                Return BadRequest(msgValidacao)
            End If

            ' AndAlso is required. When semDependentes is True, listaDependentes is Nothing, and
            ' Count would throw.
            If Not semDependentes AndAlso listaDependentes.Count > 0 Then
                msgDependentes = ValidaListaDeDepentendes(listaDependentes)
            End If
            If Not String.IsNullOrEmpty(msgDependentes) Then
                Return BadRequest(msgDependentes)
            End If

            ' Adjustments happen after validation, so validation sees the values as mapped from
            ' the request. The commercial address is adjusted from the lead info before the lead
            ' info itself is adjusted.
            EnderecoComercial = AjustaInformacoesProspectEnderecoComercialInfo(EnderecoComercial, ProspectInfo)
            ProspectInfo = AjustaInformacoesProspectInfo(ProspectInfo)

            ' The outcome is judged by request.mensagemRetorno as it stands after this call.
            GerProspect.GravarProspect(ProspectInfo, Telefones, ProspectFis, Interesse, InteresseProdutos, InteresseBairros, EnderecoPrincipal, EnderecoCobranca, EnderecoComercial, request.responsavel, request.login, request.buscouDePessoas, request.atualizarPessoas, request.mensagemRetorno, listaDocs)

            Dim retornoDependentes As String = String.Empty
            If Not semDependentes AndAlso listaDependentes.Count > 0 Then
                ' Dependants with no lead number get the saved lead's Num_ppt, but only when the
                ' save left no message.
                If String.IsNullOrEmpty(request.mensagemRetorno) Then
                    For Each dependente In listaDependentes
                        If dependente.NumPpt_Pdep = 0 Then
                            dependente.NumPpt_Pdep = ProspectInfo.Num_ppt
                        End If
                    Next
                End If
                ' The returned text describes dependant failures. An empty string means none were
                ' reported.
                retornoDependentes = PreencherDadosDeDependentes(listaDependentes, request.atualizarPessoas)
            End If

            ' Three outcomes: no messages gives 200 with the lead number as an integer, a
            ' dependant failure gives 200 with text, and a save message gives 400.
            If String.IsNullOrEmpty(request.mensagemRetorno) Then
                If String.IsNullOrEmpty(retornoDependentes) Then
                    Return Me.Ok(Of Integer)(ProspectInfo.Num_ppt)
                End If
                Dim mensagem As String = String.Empty
                ' For example, lead 42 with dependant text "X" produces "42 ", CRLF, " Falha na
                ' Lista de Dependentes:", CRLF, " X".
                mensagem = String.Format("{0} " & vbCrLf & " Falha na Lista de Dependentes:" & vbCrLf & " {1}", ProspectInfo.Num_ppt, retornoDependentes)
                Return Me.Ok(Of String)(mensagem)
            End If
            Return BadRequest(request.mensagemRetorno)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Maps each document model to a ProspectDocInfo for lead prospectNumero. Empty strings and
    ''' missing dates become null columns, and each row is stamped with the current time and the
    ''' authenticated user. An empty input gives an empty list; a Nothing list would throw in For
    ''' Each, which is why the caller checks for it first.
    ''' </summary>
    Private Function PreencheDadosProspectDoc(listaProspectDoc As List(Of Models.Prospect.ProspectDoc), prospectNumero As Integer) As List(Of ProspectDocInfo)
        Dim strUsuarioSistema As String = String.Empty
        ' Read once, so every document in one request carries the same user.
        strUsuarioSistema = AutenticadorHandler.UsuarioAutenticado

        Dim listaProspectDocRet As New List(Of ProspectDocInfo)
        Dim prospectDocInfoRet As ProspectDocInfo

        Dim ProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc
        Dim GerProspect As New GerProspect
        Try
            For Each Item In listaProspectDoc
                prospectDocInfoRet = New ProspectDocInfo
                With prospectDocInfoRet
                    If IsNothing(Item.numProspect) Then .SetColumnNull(.ColumnNames.Tipo_ppd) Else .NumPpt_ppd = prospectNumero
                    ' tipoProspect.Value throws InvalidOperationException when the type is
                    ' missing, so each document must carry one.
                    .Tipo_ppd = Item.tipoProspect.Value
                    .Registro_ppd = Item.registro
                    If String.IsNullOrEmpty(Item.orgaoEmissor) Then .SetColumnNull(.ColumnNames.OrgaoEmissor_ppd) Else .OrgaoEmissor_ppd = Item.orgaoEmissor
                    If String.IsNullOrEmpty(Item.codigoNacao) Then .SetColumnNull(.ColumnNames.CodNacao_ppd) Else .CodNacao_ppd = Item.codigoNacao
                    If String.IsNullOrEmpty(Item.UF) Then .SetColumnNull(.ColumnNames.UfDoc_ppd) Else .UfDoc_ppd = Item.UF
                    ' Both date columns are nullable here. A missing Nullable date becomes a null
                    ' column, not MinValue.
                    If IsNothing(Item.dataCadastro) Then .SetColumnNull(.ColumnNames.DataDoc_ppd) Else .DataDoc_ppd = Item.dataCadastro.Value
                    If IsNothing(Item.dataValidade) Then .SetColumnNull(.ColumnNames.DataValidade_ppd) Else .DataValidade_ppd = Item.dataValidade.Value
                    ' DataAlt_ppd and UsrAlt_ppd are always overwritten, whatever the client sent
                    ' for them.
                    .DataAlt_ppd = Date.Now
                    .UsrAlt_ppd = strUsuarioSistema

                    listaProspectDocRet.Add(prospectDocInfoRet)
                End With
            Next
            Return listaProspectDocRet
        Catch ex As Exception
            ' Throw with no argument rethrows with the original stack trace, so the failure
            ' reaches GravarProspect's Catch unchanged.
            Throw
        End Try
    End Function

End Class
End Namespace
