' Reads and writes the parameter data that hangs off groups of works (GruposDeObra) and groups of
' companies (GruposDeEmpresa). Each query method either builds SQL text and runs it through a new
' SqlClientEntity's LoadSqlRecordset, or fills a repository object through its Where filters,
' Query.Load or LoadByPrimaryKey. Every call creates its own entity, so the methods share no state
' and can be called in any order. The write side inserts a row when none exists for its key and
' updates it otherwise. Deleting a company group removes its configuration rows before the group
' row itself.
Option Strict Off
Option Explicit On

Imports System.Linq
Imports System.Text
Imports UAU.Dal.Interfaces
Imports UAU.TeldeLin.Login.Helpers
' ADODB is the stand-in's own namespace, whose objects are the UAUADODB ones; an alias of that name can't stand beside it.
#If False Then
Imports ADODB = UAUADODB
#End If

Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Reports.Services.API
Imports Talledex.UAU.Repositorio

Partial Public Class GerParametrizacoesGrupo
    Implements IDisposable

#Region " Consultar "

    ''' <summary>
    ''' Returns code and description of the active revenue activities (AtInat_arb = 0). There is no
    ''' ORDER BY, so callers get the rows in whatever order the database returns them.
    ''' </summary>
    Public Function ConsultarAtividadesReceitaBruta() As ADODB.Recordset
        Try
            Dim ent As New SqlClientEntity
            Dim sql As New Text.StringBuilder

            sql.Append("SELECT Codigo_arb, 
                                Descr_arb
                           FROM AtividadeReceitaBruta
                          WHERE AtInat_arb = 0 ")

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. Every method
            ' in this class wraps its body this way, so callers see database and conversion errors
            ' unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only active applications whose UsoPara_api is 0 or 2 are listed, sorted by Num_api. Any
    ''' other usage value is left out of the list.
    ''' </summary>
    Public Function ConsultarAplicacaoParaNF() As ADODB.Recordset
        Try
            Dim ent As New SqlClientEntity
            Dim sql As New Text.StringBuilder

            sql.Append("SELECT Num_api, 
                                Descr_api
                           FROM AplicacaoProdInsumo
                          WHERE AtInat_api = 0 
                            AND UsoPara_api IN (0,2) 
                       ORDER BY Num_api ")

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' SELECT * returns every CAP column, so callers read whatever columns the table has. Rows are
    ''' limited to active entries with TipoCap_Cger = 0 and ordered by Codigo_cger.
    ''' </summary>
    Public Function ConsultarCAP() As ADODB.Recordset

        Try
            Dim ent As New SqlClientEntity
            Dim sql As New Text.StringBuilder

            sql.Append("SELECT * 
		                   FROM CAP 
		                  WHERE AtInat_cger = 0 
		                    AND TipoCap_Cger = 0 
                       ORDER BY Codigo_cger ")

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Due-date types whose Freq_tv is 4 are excluded; all others are returned ordered by code.
    ''' </summary>
    Public Function ConsultarFrequenciaPadraoVenda() As ADODB.Recordset

        Try
            Dim ent As New SqlClientEntity
            Dim sql As New Text.StringBuilder

            sql.Append("SELECT cod_tv, 
                                descr_tv 
                           FROM TipoVenc 
                          WHERE Freq_tv <> 4 
                       ORDER BY cod_tv ")

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one active company carries this group code. Companies linked to the group
    ''' but marked inactive do not count.
    ''' </summary>
    Public Function PossuiEmpresasVinculadasAoGrupo(ByVal grupoEmpresas As String) As Boolean
        Try

            Dim repEmpresas As New Empresas
            repEmpresas.Where.CodGrupo_emp.Value = grupoEmpresas
            repEmpresas.Where.AtInat_emp.Value = EnumStatusAtivoInativo.Ativo
            repEmpresas.Query.Load()

            Return (repEmpresas.RowCount <> 0)

        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function ConsultarGruposDeObra(statusGrupo As EnumStatusAtivoInativo, _
                                          Optional grupoObra As String = "") As ADODB.Recordset

        Dim sql As New Text.StringBuilder()
        Dim ent As New SqlClientEntity()
        Try
            ' Each OUTER APPLY with COUNT(1) always yields one row, so the config columns hold a
            ' count (0 when absent) rather than NULL. ConfigSuprimentos is exposed twice, as
            ' ConfigCotacao and ConfigAcompEntrega, and ConfigPlanejamento three times, so one
            ' count backs several screens. The FollowUP subquery is not correlated with the group,
            ' so it gives the same value on every row.
            sql.Append("SELECT Codigo_cger,
                               Desc_cger,
                               Anexos_Cger,
                               AtInat_cger,
                               UsrCad_cger,
                               DataCad_cger,
                               UsrAlt_cger,
                               DataAlt_cger,
                               ConfigSuprimentos AS ConfigCotacao,
                               ConfigSuprimentos AS ConfigAcompEntrega,
                               ConfigPlanejamento,
                               ConfigPlanejamento AS ConfigAplicMaterial,
                               ConfigPlanejamento AS ConfigGantt,
                               ConfigAprovacoes,
                               ConfigGeraisFollowUP
                        FROM GruposDeObra
                        OUTER APPLY(SELECT COUNT(1) AS ConfigAprovacoes
                                    FROM ConfigAprovacaoGruposDeObra
                                    WHERE CodGrpObra_caeo = Codigo_cger) AS ConfigAprovacaoGruposDeObra
                        OUTER APPLY(SELECT COUNT(1) AS ConfigPlanejamento
                                    FROM ConfigPlanGruposDeObra
                                    WHERE CodGrpObra_cvgo = Codigo_cger) AS ConfigPlanGruposDeObra            
                        OUTER APPLY(SELECT COUNT(1) AS ConfigSuprimentos
                                    FROM ConfigSuprimentosGruposDeObra
                                    WHERE CodGrpObra_csgo = Codigo_cger) AS ConfigSuprimentosGruposDeObra
				        OUTER APPLY(SELECT COUNT(1) AS ConfigGeraisFollowUP
					                FROM ConfigGerais
								    WHERE Configuracao_cfg = 'WHabilitaFollowUP'
								    AND Valor_cfg = 'Sim') AS ConfigGeraisFollowUP")

            If statusGrupo <> EnumStatusAtivoInativo.Todos Then
                sql.AppendLine(String.Format(" WHERE AtInat_cger = {0} ", Byte.Parse(statusGrupo)))
            End If

            If Not String.IsNullOrEmpty(grupoObra) Then

                If statusGrupo <> EnumStatusAtivoInativo.Todos Then
                    sql.AppendLine(String.Format(" AND Codigo_cger = '{0}' ", grupoObra.Replace("'", "''")))
                Else
                    sql.AppendLine(String.Format(" WHERE Codigo_cger = '{0}' ", grupoObra.Replace("'", "''")))
                End If
            End If

            Return ent.LoadSqlRecordset(sql.ToString())
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function PossuiConfigGrupoDeObras(ByVal grupoObras As String) As Boolean
        Try

            Dim ent As New SqlClientEntity()
            Dim sql As New Text.StringBuilder()
            Dim rsGruposDeObra As New ADODB.Recordset()

            rsGruposDeObra = ConsultarGruposDeObra(EnumStatusAtivoInativo.Todos, grupoObras)

            ' Only the current first row is examined. An empty code adds no code filter at all, so
            ' in that case the first group returned is the one tested.
            If rsGruposDeObra.RecordCount <> 0 Then
                ' True when the supplies, planning or approvals count equals 1.
                ' ConfigAcompEntrega, ConfigAplicMaterial and ConfigGantt are aliases of these
                ' same counts, so they need no separate test. VB's Or does not short-circuit, so
                ' all three fields are read.
                If rsGruposDeObra.Fields("ConfigCotacao").Value = 1 _
                    Or rsGruposDeObra.Fields("ConfigPlanejamento").Value = 1 _
                    Or rsGruposDeObra.Fields("ConfigAprovacoes").Value = 1 Then
                    Return True
                End If
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the group by primary key and returns the repository's DefaultView as a Recordset.
    ''' </summary>
    Public Function ConsultarGrupoDeObra(ByVal grupoObra As String) As ADODB.Recordset
        Try

            Dim repGrupoDeObra As New GruposDeObra()
            repGrupoDeObra.LoadByPrimaryKey(grupoObra)

            Return repGrupoDeObra.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same test as PossuiEmpresasVinculadasAoGrupo, applied to works: only active works with this
    ''' group code count.
    ''' </summary>
    Public Function PossuiObrasVinculadasAoGrupo(ByVal grupoObras As String) As Boolean
        Try

            Dim repObras As New Repositorio.Obras
            repObras.Where.CodGrupo_obr.Value = grupoObras
            repObras.Where.AtInat_obr.Value = EnumStatusAtivoInativo.Ativo
            repObras.Query.Load()

            Return (repObras.RowCount <> 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarTodosGruposObrasSemVinculo() As ADODB.Recordset
        Dim sql As New Text.StringBuilder
        Dim ent As New SqlClientEntity
        Try

            ' Left join plus IS NULL keeps only groups that have no row in
            ' GruposDeObraPlanejamentos. Because of SELECT *, the gdop columns appear in the
            ' result and are always NULL.
            sql.AppendLine("SELECT * ")
            sql.AppendLine("FROM GruposDeObra AS gdo ")
            sql.AppendLine("    LEFT JOIN GruposDeObraPlanejamentos AS gdop ")
            sql.AppendLine("    ON gdop.CodGrupo_gop = gdo.Codigo_cger ")
            sql.AppendLine("WHERE gdop.CodGrupo_gop IS NULL ")

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarTodosGruposObras() As ADODB.Recordset
        Dim sql As New Text.StringBuilder
        ' The query runs through a GruposDeObra entity rather than SqlClientEntity. It returns all
        ' groups, active and inactive.
        Dim ent As New GruposDeObra
        Try

            sql.AppendLine("SELECT * FROM GruposDeObra")

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Codigo is untyped and goes through Convert.ToDecimal, so a non-numeric value throws before
    ''' any SQL is built.
    ''' </summary>
    Public Function ConsultarGruposObraDaEstrutura(ByVal Codigo) As ADODB.Recordset
        Dim sql As New Text.StringBuilder
        Dim ent As New SqlClientEntity

        Try

            sql.AppendLine("SELECT CodGrupo_gop, Desc_cger, UsrCad_gop, DataCad_gop, numppl_gop as CodigoEstrutura ")
            sql.AppendLine("FROM gruposdeobraplanejamentos ")
            sql.AppendLine("    INNER JOIN gruposdeobra ")
            sql.AppendLine("    ON Codgrupo_gop = Codigo_cger ")
            ' Invariant culture keeps the dot as the decimal separator. For example, 12.5 is
            ' written as 12.5 and not 12,5 as a pt-BR culture would produce.
            sql.AppendLine(String.Format("WHERE Numppl_gop = {0} ", Convert.ToDecimal(Codigo).ToString(System.Globalization.CultureInfo.InvariantCulture)))

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarConfigOrdemCompraGruposDeObra(grupoObra As String) As ADODB.Recordset
        Try

            Dim ent As New SqlClientEntity()
            Dim sql As New Text.StringBuilder()

            ' The CASE labels only types 0 and 1; any other value comes back with
            ' DescTipoOrdemCompra NULL. If(grupoObra, String.Empty) turns Nothing into an empty
            ' string, so Replace never runs on Nothing.
            sql.Append(String.Format("SELECT TipoOrdemCompra_csgo,
                                CASE WHEN TipoOrdemCompra_csgo = 0 THEN '0 - Uni-direcional(Padrão)' WHEN TipoOrdemCompra_csgo = 1 THEN '1 - Bi-direcional' END AS DescTipoOrdemCompra,
                                EnderecoEntrega_csgo,
                                EnderecoFaturamento_csgo,
                                CodEmpPag_csgo,
                                CodEmpFat_csgo,
                                ObservacaoFornecedor_csgo,
                                RecalcularDataEntrega_csgo,
                                HabilitarFollowUP_csgo,
                                CodGrpObra_csgo
                           FROM ConfigSuprimentosGruposDeObra  
                          WHERE CodGrpObra_csgo = '{0}'", If(grupoObra, String.Empty).Replace("'", "''")))

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the repository object itself. The caller checks RowCount to know whether a
    ''' configuration row was found.
    ''' </summary>
    Public Function ConsultarConfigSuprimentosGruposDeObraPorChave(grupoObras As String) As ConfigSuprimentosGruposDeObra
        Dim repCfgSuprGruDeObra As ConfigSuprimentosGruposDeObra
        Try

            repCfgSuprGruDeObra = New ConfigSuprimentosGruposDeObra()
            repCfgSuprGruDeObra.LoadByPrimaryKey(grupoObras)

            Return repCfgSuprGruDeObra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The argument is used as the primary key of the company-group supplies configuration.
    ''' </summary>
    Public Function ConsultarConfigSuprimentosGruposDeEmpresaPorChave(grupoObras As String) As ConfigSuprimentosGrupoDeEmpresa
        Dim repCfgSuprGruDeEmp As ConfigSuprimentosGrupoDeEmpresa
        Try

            repCfgSuprGruDeEmp = New ConfigSuprimentosGrupoDeEmpresa()
            repCfgSuprGruDeEmp.LoadByPrimaryKey(grupoObras)

            Return repCfgSuprGruDeEmp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the other PorChave loaders, for the planning configuration table.
    ''' </summary>
    Public Function ConsultarConfigPlanejGruposDeObraPorChave(grupoObras As String) As ConfigPlanGruposDeObra
        Dim repCfgPlaGruDeObra As ConfigPlanGruposDeObra
        Try

            repCfgPlaGruDeObra = New ConfigPlanGruposDeObra()
            repCfgPlaGruDeObra.LoadByPrimaryKey(grupoObras)

            Return repCfgPlaGruDeObra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the other PorChave loaders, for the approvals configuration table.
    ''' </summary>
    Public Function ConsultarConfigAprovacoesGruposDeObraPorChave(grupoObras As String) As ConfigAprovacaoGruposDeObra
        Dim repCfgAproGruDeObra As ConfigAprovacaoGruposDeObra
        Try

            repCfgAproGruDeObra = New ConfigAprovacaoGruposDeObra()
            repCfgAproGruDeObra.LoadByPrimaryKey(grupoObras)

            Return repCfgAproGruDeObra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the delivery tolerance percentages (quantity, price and price reduction) stored with
    ''' the group's supplies configuration.
    ''' </summary>
    Public Function ConsultarConfigAcompEntregaGruposDeObra(grupoObra As String) As ADODB.Recordset

        Try

            Dim ent As New SqlClientEntity()
            Dim sql As New Text.StringBuilder()

            sql.Append(String.Format("SELECT PorcTolEntrega_csgo,
                                PorcTolEntregaPreco_csgo,
                                PorcTolEntregaPrecoReducao_csgo,
                                CodGrpObra_csgo
                           FROM ConfigSuprimentosGruposDeObra  
                          WHERE CodGrpObra_csgo = '{0}'", If(grupoObra, String.Empty).Replace("'", "''")))

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarConfigPlanejamentoGruposDeObra(grupoObra As String) As ADODB.Recordset
        Try

            Dim ent As New SqlClientEntity()
            Dim sql As New Text.StringBuilder()

            ' These are the planning flags read from ConfigPlanGruposDeObra for one group, with
            ' the same quote doubling and Nothing handling as the other config queries.
            sql.Append(String.Format("SELECT TipoPlanejamentoVerba_cvgo,
                                TipoPlanejamentoFisico_cvgo,
                                TestarCategInsumos_cvgo,
                                ValidarCustoGestao_cvgo,
                                ControlarEstornoPlan_cvgo,
                                NaoControlarSolicitacaoAprovPlan_cvgo,
                                ApropriarCustoAutomatico_cvgo,
                                ApropriarCustoPorPgto_cvgo,
                                ControlarLimite_cvgo,
                                CodGrpObra_cvgo,
                                ConsumirSaldoListaFatDireto_cvgo 
                           FROM ConfigPlanGruposDeObra  
                          WHERE CodGrpObra_cvgo = '{0}'", If(grupoObra, String.Empty).Replace("'", "''")))

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarConfigAplicacaoMatGruposDeObra(grupoObra As String) As ADODB.Recordset
        Try

            Dim ent As New SqlClientEntity()
            Dim sql As New Text.StringBuilder()

            ' Both config tables are left-joined to the group, so one row per group comes back
            ' whenever either table has a row. Columns from the table without a row are NULL. The
            ' last condition drops the group entirely when neither table has a row.
            sql.Append(String.Format("SELECT ApontarSIAplicacaoMaterial_cvgo,
                                InformarLocInsumo_csgo,
                                InformarPersonalizacao_csgo,
                                InformarRespRetirada_csgo,
                                Codigo_cger
                           FROM GruposDeObra
                      LEFT JOIN ConfigPlanGruposDeObra
                            ON  ConfigPlanGruposDeObra.CodGrpObra_cvgo = GruposDeObra.Codigo_cger
                      LEFT JOIN ConfigSuprimentosGruposDeObra
                            ON  ConfigSuprimentosGruposDeObra.CodGrpObra_csgo = GruposDeObra.Codigo_cger
                          WHERE Codigo_cger =  '{0}'
                            AND (ConfigPlanGruposDeObra.CodGrpObra_cvgo IS NOT NULL OR ConfigSuprimentosGruposDeObra.CodGrpObra_csgo IS NOT NULL) ", If(grupoObra, String.Empty).Replace("'", "''")))

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarConfigGanttGruposDeObra(grupoObra As String) As ADODB.Recordset

        Try

            Dim ent As New SqlClientEntity()
            Dim sql As New Text.StringBuilder()

            ' Reads only the working-day setting used by the Gantt view from the planning
            ' configuration.
            sql.Append(String.Format("SELECT DiaUtilGantt_cvgo,
                                CodGrpObra_cvgo
                           FROM ConfigPlanGruposDeObra  
                          WHERE CodGrpObra_cvgo = '{0}'", If(grupoObra, String.Empty).Replace("'", "''")))

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarConfigAprovacoesGruposDeObra(grupoObra As String) As ADODB.Recordset
        Try

            Dim ent As New SqlClientEntity()
            Dim sql As New Text.StringBuilder()

            ' Returns the approval switch, the per-document approval counts and the partial-change
            ' flag for one group.
            sql.Append(String.Format("SELECT UtilizarAprovacoes_caeo,
                                NumAprovacaoContrato_caeo,
                                NumAprovacaoMedicao_caeo,
                                NumAprovacaoSolicitacaoPgto_caeo,
                                NumAprovacaoItensPedido_caeo,
                                NumAprovacaoCotacaoPorObra_caeo,
                                NumAprovacaoItensExtrapolados_caeo,
                                NumAprovacaoRequisicao_caeo,
                                NumAprovFechaCompra_caeo,
                                NumAprovacaoFatDireto_caeo,
                                CodGrpObra_caeo,
                                AlterarParcialContAprov_caeo
                           FROM ConfigAprovacaoGruposDeObra  
                          WHERE CodGrpObra_caeo = '{0}'", If(grupoObra, String.Empty).Replace("'", "''")))

            Return ent.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarEmpresasParaPgtoOuFaturamento() As Pessoas
        Dim ent As New SqlClientEntity
        Dim repPessoas As New Pessoas

        Dim sql As String

        Try
            ' UNION merges two sets: active persons with a PesSGQ row that satisfies the join
            ' condition, and active persons with no PesSGQ row at all. UNION also removes
            ' duplicate rows. ITEM is the constant 'A' on every row. NOLOCK reads without taking
            ' shared locks, so rows from uncommitted transactions can appear.
            sql = " SELECT *
                        FROM   (
                                    SELECT DISTINCT     Cod_Pes,
                                            Nome_Pes,
                                            NomeFant_Pes,
                                            'A'       AS ITEM
                                    FROM   Pessoas WITH (NOLOCK)
                                            INNER JOIN PesSGQ
                                                ON  PesSGQ.CodPessoas_pes = Pessoas.cod_pes
                                                AND (
                                                        Cliente_pes = 1
                                                        OR Fornecedor_pes = 1
                                                        OR Funcionario_pes = 1
                                                        OR CodPessoas_pes IS NULL
                                                    )
                                    WHERE  atInat_pes = 0
                                    UNION
                                    SELECT *
                                    FROM   (
                                                SELECT DISTINCT     Cod_Pes,
                                                        Nome_Pes,
                                                        NomeFant_Pes,
                                                        'A'       AS ITEM
                                                FROM   Pessoas WITH (NOLOCK)
                                                        LEFT JOIN PesSGQ WITH (NOLOCK)
                                                            ON  (Pessoas.Cod_Pes = PesSGQ.CodPessoas_Pes)
                                                WHERE  atInat_pes = 0
                                                        AND PesSGQ.CodPessoas_pes IS NULL
                                            ) AS Pessoas
                                ) AS Pessoas
                        ORDER BY cod_pes "

            ' sql is already a String, so ToString returns it unchanged. The result fills the
            ' Pessoas repository, which is returned to the caller.
            repPessoas.loadDefaultView(sql.ToString())

            Return repPessoas

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Gravar"

    Public Sub GravarGruposDeEmpresa(infoGruposDeEmpresa As GruposDeEmpresaInfo)
        Try
            Dim repGruposDeEmpresa As New GruposDeEmpresa
            ' Upsert keyed by Codigo_cger: the group is inserted when the key has no row and
            ' altered otherwise.
            repGruposDeEmpresa.LoadByPrimaryKey(infoGruposDeEmpresa.Codigo_cger)

            If (repGruposDeEmpresa.RowCount = 0) Then
                repGruposDeEmpresa.Insert(infoGruposDeEmpresa)
            Else
                repGruposDeEmpresa.Alter(infoGruposDeEmpresa)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirGrupoDeEmpresa(ByVal codigoGrupo As String)
        Try
            Dim repParametrizacoes As New GruposDeEmpresa

            ' The nine configuration deletions run before the group row is removed, so no
            ' configuration row keyed by this group outlives it. If one of them throws, the steps
            ' after it do not run.
            ExcluirConfigAprovacoesGrupoEmpresa(codigoGrupo)
            ExcluirConfigCapVendaGrupoEmpresa(codigoGrupo)
            ExcluirConfigContabilGrupoEmpresa(codigoGrupo)
            ExcluirConfigFinanceiroGrupoEmpresa(codigoGrupo)
            ExcluirConfigFiscalGrupoEmpresa(codigoGrupo)
            ExcluirConfigObrasGrupoEmpresa(codigoGrupo)
            ExcluirConfigSGQGrupoEmpresa(codigoGrupo)
            ExcluirConfigSuprimentosGrupoEmpresa(codigoGrupo)
            ExcluirConfigVendasGrupoEmpresa(codigoGrupo)

            ' DeleteFromQuery removes every row matching the Where filter, which here is the
            ' single group code.
            repParametrizacoes.Where.Codigo_cger.Value = codigoGrupo
            repParametrizacoes.Query.DeleteFromQuery()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub GravarConfigContabilGrupoEmpresa(infoConfigContabil As ConfigContabilGrupoDeEmpresaInfo)
        Try
            Dim repConfigContabil As New ConfigContabilGrupoDeEmpresa
            ' Same insert-or-alter pattern as GravarGruposDeEmpresa, keyed by CodGrpEmp_ccep.
            repConfigContabil.LoadByPrimaryKey(infoConfigContabil.CodGrpEmp_ccep)

            If (repConfigContabil.RowCount = 0) Then
                repConfigContabil.Insert(infoConfigContabil)
            Else
                repConfigContabil.Alter(infoConfigContabil)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
