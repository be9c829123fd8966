' Web API actions for prospects, covering dependents, additional personal data, relationship
' groups, follow-ups and follow-up comments. Each action creates a GerProspect (or GerPessoas)
' manager and forwards the request body's fields to it, either as arguments or copied into an Info
' entity. Write actions return an empty Ok. Checks return Ok wrapping the manager's value. Queries
' take the returned table's DefaultView, wrap it in a DataSet under a fixed table name, and
' serialize it with Utilitarios.RetornaDataSetJson. No state is kept between calls, and every
' action catches exceptions inside its Try and returns ResponseHandler.ServerError with an empty
' message.
Imports System.Web.Http
Imports UAU.Obras
Imports UAUApi.Models.Obras
Imports UAU.Suprimentos
Imports UAUApi.Models.Suprimentos
Imports UAU.Geral.AppService
Imports UAUApi.Models.Geral
Imports UAU.Vendas
Imports UAUApi.Models.Vendas
Imports Talledex.UAU.Comp
Imports UAU.Fiscal
Imports UAUApi.Models.Fiscal
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAUApi.Models
Imports UAU.Infra.WcfHelpers
Imports UAU.ChavePix.AppServices
Imports UAUApi.Models.ChavePix
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.ContratosVendas.AppServices
Imports UAUApi.Models.ContratosVendas
Imports UAU.DocumentosDigitais
Imports UAUApi.Models.Prospect
Imports UAUApi.Models.Talledex
Imports UAU.Geral.Info
Imports UAUApi.Models.Cobranca
Imports UAU.Cobranca.Info
Imports UAU.Interfaces.Infra
Imports System.ServiceModel

Namespace Prospect
    Partial Public Class ProspectController
        Inherits ApiController

#Region "Dependente"

        ''' <summary>
        ''' Builds a ProspectDependenteInfo field by field from prospectdependente_info and hands it
        ''' to the manager along with the atualizadependente_pessoas flag and the logged-in user.
        ''' The Using block disposes the manager whether the save succeeds or throws.
        ''' </summary>
        <Route("GravarDependenteProspect")>
        Public Function GravarDependenteProspect(<FromBody> request As GravarDependenteProspectRequest) As IHttpActionResult

            Try
                Using gerProspect As New GerProspect
                    Dim prospectDependente As New ProspectDependenteInfo

                    prospectDependente.NumPpt_Pdep = request.prospectdependente_info.numProspect
                    prospectDependente.NumPptDep_Pdep = request.prospectdependente_info.numDependente
                    ' A marriage date equal to Nothing is not assigned. Instead the column is
                    ' explicitly marked null, so the row carries a null rather than whatever value
                    ' the entity would otherwise hold for that property.
                    If request.prospectdependente_info.dataCasamento.Equals(Nothing) Then
                        prospectDependente.SetColumnNull(prospectDependente.ColumnNames.DataCasam_Pdep)
                    Else
                        prospectDependente.DataCasam_Pdep = request.prospectdependente_info.dataCasamento
                    End If
                    prospectDependente.Cartorio_Pdep = request.prospectdependente_info.cartorio
                    prospectDependente.UsrCad_Pdep = request.prospectdependente_info.usuarioCadastrou
                    prospectDependente.NumGPar_Pdep = request.prospectdependente_info.codGrauParentesco
                    prospectDependente.DataCad_Pdep = request.prospectdependente_info.dataCadastro

                    ' The entity goes to the manager exactly as mapped above.
                    ' VerificaCamposDependente is not applied to it here.
                    gerProspect.GravarDependenteProspect(prospectDependente, request.atualizadependente_pessoas, request.usuario_logado)
                End Using

                ' Reached only after the Using block has disposed the manager. The caller receives
                ' an empty success response.
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' Performs the same field mapping as GravarDependenteProspect and differs only in the
        ''' manager method it calls. A field added to one mapping has to be added to the other to
        ''' keep insert and update consistent.
        ''' </summary>
        <Route("AlterarDependenteProspect")>
        Public Function AlterarDependenteProspect(<FromBody> request As AlterarDependenteProspectRequest) As IHttpActionResult

            Try
                Using gerProspect As New GerProspect
                    Dim prospectDependente As New ProspectDependenteInfo

                    prospectDependente.NumPpt_Pdep = request.prospectdependente_info.numProspect
                    prospectDependente.NumPptDep_Pdep = request.prospectdependente_info.numDependente
                    ' Same null handling as on insert. A marriage date equal to Nothing marks the
                    ' column null instead of writing a value.
                    If request.prospectdependente_info.dataCasamento.Equals(Nothing) Then
                        prospectDependente.SetColumnNull(prospectDependente.ColumnNames.DataCasam_Pdep)
                    Else
                        prospectDependente.DataCasam_Pdep = request.prospectdependente_info.dataCasamento
                    End If
                    prospectDependente.Cartorio_Pdep = request.prospectdependente_info.cartorio
                    prospectDependente.UsrCad_Pdep = request.prospectdependente_info.usuarioCadastrou
                    prospectDependente.NumGPar_Pdep = request.prospectdependente_info.codGrauParentesco
                    prospectDependente.DataCad_Pdep = request.prospectdependente_info.dataCadastro

                    gerProspect.AlterarDependenteProspect(prospectDependente, request.atualizadependente_pessoas, request.usuario_logado)
                End Using

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' Returns inside the Using block. The manager is still disposed before the response
        ''' leaves, and the manager's answer is passed to Ok unchanged.
        ''' </summary>
        <Route("ExisteVinculoDependente")>
        Public Function ExisteVinculoDependente(<FromBody> request As ExisteVinculoDependenteRequest) As IHttpActionResult

            Try
                Using gerProspect As New GerProspect

                    Return Ok(gerProspect.ExisteVinculoDependente(request.cod_prospect, request.cod_dependente))

                End Using

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' Deletes by key alone, with no entity built. The degree of kinship, the atualizar_pessoas
        ''' flag and the user are forwarded together with the prospect and dependent numbers.
        ''' </summary>
        <Route("ExcluirDependenteProspect")>
        Public Function ExcluirDependenteProspect(<FromBody> request As ExcluirDependenteProspectRequest) As IHttpActionResult

            Try
                Using gerProspect As New GerProspect

                    gerProspect.ExcluirDependenteProspectPorChave(request.cod_prospect, request.cod_dependente, request.grau_parentesco, request.atualizar_pessoas, request.usuario_logado)

                End Using

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' Normalizes a dependent entity in place before use. An empty registry office becomes
        ''' Nothing, and a marriage date that is not a valid date, or equals DateTime.MinValue,
        ''' becomes Nothing.
        ''' </summary>
        Private Sub VerificaCamposDependente(prospectDependenteInfo As ProspectDependenteInfo)

            If String.IsNullOrEmpty(prospectDependenteInfo.Cartorio_Pdep) Then
                prospectDependenteInfo.Cartorio_Pdep = Nothing
            End If

            ' Or (not OrElse) evaluates both tests every time. A date that passes IsDate is still
            ' cleared when it equals DateTime.MinValue.
            If (Not IsDate(prospectDependenteInfo.DataCasam_Pdep)) Or DateTime.MinValue.Equals(prospectDependenteInfo.DataCasam_Pdep) Then
                prospectDependenteInfo.DataCasam_Pdep = Nothing
            End If

        End Sub
        ''' <summary>
        ''' Uses a GerPessoas manager despite the variable name. enumat_inat is forwarded as the
        ''' filter, and the rows come back under the table name "Profissoes".
        ''' </summary>
        <Route("ConsultarProfissoes")>
        Public Function ConsultarProfissoes(<FromBody> request As ConsultarProfissoesRequest) As IHttpActionResult

            Try
                Using gerProspect As New GerPessoas

                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(gerProspect.ConsultarProfissoes(request.enumat_inat).DefaultView, "Profissoes"))

                End Using

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' Takes no request body. The kinship list comes back as a DataSet table named
        ''' "Dependentes".
        ''' </summary>
        <Route("ConsultarGrauParentesco")>
        Public Function ConsultarGrauParentesco() As IHttpActionResult

            Try
                Using gerProspect As New GerProspect

                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(gerProspect.ConsultarGrauParentesco().DefaultView, "Dependentes"))

                End Using

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
#End Region

#Region "ProspectFis"

        ''' <summary>
        ''' Returns the additional data for cod_prospect as a DataSet table named "DadosAdicionais".
        ''' </summary>
        <Route("ConsultarDadosAdicionaisProspect")>
        Public Function ConsultarDadosAdicionaisProspect(<FromBody> request As ConsultarDadosAdicionaisProspectRequest) As IHttpActionResult

            Try
                Using gerProspect As New GerProspect
                    Dim prospectFis As New Talledex.UAU.Repositorio.ProspectFis

                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(gerProspect.ConsultarDadosAdicionaisProspect(request.cod_prospect).DefaultView, "DadosAdicionais"))

                End Using
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' The order of steps matters here. The entity is built from the request, then adjusted by
        ''' TrataPreenchimentoProspFis, then saved by GravarDadosAdicionais, so the save sees the
        ''' adjusted values on the same instance.
        ''' </summary>
        <Route("GravarDadosAdicionais")>
        Public Function GravarDadosAdicionais(<FromBody> request As GravarDadosAdicionaisRequest) As IHttpActionResult

            Try
                Using gerProspect As New GerProspect

                    ' GetValueOrDefault turns a missing numeroProspect into 0. For example, a
                    ' request with numeroProspect null builds the entity with prospect number 0.
                    Dim prospectFisInfo = PreencheDadosProspectFis(request.prospectfis_info, request.prospectfis_info.numeroProspect.GetValueOrDefault)
                    gerProspect.TrataPreenchimentoProspFis(prospectFisInfo)
                    gerProspect.GravarDadosAdicionais(prospectFisInfo, request.atualizar_pessoas, request.usuario_logado)

                End Using

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function
        ''' <summary>
        ''' The manager is created without a Using block, so it is not disposed here. The validation
        ''' result for cpf_cnpj under the given tipo is returned as-is inside Ok.
        ''' </summary>
        <Route("ValidaCPF_CNPJ")>
        Public Function ValidaCPF_CNPJ(<FromBody> request As ValidaCPF_CNPJRequest) As IHttpActionResult

            Try
                Dim gerProspect As New GerProspect

                Return Ok(gerProspect.ValidaCPF_CNPJ(request.cpf_cnpj, request.tipo))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' CType(Nothing, ProspectInfo) and CType(Nothing, ProspectFisInfo) give the two Nothing
        ''' arguments a declared type. This lets the compiler pick the overload taking those types.
        ''' The manager then works only from codigo_prospect.
        ''' </summary>
        <Route("GerenciarValidacoesCustomizadas")>
        Public Function GerenciarValidacoesCustomizadas(<FromBody> request As GerenciarValidacoesCustomizadasRequest) As IHttpActionResult

            Try
                Dim gerProspect As New GerProspect

                Return Ok(gerProspect.GerenciarValidacoesCustomizadas(request.codigo_prospect, CType(Nothing, ProspectInfo), CType(Nothing, ProspectFisInfo)))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

#End Region
#Region "ProspectGrupoRelacionamento"
        ''' <summary>
        ''' From here on, the manager is created before the Try block. An exception thrown while
        ''' constructing it is not turned into ServerError by this action's handler. The five key
        ''' values are forwarded in the order the request lists them.
        ''' </summary>
        <Route("ConsultarAcompanhamentoPorChaveOrdenadoPorNumero")>
        Public Function ConsultarAcompanhamentoPorChaveOrdenadoPorNumero(<FromBody> request As ConsultarAcompanhamentoPorChaveOrdenadoPorNumeroRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectAcomp

            Try
                ' The rows come back under the table name "ProspectAcomp", the same name used by
                ' the other follow-up queries. Clients can therefore read them the same way.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarAcompanhamentoPorChaveOrdenadoPorNumero(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc, request.num_acomp).DefaultView, "ProspectAcomp"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Filters groups by the combined empresa_obra value, the prospect and enum_visao. The rows
        ''' come back as "ProspectGrupoRelacionamento".
        ''' </summary>
        <Route("ConsultarGrupoDeRelacionamentoPorEmpresaObra")>
        Public Function ConsultarGrupoDeRelacionamentoPorEmpresaObra(<FromBody> request As ConsultarGrupoDeRelacionamentoPorEmpresaObraRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectGrupoRelacionamento

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarGrupoDeRelacionamentoPorEmpresaObra(request.empresa_obra, request.num_prosp, request.enum_visao).DefaultView, "ProspectGrupoRelacionamento"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        <Route("ConsultarGrupoDeRelacionamentoSemEmpresaObra")>
        Public Function ConsultarGrupoDeRelacionamentoSemEmpresaObra(<FromBody> request As ConsultarGrupoDeRelacionamentoSemEmpresaObraRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectGrupoRelacionamento

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarGrupoDeRelacionamentoSemEmpresaObra(request.num_prosp, request.todos, request.enum_visao).DefaultView, "ProspectGrupoRelacionamento"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Takes company and work as separate arguments instead of the combined empresa_obra used
        ''' by ConsultarGrupoDeRelacionamentoPorEmpresaObra.
        ''' </summary>
        <Route("ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra")>
        Public Function ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra(<FromBody> request As ConsultarGrupoDeRelacionamentoDeUmaEmpresaObraRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectGrupoRelacionamento

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra(request.num_prosp, request.empresa, request.obra, request.enum_visao).DefaultView, "ProspectGrupoRelacionamento"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Filters by prospect, group and prospect-group numbers only, without the relationship or
        ''' follow-up numbers. The rows come back as "ProspectAgrupRelacionamento".
        ''' </summary>
        <Route("ConsultarAgrupamentoPorProspGrupoRelacionamento")>
        Public Function ConsultarAgrupamentoPorProspGrupoRelacionamento(<FromBody> request As ConsultarAgrupamentoPorProspGrupoRelacionamentoRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectAgrupRelacionamento

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarAgrupamentoPorProspGrupoRelacionamento(request.num_prosp, request.num_grlc, request.num_pgr).DefaultView, "ProspectAgrupRelacionamento"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Same key as ConsultarAcompanhamentoPorChave minus num_acomp. All follow-ups under the
        ''' relationship are returned instead of one.
        ''' </summary>
        <Route("ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento")>
        Public Function ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento(<FromBody> request As ConsultarTodosAcompanhamentosPorProspGrupoRelacionamentoRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectAcomp

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc).DefaultView, "ProspectAcomp"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        <Route("ConsultarAcompanhamentoPorChave")>
        Public Function ConsultarAcompanhamentoPorChave(<FromBody> request As ConsultarAcompanhamentoPorChaveRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectAcomp

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarAcompanhamentoPorChave(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc, request.num_acomp).DefaultView, "ProspectAcomp"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Copies the full follow-up key, author, dates and observation into a ProspectAcompInfo.
        ''' obs_anterior, email_responavel and usr_antigo are not stored on the entity; they travel
        ''' as separate arguments to the manager.
        ''' </summary>
        <Route("GravarAcompanhamentoDoProspect")>
        Public Function GravarAcompanhamentoDoProspect(<FromBody> request As GravarAcompanhamentoDoProspectRequest) As IHttpActionResult
            Dim gerProspect As New GerProspect
            Dim prospectAcompInfo As New ProspectAcompInfo

            Try
                prospectAcompInfo.Num_ppa = request.num_acomp
                prospectAcompInfo.NumPgr_ppa = request.num_pgr
                prospectAcompInfo.NumGrlc_ppa = request.num_grlc
                prospectAcompInfo.NumRlc_ppa = request.num_rlc
                prospectAcompInfo.NumProsp_ppa = request.num_prosp
                prospectAcompInfo.UsrCad_ppa = request.usr_cad
                prospectAcompInfo.DataCad_ppa = request.data_cadastro
                prospectAcompInfo.DataAcomp_ppa = request.data_acomp
                prospectAcompInfo.Obs_ppa = request.obs_acomp

                gerProspect.GravarAcompanhamentoDoProspect(prospectAcompInfo, request.obs_anterior, request.email_responavel, request.usr_antigo)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Always answers with a 200 status carrying an EnumExcluiAcompanhamento value, so callers
        ''' must inspect the value to learn the outcome.
        ''' </summary>
        <Route("GerenciarExclusaoAcompanhamento")>
        Public Function GerenciarExclusaoAcompanhamento(<FromBody> request As GerenciarExclusaoAcompanhamentoRequest) As IHttpActionResult
            Dim appService As New GerProspect

            Try
                ' The closed-group check runs first and short-circuits. For example, if the group
                ' is closed, the result is GrupoFechado, the relationship is never checked and
                ' nothing is deleted.
                If appService.VerificarSeGrupoEstaFechado(request.num_prosp, request.num_grlc, request.num_pgr) Then Return Ok(EnumExcluiAcompanhamento.GrupoFechado)
                ' Reached only for an open group. A closed relationship returns
                ' RelacionamentoFechado, again without deleting anything.
                If appService.VerificarSeRelacionamentoEstaFechado(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc) Then Return Ok(EnumExcluiAcompanhamento.RelacionamentoFechado)

                ' Deletion runs only after both checks pass. The user code and the
                ' enviaremail_responsavel flag are passed through with the full five-part key.
                appService.GerenciarExclusaoAcompanhamento(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc, request.num_acomp, request.usr_cod, request.enviaremail_responsavel)

                ' Sent only when GerenciarExclusaoAcompanhamento returns without throwing. An
                ' exception there goes to ServerError instead.
                Return Ok(EnumExcluiAcompanhamento.AcompanhamentoExcluido)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Uses num_prospect, num_grupo and numgrupo_prospect rather than the
        ''' num_prosp/num_grlc/num_pgr names of the neighbouring actions. The rows come back under
        ''' the shorter table name "ProspGrupoRel".
        ''' </summary>
        <Route("ConsultarGrupoDeRelacionamentoDoProspect")>
        Public Function ConsultarGrupoDeRelacionamentoDoProspect(<FromBody> request As ConsultarGrupoDeRelacionamentoDoProspectRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectGrupoRelacionamento

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarGrupoDeRelacionamentoDoProspect(request.num_prospect, request.num_grupo, request.numgrupo_prospect).DefaultView, "ProspGrupoRel"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
#End Region
#Region "AgrupRelacionamento"

        ''' <summary>
        ''' Adds num_relacionamento to the group key. The result table name
        ''' "ProspAgrupRelacionamento" differs from "ProspectAgrupRelacionamento" used by
        ''' ConsultarAgrupamentoPorProspGrupoRelacionamento.
        ''' </summary>
        <Route("ConsultarAgrupRelacionamentoDoProspect")>
        Public Function ConsultarAgrupRelacionamentoDoProspect(<FromBody> request As ConsultarAgrupRelacionamentoDoProspectRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectAgrupRelacionamento

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarAgrupRelacionamentoDoProspect(request.num_prospect, request.num_grupo, request.numgrupo_prospect, request.num_relacionamento).DefaultView, "ProspAgrupRelacionamento"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

#End Region
#Region "ProspectComentAcomp"

        ''' <summary>
        ''' Returns the comments of one follow-up, identified by the full five-part key, as a
        ''' DataSet table named "ProspectComentAcomp".
        ''' </summary>
        <Route("ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData")>
        Public Function ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData(<FromBody> request As ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorDataRequest) As IHttpActionResult
            Dim appService As New GerProspect
            Dim infoEntity As New ProspectComentAcomp

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(appService.ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc, request.num_acomp).DefaultView, "ProspectComentAcomp"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Wraps the manager's answer for the five-part follow-up key in Ok without interpreting
        ''' it.
        ''' </summary>
        <Route("VerificaComentariosNoAcompanhamento")>
        Public Function VerificaComentariosNoAcompanhamento(<FromBody> request As VerificaComentariosNoAcompanhamentoRequest) As IHttpActionResult

            Dim gerProspect As New GerProspect

            Try
                Return Ok(gerProspect.VerificaComentariosNoAcompanhamento(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc, request.num_acomp))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Stores the comment text with the user under the five-part follow-up key. An empty Ok
        ''' confirms the manager returned without throwing.
        ''' </summary>
        <Route("GravarComentarioAcompanhamento")>
        Public Function GravarComentarioAcompanhamento(<FromBody> request As GravarComentarioAcompanhamentoRequest) As IHttpActionResult
            Dim gerProspect As New GerProspect

            Try
                gerProspect.GravarComentarioAcompanhamento(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc, request.num_acomp, request.comentario, request.usuario)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        ''' <summary>
        ''' Passes the follow-up key and login to the manager, which handles the internal and
        ''' external email for the follow-up's comments. Any failure during that call becomes a
        ''' ServerError response.
        ''' </summary>
        <Route("EnviarEmailInternoExternoComentAcomp")>
        Public Function EnviarEmailInternoExternoComentAcomp(<FromBody> request As EnviarEmailInternoExternoComentAcompRequest) As IHttpActionResult
            Dim gerProspect As New GerProspect

            Try
                gerProspect.EnviarEmailInternoExternoComentAcomp(request.num_prosp, request.num_grlc, request.num_pgr, request.num_rlc, request.num_acomp, request.login)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

#End Region

    End Class

End Namespace
