' Exposes the HTTP endpoints for delinquency recovery: general stages and their notes, recoveries
' of overdue installments, and the stages and notes attached to each recovery. Every action
' creates its own GerInadimplenciaRecuperacao, so no state is kept between requests. Write actions
' copy request fields onto a repository info entity, stamp the authenticated user, and hand the
' entity to the component. Read actions turn the component's result, usually its DefaultView cast
' to an ADODB Recordset, into a DataSet and return it as JSON. Most actions turn any exception
' into ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Net.Http
Imports UAUADODB
Imports UAUApi.Models.InadimplenciaRecuperacao
Imports Dradevio.Utils

Namespace InadimplenciaRecuperacao

    ''' <summary>
    ''' Each action's Route is appended to this prefix, so with version 1 the GravarEtapa action
    ''' answers at api/v1/InadimplenciaRecuperacao/GravarEtapa.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/InadimplenciaRecuperacao")>
    Public Class InadimplenciaRecuperacaoController
        Inherits ApiController

        ''' <summary>
        ''' Cadastra nova etapa geral.
        ''' </summary>
        <Route("GravarEtapa")>
        Public Function GravarEtapa(request As GravarEtapaRequest) As IHttpActionResult

            ' Any exception from the mapping or from the component is caught below and returned as
            ' a server error, not a success.
            Try

                ' The info entity holds the row to be saved and the component persists it, so each
                ' call builds a fresh pair and nothing is shared with other requests.
                Dim info = New InadimpEtapaGeralInfo()
                Dim comp = New GerInadimplenciaRecuperacao()

                ' The stage number comes from the caller, so the caller decides which general
                ' stage this call writes.
                info.Num_ieg = request.numero_etapa
                info.DiasAtraso_ieg = request.dias_atraso

                info.TituloEtapa_ieg = request.titulo_etapa
                info.Descr_ieg = request.desc_etapa

                ' The creating user comes from the authenticated identity, not from the request
                ' body, so a client cannot record another user as the author.
                info.UsrCad_ieg = AutenticadorHandler.UsuarioAutenticado()

                ' A date left at its default value counts as not supplied, and today's date
                ' (without a time part) is stored instead.
                If request.data_cadastro.Equals(DateTime.MinValue) OrElse request.data_cadastro = "#12:00:00 AM#" Then
                    info.DataCad_ieg = DateTime.Today
                Else
                    info.DataCad_ieg = request.data_cadastro
                End If

                ' The active/inactive flag is copied as sent, without a check or a default.
                info.AtInat_ieg = request.ativo_inativo

                ' Ok() is only reached if this call does not throw; a failed save goes to the
                ' Catch.
                comp.GravarEtapa(info)

                Return Ok()

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Exclui uma etapa geral.
        ''' </summary>
        <Route("ExcluirEtapa")>
        Public Function ExcluirEtapa(request As ExcluirEtapaRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao()
                ' The component's TipoExcluirEtapa value is returned as the response body, so the
                ' client reads the outcome of the deletion from it.
                Return Ok(Of GerInadimplenciaRecuperacao.TipoExcluirEtapa)(comp.ExcluirEtapa(request.numero_etapa))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar etapa geral por código.
        ''' </summary>
        <Route("ConsultarEtapaPorCodigo")>
        Public Function ConsultarEtapaPorCodigo(request As ConsultarEtapaPorCodigoRequest) As IHttpActionResult

            Try

                ' The component returns an entity whose DefaultView is the underlying recordset;
                ' it is converted to a DataSet on the next line.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarEtapaPorCodigo(request.codigo_etapa)

                ' DirectCast throws InvalidCastException if the view is not a Recordset, and the
                ' Catch turns that into a server error.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar todas as etapas geral.
        ''' </summary>
        <Route("ConsultarEtapas")>
        Public Function ConsultarEtapas(request As ConsultarEtapasRequest) As IHttpActionResult

            Try

                ' The ativo_inativo value is handed to the component as given, which chooses which
                ' stages to list.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarEtapas(request.ativo_inativo)

                ' TryCast is used here instead of DirectCast, so a view that is not a Recordset
                ' passes Nothing to RetornaDataSet and does not throw at the cast.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(TryCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Grava uma observação de uma etapa geral.
        ''' </summary>
        <Route("GravarObservacaoEtapa")>
        Public Function GravarObservacaoEtapa(request As GravarObservacaoEtapaRequest) As IHttpActionResult

            Try
                ' The note is identified by its own number plus the number of the general stage it
                ' belongs to.
                Dim info = New InadimpEtapaGeralObsInfo()
                Dim comp = New GerInadimplenciaRecuperacao()

                info.Num_igo = request.numero_obs
                info.NumIeg_igo = request.numero_etapa

                info.Obs_igo = request.obs_etapa

                ' As with stages, the note's author is always the authenticated user.
                info.UsrCad_igo = AutenticadorHandler.UsuarioAutenticado()

                ' Same default as for stages: a date left at its default is replaced by today's
                ' date.
                If request.data_cadastro.Equals(DateTime.MinValue) OrElse request.data_cadastro = "#12:00:00 AM#" Then
                    info.DataCad_igo = DateTime.Today
                Else
                    info.DataCad_igo = request.data_cadastro
                End If

                ' Ok() only follows a save that did not throw.
                comp.GravarObservacaoEtapa(info)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try
        End Function

        ''' <summary>
        ''' Exclui uma observação de uma etapa geral.
        ''' </summary>
        <Route("ExcluirObservacaoEtapa")>
        Public Function ExcluirObservacaoEtapa(request As ExcluirObservacaoEtapaRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao()
                ' Both key parts, note number and stage number, are needed to find the note; the
                ' Boolean result is returned to the client as is.
                Return Ok(Of Boolean)(comp.ExcluirObservacaoEtapa(request.num_igo, request.num_ieg_igo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar uma observação de uma etapa geral por CP.
        ''' </summary>
        <Route("ConsultarObservacaoEtapaPorChavePrimaria")>
        Public Function ConsultarObservacaoEtapaPorChavePrimaria(request As ConsultarObservacaoEtapaPorChavePrimariaRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao()
                ' The lookup uses the same two-part key as the delete.
                Dim tabela = comp.ConsultarObservacaoEtapaPorChavePrimaria(request.num_igo, request.num_ieg_igo)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar todas as observações de todas as etapas geral.
        ''' </summary>
        <Route("ConsultarObservacoes")>
        Public Function ConsultarObservacoes() As IHttpActionResult

            Try
                ' No request object is taken, so this returns every note of every general stage.
                Dim comp = New GerInadimplenciaRecuperacao
                Dim data = comp.ConsultarObservacoes()

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(data.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try
        End Function

        ''' <summary>
        ''' Consultar todas as observações de uma etapa geral.
        ''' </summary>
        <Route("ConsultarObservacoesPorEtapa")>
        Public Function ConsultarObservacoesPorEtapa(request As ConsultarObservacoesPorEtapaRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao()
                ' Only the stage code filters the notes.
                Dim data = comp.ConsultarObservacoesPorEtapa(request.cod_etapa)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(data.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try
        End Function

        ''' <summary>
        ''' Criar uma nova recuperação.
        ''' </summary>
        <Route("InseriParcelaInadimplente")>
        Public Function InseriParcelaInadimplente(request As InseriParcelaInadimplenteRequest) As IHttpActionResult

            ' Without a Try block, an exception from the component is not turned into
            ' ResponseHandler.ServerError here and goes to Web API's own error handling.
            Dim comp = New GerInadimplenciaRecuperacao

            ' The new recovery is created for the given company, work and sale, with the
            ' authenticated user and today's date; the Integer from the component is returned to
            ' the client.
            Return Ok(Of Integer)(comp.InseriParcelaInadimplente(request.empresa, request.obra,
                                                                    request.venda, AutenticadorHandler.UsuarioAutenticado, DateTime.Today))
        End Function

        ''' <summary>
        ''' Consultar uma recuperação.
        ''' </summary>
        <Route("ConsultarParcelaInadimplente")>
        Public Function ConsultarParcelaInadimplente(request As ConsultarParcelaInadimplenteRequest) As IHttpActionResult

            Dim comp = New GerInadimplenciaRecuperacao
            ' Today's date is passed as the reference date, so the same request can give different
            ' results on different days; this action also has no Try block.
            Dim table = comp.ConsultarParcelaInadimplente(request.empresa, request.obra, request.venda, DateTime.Today)

            ' This component result is passed straight to RetornaDataSet, with no DefaultView cast
            ' as in most other reads.
            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(table))
        End Function


        ''' <summary>
        ''' Ativar/Desativar uma recuperacao.
        ''' </summary>
        <Route("AlterarStatusRecuperacao")>
        Public Function AlterarStatusRecuperacao(request As AlterarStatusRecuperacaoRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao()
                ' The recovery code and the requested status go to the component, and the client
                ' gets an empty Ok once the update returns without throwing.
                comp.AlterarStatusRecuperacao(request.codigo_recup, request.status)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try
        End Function

        ''' <summary>
        ''' Consultar uma recuperação por CP.
        ''' </summary>
        <Route("ConsultarRecuperacao")>
        Public Function ConsultarRecuperacao(request As ConsultarRecuperacaoRequest) As IHttpActionResult

            Try

                ' Both the recovery code and the status are passed, so the status also affects
                ' which rows come back.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarRecuperacao(request.codigo_recup, request.status)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(TryCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Pesquisa Parcela Inadimplente Usando as Seleções do Movimento de Análise de Crédito(grid).
        ''' </summary>
        <Route("ConsultarGridRecuperacao")>
        Public Function ConsultarGridRecuperacao(request As ConsultarGridRecuperacaoRequest) As IHttpActionResult

            Try

                ' The authenticated user and the usuario_responsavel from the request are passed
                ' separately, so the grid can be filtered by a responsible user other than the
                ' caller.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarGridRecuperacao(request.listaemp_obr,
                                                                                        request.listade_status, AutenticadorHandler.UsuarioAutenticado(), request.usuario_responsavel)

                ' As in ConsultarParcelaInadimplente, the result goes straight to RetornaDataSet
                ' with no cast.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(tabela))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Valida se existe Parcela em ContasReceber para empresa, obra, venda e parcela.
        ''' </summary>
        <Route("ValidarParcelaEmContasReceber")>
        Public Function ValidarParcelaEmContasReceber(request As ValidarParcelaEmContasReceberRequest) As IHttpActionResult

            Try

                Dim comp = New GerInadimplenciaRecuperacao()
                ' The Boolean from the component becomes the response body.
                Return Ok(Of Boolean)(comp.ValidarParcelaEmContasReceber(request.codigo_recup))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar responsáveis por recuperacao.
        ''' </summary>
        <Route("ConsultarResponsaveis")>
        Public Function ConsultarResponsaveis(request As ConsultarResponsaveisRequest) As IHttpActionResult

            Try

                ' The component is searched by the nome_responsavel text from the request.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarResponsaveis(request.nome_responsavel)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar Etapas Geral Ativas e Utilizadas em Recuperação.
        ''' </summary>
        <Route("EtapasGeraisAtivasEUtilizadas")>
        Public Function EtapasGeraisAtivasEUtilizadas(request As EtapasGeraisAtivasEUtilizadasRequest) As IHttpActionResult

            Try

                ' The listaemp_obr list from the request is the only filter, the same field the
                ' grid query uses.
                Dim tabela = New GerInadimplenciaRecuperacao().EtapasGeraisAtivasEUtilizadas(request.listaemp_obr)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(tabela))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Gravar uma Etapa(Inadimp_Etapa), não sendo o Ultimo Cod Inadimp_Etapa Inativo,
        ''' caso contrario Ativa.
        ''' </summary>
        <Route("GravarInadimpEtapa")>
        Public Function GravarInadimpEtapa(request As GravarInadimpEtapaRequest) As IHttpActionResult

            Try

                ' The type is written with its full namespace to select the repository's
                ' InadimpEtapaInfo.
                Dim info = New Talledex.UAU.Repositorio.InadimpEtapaInfo
                Dim comp = New GerInadimplenciaRecuperacao

                ' NumIep_ine is set from the recovery code, Num_ine from the recovery's own stage
                ' number, and NumIeg_ine from the general stage this step is based on.
                info.NumIep_ine = request.codigo_recup
                info.Num_ine = request.codigoetapa_recup
                info.NumIeg_ine = request.codigoetapa_geral

                ' An unset start date becomes today's date.
                If request.data_inicio.Equals(DateTime.MinValue) OrElse request.data_inicio = DateTime.MinValue Then
                    info.DataInicio_ine = DateTime.Today

                Else
                    info.DataInicio_ine = request.data_inicio
                End If

                ' The end date is stored as NULL when unset or when ativo_inativo is 0; for
                ' example, ativo_inativo 0 with an end date sent still saves NULL, and only a
                ' non-zero flag keeps the date sent.
                If request.data_fim.Equals(DateTime.MinValue) OrElse
                    request.data_fim = DateTime.MinValue OrElse request.ativo_inativo = 0 Then

                    ' SetColumnNull writes a database NULL rather than a default DateTime value.
                    info.SetColumnNull(info.ColumnNames.DataFim_ine)
                Else
                    info.DataFim_ine = request.data_fim
                End If

                info.AtInat_ine = request.ativo_inativo
                ' The registering user is always the caller, while the responsible user is
                ' whatever the request names.
                info.UsrCad_ine = AutenticadorHandler.UsuarioAutenticado()
                info.UsrResp_ine = request.usuario_responsavel

                ' This matches the end-date rule: with ativo_inativo 0 the finishing user is NULL,
                ' and with any other value the caller is recorded as the one who finished the
                ' stage.
                If request.ativo_inativo = 0 Then
                    info.SetColumnNull(info.ColumnNames.UsrFinalizou_ine)

                Else
                    info.UsrFinalizou_ine = AutenticadorHandler.UsuarioAutenticado()

                End If

                ' When no description is sent, the general stage's own description is copied, so a
                ' stage saved without text still gets the text of its template.
                If String.IsNullOrEmpty(request.descricao) Then
                    Dim data = New Talledex.UAU.Repositorio.InadimpEtapaGeral
                    ' The general stage is looked up with codigoetapa_geral, the same code stored
                    ' in NumIeg_ine above.
                    data = comp.ConsultarEtapaPorCodigo(request.codigoetapa_geral)
                    ' The entity is cast to BusinessEntity to reach DefaultView, and Descr_ieg is
                    ' read from the recordset's current row.
                    info.Descr_ine = DirectCast(DirectCast(data, Talledex.UAU.DAL.BusinessEntity).DefaultView, RecordsetClass).Fields("Descr_ieg").Value

                Else
                    info.Descr_ine = request.descricao

                End If

                info.Pendente_ine = request.pendente

                ' The Integer from the component is sent back as the response body.
                Return Ok(Of Integer)(comp.GravarInadimpEtapa(info))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar InadimpEtapa por Codigo Etapa e Codigo Recup.
        ''' </summary>
        <Route("ConsultarInadimpEtapa")>
        Public Function ConsultarInadimpEtapa(request As ConsultarInadimpEtapaRequest) As IHttpActionResult

            Try
                ' Both the stage code and the recovery code are needed, since stage numbers are
                ' kept for each recovery.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarInadimpEtapa(request.codigo_etapa, request.codigo_recup)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consutar as Etapas de uma determinada Recuperação no Grid.
        ''' </summary>
        <Route("ConsultarGridInadimpEtapasPorRecuperacao")>
        Public Function ConsultarGridInadimpEtapasPorRecuperacao(request As ConsultarGridInadimpEtapasPorRecuperacaoRequest) As IHttpActionResult

            Try
                ' The ativo_inativo filter is passed through; as in ConsultarEtapas, TryCast keeps
                ' the cast from throwing.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarGridInadimpEtapasPorRecuperacao(request.codigo_recup, request.ativo_inativo)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(TryCast(tabela.DefaultView, Recordset)))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consutar as Etapas de uma determinada Recuperação.
        ''' </summary>
        <Route("ConsultarInadimpEtapasPorRecuperacao")>
        Public Function ConsultarInadimpEtapasPorRecuperacao(request As ConsultarInadimpEtapasPorRecuperacaoRequest) As IHttpActionResult

            Try
                ' Only the recovery code is used, so every stage of that recovery is returned,
                ' whatever its status.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarInadimpEtapasPorRecuperacao(request.codigo_recup)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Verificar se ja Existe uma Etapa Ativa para Recuperação.
        ''' </summary>
        <Route("ConsultarInadimpEtapaAtivaPorRecuperacao")>
        Public Function ConsultarInadimpEtapaAtivaPorRecuperacao(request As ConsultarInadimpEtapaAtivaPorRecuperacaoRequest) As IHttpActionResult

            Try
                ' The rows returned show whether the recovery already has an active stage; an
                ' empty result means none was found.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarInadimpEtapaAtivaPorRecuperacao(request.codigo_recup)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Valida se Existe Observações para a Etapa da Recuperação.
        ''' Caso Contario, Exclui a Etapa.
        ''' </summary>
        <Route("ExcluirInadimpEtapa")>
        Public Function ExcluirInadimpEtapa(request As ExcluirInadimpEtapaRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao()
                ' The Boolean from the component is returned as is; the client reads it to learn
                ' the outcome of the deletion.
                Return Ok(Of Boolean)(comp.ExcluirInadimpEtapa(request.codigo_etapa, request.codigo_recup))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Conclui a Unica Etapa Ativa da Recuperação para Incluir uma Nova Etapa.
        ''' </summary>
        <Route("ConcluirEtapaAtiva")>
        Public Function ConcluirEtapaAtiva(request As ConcluirEtapaAtivaRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao()
                ' The authenticated user is passed as the one who concludes the active stage, in
                ' the same way GravarInadimpEtapa records the finishing user.
                comp.ConcluirEtapaAtivaDeUmaRecuperacao(request.codigo_recup, AutenticadorHandler.UsuarioAutenticado())

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Grava uma Observação de uma Etapa da Recuperação.
        ''' </summary>
        <Route("GravarObservacaoEtapaRecup")>
        Public Function GravarObservacaoEtapaRecup(request As GravarObservacaoEtapaRecupRequest) As IHttpActionResult


            Try
                ' A stage note is keyed by three parts: recovery, stage within that recovery, and
                ' note number.
                Dim info = New InadimpEtapaObsInfo
                Dim comp = New GerInadimplenciaRecuperacao

                info.NumIep_ino = request.codigo_recup
                info.NumIne_ino = request.codigoetapa_recup
                info.Num_ino = request.codigoobsetapa_recup
                info.Obs_ino = request.observacao

                ' An unset date defaults to today, as in the other write actions.
                If request.data_cadastro.Equals(DateTime.MinValue) OrElse request.data_cadastro = DateTime.MinValue Then
                    info.DataCad_ino = DateTime.Today
                Else
                    info.DataCad_ino = request.data_cadastro
                End If

                ' The note's author is the authenticated user, never a value from the request.
                info.UsrCad_ino = AutenticadorHandler.UsuarioAutenticado()

                ' The client gets an empty Ok only if this save does not throw.
                comp.GravarObservacaoEtapaRecup(info)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Excluir uma Observação de Uma Etapa da Recuperação.
        ''' </summary>
        <Route("ExcluirObservacaoEtapaRecup")>
        Public Function ExcluirObservacaoEtapaRecup(request As ExcluirObservacaoEtapaRecupRequest) As IHttpActionResult

            Try
                Dim comp = New GerInadimplenciaRecuperacao
                ' Deletion uses the same three-part key as the save: recovery, stage and note
                ' number.
                Return Ok(Of Boolean)(comp.ExcluirObservacaoEtapaRecup(request.num_iep_ino, request.num_ine_ino, request.num_ino))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar Observações de Uma Etapa da Recuperação.
        ''' </summary>
        <Route("ConsultarObservacoesEtapaRecupPorEtapa")>
        Public Function ConsultarObservacoesEtapaRecupPorEtapa(request As ConsultarObservacoesEtapaRecupPorEtapaRequest) As IHttpActionResult

            Try
                ' The notes are filtered by both the stage code and the recovery code, since stage
                ' numbers repeat across recoveries.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarObservacoesEtapaRecupPorEtapa(request.codigo_etapa, request.codigo_recup)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar Observações de uma Recuperação.
        ''' </summary>
        <Route("ConsultarObservacoesEtapaRecup")>
        Public Function ConsultarObservacoesEtapaRecup(request As ConsultarObservacoesEtapaRecupRequest) As IHttpActionResult

            Try
                ' Only the recovery code is given, so notes from all of that recovery's stages are
                ' returned.
                Dim tabela = New GerInadimplenciaRecuperacao().ConsultarObservacoesEtapaRecup(request.codigo_recup)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DirectCast(tabela.DefaultView, Recordset)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class
End Namespace
