' Copies the configuration saved for a construction-work group onto every work linked to it, and
' inserts, updates or deletes the group's own configuration rows.
' CarregarDadosParaAtualizacaoGrupoObra loads the group's work list, settings recordsets,
' approvals repository and user into class fields. ExecutarAtualizacoesConfigObrasPorGrupoObras
' then reads those fields through a fixed chain of steps, so the load must run first;
' AtualizarConfigDoGrupoDeObraEmObrasVinculadas enforces that order. Several steps pass state
' through fields: _habilitarFollowUP is set per work before its supplies SQL is built, and
' logAtualizacao collects follow-up warnings. Each catch block rethrows with Throw, which keeps
' the original stack trace.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.ContratosObras.Restricoes
Imports Talledex.UAU.Obras.Services
Imports Talledex.UAU.Obras.Services.Infrastructure
Imports Talledex.UAU.Obras.Services.Interfaces

Partial Public Class GerParametrizacoesGrupo

#Region "Custom Code"
    ''' <summary>
    ''' Deletes every approval-configuration row whose group code equals codigoGrupo; "AND" is the
    ''' connector for the Where criteria, and only one criterion is set here.
    ''' </summary>
    Public Sub ExcluirConfigAprovacoesGrupoObra(ByVal codigoGrupo As String)

        Try
            Dim configAprovacaoGruposDeObra As New ConfigAprovacaoGruposDeObra

            configAprovacaoGruposDeObra.Where.CodGrpObra_caeo.Value = codigoGrupo
            configAprovacaoGruposDeObra.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every planning row that belongs to the group, filtering only on CodGrupo_gop.
    ''' </summary>
    Public Sub ExcluirGruposObraPlanejamento(ByVal codigoGrupo As String)
        Try
            Dim gruposDeObraPlanejamento As New GruposDeObraPlanejamentos

            gruposDeObraPlanejamento.Where.CodGrupo_gop.Value = codigoGrupo
            gruposDeObraPlanejamento.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the group's planning-configuration rows, matched on CodGrpObra_cvgo.
    ''' </summary>
    Public Sub ExcluirConfigPlanGruposDeObra(ByVal codigoGrupo As String)
        Try
            Dim configPlanGruposDeObra As New ConfigPlanGruposDeObra

            configPlanGruposDeObra.Where.CodGrpObra_cvgo.Value = codigoGrupo
            configPlanGruposDeObra.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the group's supplies-configuration rows, matched on CodGrpObra_csgo.
    ''' </summary>
    Public Sub ExcluirConfigSuprimentosGruposDeObra(ByVal codigoGrupo As String)
        Try
            Dim configSuprimentosGruposDeObra As New ConfigSuprimentosGruposDeObra

            configSuprimentosGruposDeObra.Where.CodGrpObra_csgo.Value = codigoGrupo
            configSuprimentosGruposDeObra.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the group's VoltaAutomatico rows, matched on CodGrupoObr_va. The local variable name
    ''' refers to supplies, but it holds a VoltaAutomatico entity.
    ''' </summary>
    Public Sub ExcluirConfigVoltaAutomaticoGruposDeObra(ByVal codigoGrupo As String)
        Try
            Dim configSuprimentosGruposDeObra As New VoltaAutomatico

            configSuprimentosGruposDeObra.Where.CodGrupoObr_va.Value = codigoGrupo
            configSuprimentosGruposDeObra.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upsert by primary key: if loading the group code finds no row, the info is inserted;
    ''' otherwise the existing row is altered with it.
    ''' </summary>
    Public Sub GravarConfigAprovacaoGruposDeObra(ByVal info As ConfigAprovacaoGruposDeObraInfo)
        Try

            Dim configAprovacaoGruposDeObra As New ConfigAprovacaoGruposDeObra

            configAprovacaoGruposDeObra.LoadByPrimaryKey(info.CodGrpObra_caeo)

            If configAprovacaoGruposDeObra.RowCount = 0 Then
                configAprovacaoGruposDeObra.Insert(info)
            Else
                configAprovacaoGruposDeObra.Alter(info)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same load-then-insert-or-alter pattern as the approval configuration, keyed on
    ''' CodGrpObra_cvgo.
    ''' </summary>
    Public Sub GravarConfigPlanGruposDeObra(ByVal info As ConfigPlanGruposDeObraInfo)
        Try

            Dim configPlanGruposDeObra As New ConfigPlanGruposDeObra

            configPlanGruposDeObra.LoadByPrimaryKey(info.CodGrpObra_cvgo)

            If configPlanGruposDeObra.RowCount = 0 Then
                configPlanGruposDeObra.Insert(info)
            Else
                configPlanGruposDeObra.Alter(info)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Upsert of the supplies configuration, keyed on CodGrpObra_csgo.
    ''' </summary>
    Public Sub GravarConfigSuprimentosGruposDeObra(ByVal info As ConfigSuprimentosGruposDeObraInfo)
        Try

            Dim configSuprimentosGruposDeObra As New ConfigSuprimentosGruposDeObra

            configSuprimentosGruposDeObra.LoadByPrimaryKey(info.CodGrpObra_csgo)

            ' A non-empty supplier observation has special characters replaced and is trimmed
            ' before saving; an empty one is saved as it is. The caller's info object is changed
            ' in place.
            If info.ObservacaoFornecedor_csgo <> "" Then
                info.ObservacaoFornecedor_csgo = Trim(MetodosGerais.TrocarCaracteresEspeciais(info.ObservacaoFornecedor_csgo))
            End If

            If configSuprimentosGruposDeObra.RowCount = 0 Then
                configSuprimentosGruposDeObra.Insert(info)
            Else
                configSuprimentosGruposDeObra.Alter(info)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Public entry point for replicating the group's settings to its works. The load must come
    ''' before the execute step, because every execute step reads the fields that the load fills.
    ''' </summary>
    Public Sub AtualizarConfigDoGrupoDeObraEmObrasVinculadas(ByVal codigoGrupo As String, ByVal descricaoGrupo As String, ByVal usuarioAlt As String)
        Try

            '1 retorna as configurações já gravadas e armazena informações de configuração para ajustar nas obras
            CarregarDadosParaAtualizacaoGrupoObra(codigoGrupo, usuarioAlt)

            '2 executa a atualização da config. do grupo de obras nas obras
            ExecutarAtualizacoesConfigObrasPorGrupoObras(codigoGrupo, descricaoGrupo, usuarioAlt)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Snapshots the group's state into class fields. The work list becomes an in-memory list, so
    ''' works added to the group after this call are not commented on or given per-work settings in
    ''' this run. The supplies configuration is kept as a recordset view, whose first row later
    ''' steps read directly.
    ''' </summary>
    Private Sub CarregarDadosParaAtualizacaoGrupoObra(ByVal grupoObras As String, ByVal usuarioAlt As String)

        Try

            listaObrasGrupo = ConsultarObrasPorGrupo(grupoObras).GetToList(Of ObrasInfo)()

            rsConfigSuprimentos = ConsultarConfigSuprimentosGruposDeObraPorChave(grupoObras).DefaultView
            rsConfigAcompEntrega = ConsultarConfigAcompEntregaGruposDeObra(grupoObras)
            rsConfigPlanejamento = ConsultarConfigPlanejamentoGruposDeObra(grupoObras)
            rsConfigAplicacaoMaterial = ConsultarConfigAplicacaoMatGruposDeObra(grupoObras)
            rsConfigGantt = ConsultarConfigGanttGruposDeObra(grupoObras)

            repConfigAprovacoes = ConsultarConfigAprovacoesGruposDeObraPorChave(grupoObras)
            usuarioAlteracao = usuarioAlt

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs in this order: one bulk UPDATE of Obras, per-work ObraSuprimentos rows, per-work
    ''' general configs, approvals, per-work comments, then the physical-control recalculation.
    ''' After these steps, each work is stamped with the current time and the usuarioAlt parameter;
    ''' the approvals step uses the stored usuarioAlteracao instead.
    ''' </summary>
    Private Sub ExecutarAtualizacoesConfigObrasPorGrupoObras(ByVal codigoGrupo As String, ByVal descricaoGrupo As String, ByVal usuarioAlt As String)
        Try

            AtualizarConfigObrasPorGrupoObras(codigoGrupo)
            AtualizarConfigObrasSuprimentosPorGrupoObras()
            AtualizarConfigGeraisCotacaoObra()
            AtualizarConfigGeraisPlanejamentoObra()
            AtualizarConfiguracoesAprovacoesDaObra(repConfigAprovacoes.GetInfoData, usuarioAlteracao)
            GravarComentarioAlteracaoConfigDasObras(codigoGrupo, descricaoGrupo)
            AtualizarCalculoListaControleFisico()

            ' Works are queried again here, rather than taken from listaObrasGrupo, because the
            ' stamp needs a data-access object that can Alter each row. The loop walks the view
            ' until EOF and alters one row at a time.
            Dim obrasDataAccess = ConsultarObrasPorGrupo(codigoGrupo)
            Do Until obrasDataAccess.DefaultView.EOF
                Dim obrasInfoTemp = obrasDataAccess.GetInfoData

                obrasInfoTemp.DataAlt_obr = Now
                obrasInfoTemp.UsrAlt_obr = usuarioAlt

                obrasDataAccess.Alter(obrasInfoTemp)
                obrasDataAccess.DefaultView.MoveNext()
            Loop


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds one audit comment to each work in the loaded list, naming the group code and
    ''' description.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoConfigDasObras(ByVal codigoGrupo As String, ByVal descricaoGrupo As String)

        Try

            Dim gerenciadorAnexo As New GerAnexo
            Dim codigoObra As String
            Dim comentarioAlteracao = $"As configurações da obra foram atualizadas (replicadas) de acordo com as parametrizações do seu grupo de obras. Grupo: {codigoGrupo} - {descricaoGrupo}."

            For Each obrasInfoTemp In listaObrasGrupo

                ' Builds the attachment key from code and company, e.g. work A01 in company 3
                ' gives "OBRA A01-3".
                codigoObra = "OBRA " & obrasInfoTemp.Cod_obr & "-" & obrasInfoTemp.Empresa_obr

                gerenciadorAnexo.InserirComentario(GerAnexo.TipoComentario.Comentario, codigoObra, comentarioAlteracao, Now, usuarioAlteracao.ToUpper,
                                    obrasInfoTemp.Empresa_obr, Nothing, GerAnexo.TipoSelecaoComentario.Nenhum, Nothing)

                ' Refreshes the attachment links for the comment that was just inserted under the
                ' same key and company.
                gerenciadorAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, codigoObra, obrasInfoTemp.Empresa_obr, True)

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Company-level version of the audit comment, keyed as "EMPRESA " plus the company.
    ''' InserirComentario gets 0 as its company argument, while AtualizarVinculos gets the real
    ''' company.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoConfigDasEmpresas(ByVal codigoGrupo As String, ByVal descricaoGrupo As String, ByVal empresa As String)

        Dim gerenciadorAnexo As New GerAnexo

        Try

            Dim codigoEmpresa As String
            Dim comentarioAlteracao = $"As configurações da empresa foram atualizadas (replicadas) de acordo com as parametrizações do seu grupo de empresas. Grupo: {codigoGrupo} - {descricaoGrupo}."

            codigoEmpresa = "EMPRESA " & empresa

            gerenciadorAnexo.InserirComentario(GerAnexo.TipoComentario.Comentario, codigoEmpresa, comentarioAlteracao, Now, usuarioAlteracao.ToUpper,
                                    0, Nothing, GerAnexo.TipoSelecaoComentario.Nenhum, Nothing)

            gerenciadorAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, codigoEmpresa, empresa, True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds one UPDATE Obras statement from up to five SET fragments, filtered by group code, so
    ''' all works in the group change in a single command.
    ''' </summary>
    Private Sub AtualizarConfigObrasPorGrupoObras(ByVal grupoObras As String)

        Dim builder As StringBuilder
        Dim comando As String

        Try

            builder = New StringBuilder
            builder.Append(MontarUpdateConfigOrdemCompraGrupoObra(rsConfigSuprimentos))

            Dim updateAcompEntrega As String = MontarUpdateConfigAcompEntregaGrupoObra(rsConfigAcompEntrega)
            ' A comma is added only when text has already been built and the new fragment is
            ' non-empty. For example, if the purchase-order part is empty and the delivery part is
            ' "X", no leading comma appears. Empty fragments are skipped without leaving a stray
            ' separator.
            builder.Append(If(builder.ToString <> "" And updateAcompEntrega <> "", ",", ""))
            builder.Append(updateAcompEntrega)

            Dim updateConfigPlan As String = MontarUpdateConfigPlanGrupoObra(rsConfigPlanejamento)
            builder.Append(If(builder.ToString <> "" And updateConfigPlan <> "", ",", ""))
            builder.Append(updateConfigPlan)

            Dim updateConfigAplicacaoMaterial As String = MontarUpdateConfigAplicMaterialGrupoObra(rsConfigAplicacaoMaterial)
            builder.Append(If(builder.ToString <> "" And updateConfigAplicacaoMaterial <> "", ",", ""))
            builder.Append(updateConfigAplicacaoMaterial)

            Dim updateConfigGantt As String = MontarUpdateConfigGanttGrupoObra(rsConfigGantt)
            builder.Append(If(builder.ToString <> "" And updateConfigGantt <> "", ",", ""))
            builder.Append(updateConfigGantt)

            ' If every fragment is empty, no UPDATE is sent, because a SET clause with nothing in
            ' it would be invalid.
            If Not String.IsNullOrEmpty(builder.ToString) Then

                Dim objetoDAL As New SqlClientEntity

                ' Single quotes in the group code are doubled before it goes into the SQL literal,
                ' so a code such as O'B stays one string value.
                builder.AppendLine(String.Format("WHERE CodGrupo_obr = '{0}'", Replace(grupoObras, "'", "''")))

                comando = $"UPDATE Obras SET {builder.ToString}"

                objetoDAL.ExecuteSql(comando, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End If

            ' Runs whether or not the UPDATE was issued.
            GravarControleValorLimite(0, "", grupoObras)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one ObraSuprimentos row per work and decides, work by work, whether supplier
    ''' follow-up can be switched on. Works where it cannot are collected by company into
    ''' logAtualizacao.
    ''' </summary>
    Private Sub AtualizarConfigObrasSuprimentosPorGrupoObras()

        Try

            Dim comandoSql As New ComandosSQLNoQuery
            Dim gerConfiguracaoEmail As New GerConfiguracaoEmail

            Dim habilitarFollowUpGrupoObas As Boolean
            Dim existeConfigPadraoEmail As Boolean
            Dim obrasSemPadraoEmail As New Dictionary(Of Short, String)
            Dim configPadraoEmailList As New List(Of ConfigPadraoEmailInfo)

            ' The log is cleared first, so an early return leaves it empty rather than holding
            ' text from a previous run.
            logAtualizacao = ""

            If rsConfigSuprimentos.RecordCount = 0 Then Return

            ' Email patterns are looked up only when the group enables follow-up. If it does not,
            ' both flags stay False and every work gets _habilitarFollowUP = 0.
            If Convert.ToBoolean(rsConfigSuprimentos.Fields("HabilitarFollowUP_csgo").Value) Then

                habilitarFollowUpGrupoObas = True

                configPadraoEmailList = gerConfiguracaoEmail.RetornarPadraoDeEmailPorTipo(12).GetToList(Of ConfigPadraoEmailInfo)()
                ' A type-12 pattern with company 0 counts for all companies. If one exists, every
                ' work is enabled without a per-company check.
                existeConfigPadraoEmail = configPadraoEmailList.FindIndex(Function(x) x.GetValueColumn("Empresa_cpe") = 0) >= 0

            End If

            _habilitarFollowUP = 0

            For Each obrasInfoTemp In listaObrasGrupo

                If habilitarFollowUpGrupoObas Then

                    If existeConfigPadraoEmail Then
                        _habilitarFollowUP = 1
                    Else

                        ' Convert.ToByte of the Boolean gives 1 when the work's company has its
                        ' own type-12 pattern and 0 when it does not. The field must be set before
                        ' the SQL is built on the next step, because
                        ' MontarUpdateConfigCotacaoObraSuprimentos reads it.
                        _habilitarFollowUP = Convert.ToByte(configPadraoEmailList.FindIndex(Function(x) x.Empresa_cpe = obrasInfoTemp.Empresa_obr) >= 0)

                        If _habilitarFollowUP = 0 Then
                            If obrasSemPadraoEmail.ContainsKey(obrasInfoTemp.Empresa_obr) Then
                                ' Works that lack a pattern are grouped by company. Each one adds
                                ' an indented "Obra: code - description" line under its company
                                ' key.
                                obrasSemPadraoEmail(obrasInfoTemp.Empresa_obr) += $"  Obra: {obrasInfoTemp.Cod_obr} - {obrasInfoTemp.Descr_obr}" & vbCrLf
                            Else
                                obrasSemPadraoEmail.Add(obrasInfoTemp.Empresa_obr, $"  Obra: {obrasInfoTemp.Cod_obr} - {obrasInfoTemp.Descr_obr}" & vbCrLf)
                            End If
                        End If
                    End If
                End If

                comandoSql.AdicionarComando(MontarUpdateConfigCotacaoObraSuprimentos(rsConfigSuprimentos, obrasInfoTemp.Empresa_obr, obrasInfoTemp.Cod_obr))

            Next

            ' All the per-work statements collected here are executed together in one call, after
            ' the loop ends.
            comandoSql.ExecutarComandos("ObraSuprimentos", True, Nothing)

            ' The warning text is built only when at least one work could not be enabled. It lists
            ' each company followed by its works.
            If obrasSemPadraoEmail.Count > 0 Then

                logAtualizacao = "Não foi possível habilitar a configuração follow up de compras para todas as obras." & vbCrLf
                logAtualizacao += "Para habilitar o follow up de compras por obra, é necessário ter cadastrado o padrão de e-mail Do tipo 12 - follow-up de compras. O cadastro é realizado na tela [Padrões de e-mails]" & vbCrLf
                logAtualizacao += "Obras cuja configuração não foi habilitada:" & vbCrLf

                For Each empresa In obrasSemPadraoEmail.Keys
                    logAtualizacao += $"Empresa: {empresa}" & vbCrLf & $"{obrasSemPadraoEmail(empresa)}"
                Next
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Obras SET fragment for purchase-order settings, taken from the first supplies
    ''' row, or an empty string when there is no row. A non-zero RecordCount converts to True.
    ''' </summary>
    Private Function MontarUpdateConfigOrdemCompraGrupoObra(ByVal rsConfigSup As UAUADODB.Recordset) As String

        Try

            Dim builder As New StringBuilder

            If rsConfigSup.RecordCount Then
                '------------------------------------ ORDEM COMPRA --------------------------------------------
                builder.Append(String.Format("TipoOC_obr = {0} , ", rsConfigSup.Fields("TipoOrdemCompra_csgo").Value))

                ' Payment and billing companies are copied only when the order type is 1;
                ' otherwise they are set to NULL. For example, type 1 with CodEmpPag 5 gives
                ' "EmpPaga_obr = 5", and type 2 gives "EmpPaga_obr = NULL".
                builder.AppendLine(
                                String.Format(" EmpPaga_obr = {0} , ",
                                              If(MetodosGerais.Dbl(rsConfigSup.Fields("TipoOrdemCompra_csgo").Value) = 1,
                                                  MetodosGerais.Dbl(rsConfigSup.Fields("CodEmpPag_csgo").Value),
                                                  "NULL")))

                builder.AppendLine(
                                String.Format(" EmpFatura_obr = {0}",
                                              If(MetodosGerais.Dbl(rsConfigSup.Fields("TipoOrdemCompra_csgo").Value) = 1,
                                                  MetodosGerais.Dbl(rsConfigSup.Fields("CodEmpFat_csgo").Value),
                                                  "NULL")))
            End If

            Return builder.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a T-SQL IF/ELSE that inserts the work's ObraSuprimentos row when none exists for the
    ''' company and work, and updates it otherwise. It returns "" when there is no supplies
    ''' configuration.
    ''' </summary>
    Private Function MontarUpdateConfigCotacaoObraSuprimentos(ByVal rsConfigSup As UAUADODB.Recordset, ByVal empresa As Integer, ByVal obra As String) As String

        Try

            If rsConfigSup.RecordCount = 0 Then
                Return ""
            End If

            ' Quotes in the work code are doubled because the code appears as a string literal in
            ' both the existence test and the WHERE clause.
            obra = Replace(obra, "'", "''")

            ' Concatenating the observation with "" turns a null field into an empty string before
            ' special characters are replaced. The follow-up value comes from the
            ' _habilitarFollowUP field, not from the recordset. The same values fill both the
            ' INSERT and UPDATE placeholders.
            Return String.Format(" IF (SELECT COUNT(1) cont FROM ObraSuprimentos WHERE Empresa_obrSup = {0} And Obra_obrSup = '{1}' ) = 0  
                             INSERT INTO ObraSuprimentos(ObsOCForn_obrSup, Empresa_obrSup, Obra_obrSup, RecalculaDataEnt_obrSup, HabilitarFollowUP_obrSup)
                                  Values('{2}' ,
                                         {3}, 
                                         '{4}' , 
                                         {5} ,
                                         {6})
                          Else
                  UPDATE ObraSuprimentos 
                                SET ObsOCForn_obrSup = '{7}' , 
                                    RecalculaDataEnt_obrSup = {8} ,
                                    HabilitarFollowUP_obrSup = {9}
                              WHERE Empresa_obrSup = {10} AND Obra_obrSup = '{11}' ",
                                 empresa, obra,
                                 MetodosGerais.TrocarCaracteresEspeciais(rsConfigSup.Fields("ObservacaoFornecedor_csgo").Value & ""),
                                 empresa, obra,
                                 MetodosGerais.Dbl(rsConfigSup.Fields("RecalcularDataEntrega_csgo").Value),
                                 _habilitarFollowUP,
                                 MetodosGerais.TrocarCaracteresEspeciais(rsConfigSup.Fields("ObservacaoFornecedor_csgo").Value & ""),
                                 MetodosGerais.Dbl(rsConfigSup.Fields("RecalcularDataEntrega_csgo").Value),
                                 _habilitarFollowUP,
                                 empresa, obra)


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same insert-or-update pattern for ObraOrcamento. Only ConsumirSaldoListaFatDireto_obrOrc is
    ''' set, converted to a signed byte from the planning configuration.
    ''' </summary>
    Private Function MontarUpdateConfigCotacaoObraOrcamento(ByVal rsConfigOrc As UAUADODB.Recordset, ByVal empresa As Integer, ByVal obra As String) As String

        Try

            If rsConfigOrc.RecordCount = 0 Then Return ""

            obra = Replace(obra, "'", "''")

            Return String.Format(" IF (SELECT COUNT(1) cont FROM ObraOrcamento WHERE Empresa_obrOrc = {0} AND Obra_obrOrc = '{1}' ) = 0  
                             INSERT INTO ObraOrcamento (Empresa_obrOrc, Obra_obrOrc,ConsumirSaldoListaFatDireto_obrOrc)
                                  VALUES({2} , '{3}' , {4})
                          ELSE 
                             UPDATE ObraOrcamento 
                                SET ConsumirSaldoListaFatDireto_obrOrc = {5}
                              WHERE Empresa_obrOrc = {6} AND Obra_obrOrc = '{7}' ",
                                 empresa, obra,
                                 empresa, obra,
                                 Convert.ToSByte(rsConfigOrc.Fields("ConsumirSaldoListaFatDireto_cvgo").Value),
                                 Convert.ToSByte(rsConfigOrc.Fields("ConsumirSaldoListaFatDireto_cvgo").Value),
                                 empresa, obra)


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For each work, writes five general-config entries from the first supplies row, and does
    ''' nothing when there is none.
    ''' </summary>
    Private Sub AtualizarConfigGeraisCotacaoObra()

        Try

            If rsConfigSuprimentos.RecordCount = 0 Then Return

            For Each obrasInfoTemp In listaObrasGrupo

                ' The delivery and billing address entries are keyed as "ENObra" plus the work
                ' code only, so two works with the same code in different companies share these
                ' entries.
                gerConfigUau.GravarConfigGerais("EndEntrega", "ENObra" & obrasInfoTemp.Cod_obr,
                                                MetodosGerais.Dbl(rsConfigSuprimentos.Fields("EnderecoEntrega_csgo").Value), False)

                gerConfigUau.GravarConfigGerais("EndCobranca", "ENObra" & obrasInfoTemp.Cod_obr,
                                                MetodosGerais.Dbl(rsConfigSuprimentos.Fields("EnderecoFaturamento_csgo").Value), False)

                ' The required-field flags are keyed by company and work, e.g. company 3 and work
                ' A01 give "Emp3ObrA01".
                gerConfigUau.GravarConfigGerais("Emp" & obrasInfoTemp.Empresa_obr & "Obr" & obrasInfoTemp.Cod_obr, "WObrigLocal",
                                                MetodosGerais.Dbl(rsConfigSuprimentos.Fields("InformarLocInsumo_csgo").Value), False)

                gerConfigUau.GravarConfigGerais("Emp" & obrasInfoTemp.Empresa_obr & "Obr" & obrasInfoTemp.Cod_obr, "WObrigPerson",
                                                MetodosGerais.Dbl(rsConfigSuprimentos.Fields("InformarPersonalizacao_csgo").Value), False)

                gerConfigUau.GravarConfigGerais("Emp" & obrasInfoTemp.Empresa_obr & "Obr" & obrasInfoTemp.Cod_obr, "WObrigPessMat",
                                                MetodosGerais.Dbl(rsConfigSuprimentos.Fields("InformarRespRetirada_csgo").Value), False)

            Next


        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
