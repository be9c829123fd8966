' Reads the configuration of groups of companies and writes a standard planning structure made of
' a header, service rows and input rows. Every read builds SQL text and loads it into an ADO
' Recordset through SqlClientEntity, or loads entity objects by key or filter. Text values are
' embedded after doubling single quotes. A structure is saved by calling GravarEstruturaPadrao for
' the header number, then either GravarServicoInsumoEstruturaPadrao, which writes each service and
' its inputs at once, or the EmMassa variant, which only queues INSERT text in the shared
' cmdSQLGravarEstrutura. That queue runs only when ExecutarComando is called, so queued calls must
' come before it on the same instance.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports UAUADODB

<ComClass()>
Partial Public Class GerParametrizacoesGrupo
    Implements IDisposable

    Private _EventosAcoesValue As New ObrasEventos
    Private rsConfigSuprimentos As Recordset = New RecordsetClass
    Private rsConfigAcompEntrega As Recordset = New RecordsetClass
    Private rsConfigPlanejamento As Recordset = New RecordsetClass
    Private rsConfigAplicacaoMaterial As Recordset = New RecordsetClass
    Private rsConfigGantt As Recordset = New RecordsetClass

    Private repConfigAprovacoes As New ConfigAprovacaoGruposDeObra
    Private repPlanPadrao As New PlanProdPadrao
    Private gerConfigUau As New GerConfiguracoesUAU

    Private listaObrasGrupo As New List(Of ObrasInfo)
    Private listaItensPlanPadrao As New List(Of PlanTotalPadraoInfo)
    Private listaServicosPlanPadrao As New List(Of PlanTotalPadraoInfo)
    Private listaInsumosPlanPadrao As New List(Of InsumoPlanPadrao)
    Private listaItensPlan As New List(Of PlanTotalInfo)
    Private listaServicosPlan As New List(Of PlanTotalInfo)
    Private listaServicosPlanServ As New List(Of PlanServInfo)
    Private listaInsumosPlan As New List(Of CompInsInfo)
    Private listaDadosInsumosPlan As New List(Of PlanInsumoInfo)
    ''' <summary>
    ''' Holds the user name given through the write-only Usuario property.
    ''' </summary>
    Private usuarioAlteracao As String

    Private _LogAtualizacao As String
    ''' <summary>
    ''' Shared by every GravarServicoInsumoEstruturaPadraoEmMassa call on this instance, so commands
    ''' from several services pile up in call order until ExecutarComando runs them.
    ''' </summary>
    Private cmdSQLGravarEstrutura As New ComandosSQLNoQuery
    Private _habilitarFollowUP As Byte

    Public WriteOnly Property Usuario As String
        Set(value As String)
            usuarioAlteracao = value
        End Set
    End Property

    Public ReadOnly Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property
    Public Property logAtualizacao() As String
        Get
            Return _LogAtualizacao
        End Get
        Set(ByVal Value As String)
            _LogAtualizacao = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns one row per group with a count column for each configuration area. Several areas are
    ''' exposed more than once under other names, for example ConfigVenda repeated as ConfigReserva,
    ''' ConfigProposta and others, so callers can read any area by its own column name. OUTER APPLY
    ''' keeps groups that have no rows in an area, giving a count of 0 there. ConfigCapVenda counts
    ''' a TOP 1 subquery, so it is only ever 0 or 1. ConfigRelatorios is 1 when ConfigVenda,
    ''' ConfigSuprimentos or ConfigContabil equals exactly 1, otherwise 0.
    ''' </summary>
    Public Function ConsultarGruposDeEmpresa(statusGrupo As EnumStatusAtivoInativo,
                                             Optional ByVal grupoEmpresa As String = "") As Recordset
        Try
            Dim _sqlClientEntity As New SqlClientEntity
            Dim sSql As New System.Text.StringBuilder
            Dim rsGruposEmpresa As Recordset

            sSql.Append(" SELECT GruposDeEmpresa.*, " & _
                        " ConfigContabil, " & _
                        " ConfigFiscal, " & _
                        " ConfigFiscal AS ConfigTributaria, " & _
                        " ConfigSGQ AS ConfigQualidade," & _
                        " ConfigCapVenda," & _
                        " ConfigAprovacoes," & _
                        " ConfigVenda AS ConfigReserva," & _
                        " ConfigVenda AS ConfigProposta," & _
                        " ConfigVenda," & _
                        " ConfigVenda AS ConfigComissao," & _
                        " ConfigVenda AS ConfigBoletos," & _
                        " ConfigVenda AS ConfigBoletosAvulsos," & _
                        " ConfigVenda AS ConfigRenegociacao," & _
                        " ConfigFinanceiro," & _
                        " ConfigFinanceiro AS ConfigCheques," & _
                        " CASE WHEN ConfigVenda = 1 OR ConfigSuprimentos = 1 OR ConfigContabil = 1 THEN 1 ELSE 0 END ConfigRelatorios," & _
                        " ConfigSuprimentos," & _
                        " ConfigObras" & _
                        " FROM GruposDeEmpresa " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigAprovacoes " & _
                        "            FROM ConfigAprovacaoGrupoDeEmpresa" & _
                        "            WHERE CodGrpEmp_caep = Codigo_cger) AS ConfigAprovacaoGrupoDeEmpresa " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigCapVenda " & _
                        "            FROM(SELECT TOP 1 CodGrpEmp_ccvge  AS ConfigCapVenda" & _
                        "                    FROM ConfigCapVendaGrupoDeEmpresa" & _
                        "                    WHERE CodGrpEmp_ccvge = Codigo_cger) AS ConfigCapVendaGrupoDeEmpresa) AS ConfigCapVendaGrupoDeEmpresa " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigContabil" & _
                        "            FROM ConfigContabilGrupoDeEmpresa" & _
                        "            WHERE CodGrpEmp_ccep = Codigo_cger) AS ConfigContabilGrupoDeEmpresa  " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigFinanceiro" & _
                        "            FROM ConfigFinanceiroGrupoDeEmpresa" & _
                        "            WHERE ConfigFinanceiroGrupoDeEmpresa.CodGrpEmp_cfge = Codigo_cger) AS ConfigFinanceiroGrupoDeEmpresa  " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigFiscal" & _
                        "            FROM ConfigFiscalGrupoDeEmpresa" & _
                        "            WHERE ConfigFiscalGrupoDeEmpresa.CodGrpEmp_cfge = Codigo_cger) AS ConfigFiscalGrupoDeEmpresa " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigObras" & _
                        "            FROM ConfigObrasGrupoDeEmpresa" & _
                        "            WHERE CodGrpEmp_coge = Codigo_cger) AS ConfigObrasGrupoDeEmpresa " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigSGQ" & _
                        "            FROM ConfigSGQGrupoDeEmpresa" & _
                        "            WHERE CodGrpEmp_csep = Codigo_cger) AS ConfigSGQGrupoDeEmpresa " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigSuprimentos" & _
                        "            FROM ConfigSuprimentosGrupoDeEmpresa" & _
                        "            WHERE CodGrpEmp_csge = Codigo_cger) AS ConfigSuprimentosGrupoDeEmpresa  " & _
                        "OUTER APPLY(SELECT COUNT(1) AS ConfigVenda" & _
                        "            FROM ConfigVendasGrupoDeEmpresa" & _
                        "            WHERE CodGrpEmp_cvge = Codigo_cger) AS ConfigVendasGrupoDeEmpresa ")

            If Not statusGrupo = EnumStatusAtivoInativo.todos Then
                sSql.AppendLine(String.Format(" WHERE AtInat_cger = {0} ", Byte.Parse(statusGrupo)))
            End If

            If Not String.IsNullOrEmpty(grupoEmpresa) Then
                If Not statusGrupo = EnumStatusAtivoInativo.todos Then
                    sSql.AppendLine(String.Format(" AND Codigo_cger = '{0}' ", Replace(grupoEmpresa, "'", "''")))
                Else
                    sSql.AppendLine(String.Format(" WHERE Codigo_cger = '{0}' ", Replace(grupoEmpresa, "'", "''")))
                End If
            End If

            ' No parameters are passed; all values are already written into the SQL text.
            rsGruposEmpresa = _sqlClientEntity.LoadSqlRecordset(sSql.ToString(), Nothing)

            Return rsGruposEmpresa

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PossuiConfigGrupoDeEmpresas(ByVal grupoEmpresa As String) As Boolean
        Try
            Dim _sqlClientEntity As New SqlClientEntity
            Dim sSql As New Text.StringBuilder
            Dim rsGruposEmpresa As Recordset = New RecordsetClass

            rsGruposEmpresa = ConsultarGruposDeEmpresa(EnumStatusAtivoInativo.todos, grupoEmpresa)

            If Not rsGruposEmpresa.RecordCount = 0 Then
                ' Each area counts as configured when its count is above 0. ConfigRelatorios and the aliased columns
                ' are not checked because they repeat the counts already listed here.
                If rsGruposEmpresa.Fields.Item("ConfigContabil").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigFiscal").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigQualidade").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigCapVenda").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigAprovacoes").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigVenda").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigFinanceiro").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigSuprimentos").Value > 0 Or _
                   rsGruposEmpresa.Fields.Item("ConfigObras").Value > 0 Then

                    Return True
                End If
            End If

            Return False


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the GruposDeEmpresa entity by primary key and returns its default view. When no row
    ''' has that key, the returned recordset is simply empty.
    ''' </summary>
    Public Function ConsultarGrupoDeEmpresa(ByVal grupoObra As String) As Recordset
        Try

            Dim gruposDeEmpresa As New GruposDeEmpresa
            gruposDeEmpresa.LoadByPrimaryKey(grupoObra)

            Return gruposDeEmpresa.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads the accounting flags for one group, using the SQL text built by
    ''' MontarConsultaConfigContabeisPorGrupoEmp.
    ''' </summary>
    Public Function ConsultarConfigContabeisPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset
        Try
            Dim _sqlClientEntity As New SqlClientEntity
            Dim rstConfigContabeis As Recordset

            Dim sSql As String = MontarConsultaConfigContabeisPorGrupoEmp(grupoEmpresa)

            rstConfigContabeis = _sqlClientEntity.LoadSqlRecordset(sSql, Nothing)

            Return rstConfigContabeis

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a SELECT of the accounting flag columns of ConfigContabilGrupoDeEmpresa for one group
    ''' code, with single quotes in the code doubled.
    ''' </summary>
    Private Function MontarConsultaConfigContabeisPorGrupoEmp(ByVal grupoEmpresa As String) As String
        Try
            Return String.Format("SELECT ccge.CodGrpEmp_ccep, ccge.ContabilizarPrincipalJurosPrice_ccep," & _
                                "       ccge.ContabilizarFolhaEmpPagamento_ccep, ccge.NaoAgruparLancDeposito_ccep," & _
                                "       ccge.NaoAgruparLancFolha_ccep, ccge.ProcessarChequeEletronicos_ccep," & _
                                "       ccge.ProcessarChequesBorderos_ccep, ccge.NaoQuebrarLinhaContabil_ccep," & _
                                "       ccge.ImprimirUsuarioRodapeContabil_ccep," & _
                                "       ccge.ContraPartidaExtratoRazao_ccep, ccge.UtilizarHistContabilCAP_ccep," & _
                                "       ccge.HistContabilComplementarObrigatorio_ccep," & _
                                "       ccge.MostrarNominalHistPadrao_ccep, ccge.ProcessarDescontoAntecipacao_ccep," & _
                                "       ccge.JuntarHistPersonCAPHistContabilPadrao_ccep," & _
                                "       ccge.ObrigarEscrituracaoECD_ccep, ccge.AgruparLancContrapartida_ccep" & _
                                " FROM ConfigContabilGrupoDeEmpresa  ccge" & _
                                " WHERE CodGrpEmp_ccep = '{0}'", Replace(grupoEmpresa, "'", "''"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Num_ppl above 0 marks a header that already exists. It is altered in place and its own
    ''' number is returned, for example 15 gives back 15. A value of 0 or below inserts a new header
    ''' and returns the number that Insert gives back. Callers use that number as NumPpl_plt for the
    ''' service rows.
    ''' </summary>
    Public Function GravarEstruturaPadrao(ByVal planProdPadraoInfo As PlanProdPadraoInfo) As Integer
        Dim planProdPadrao As New PlanProdPadrao
        Try
            If planProdPadraoInfo.Num_ppl > 0 Then
                planProdPadrao.Alter(planProdPadraoInfo)
                Return planProdPadraoInfo.Num_ppl
            Else
                Return planProdPadrao.Insert(planProdPadraoInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes rows at once. The service is inserted first because its returned number becomes
    ''' NumPlt_pi of every input. Each input then takes NumPpl_pi from the service's NumPpl_plt. The
    ''' input objects in the list are changed in place. An empty list writes only the service row.
    ''' </summary>
    Public Sub GravarServicoInsumoEstruturaPadrao(ByVal planTotalPadrao As PlanTotalPadraoInfo, ByVal listaPlanInsumoPadrao As List(Of PlanInsumoPadraoInfo))
        Dim planTotalPadraoGenerico As New PlanTotalPadrao
        Dim planInsumoPadraoGenerico As New PlanInsumoPadrao

        Try
            Dim codItemPlanTotalInseridoSequencial As Integer

            codItemPlanTotalInseridoSequencial = planTotalPadraoGenerico.Insert(planTotalPadrao)
            For Each _planInsumoPadrao In listaPlanInsumoPadrao
                _planInsumoPadrao.NumPpl_pi = planTotalPadrao.NumPpl_plt
                _planInsumoPadrao.NumPlt_pi = codItemPlanTotalInseridoSequencial
                planInsumoPadraoGenerico.Insert(_planInsumoPadrao)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only queues SQL; nothing reaches the database until ExecutarComando runs. Inputs get
    ''' NumPpl_pi here but no NumPlt_pi, because the input INSERT links to the service through
    ''' IDENT_CURRENT('PlanTotalPadrao') at run time. That works only because each input INSERT is
    ''' queued right after its own service INSERT.
    ''' </summary>
    Public Sub GravarServicoInsumoEstruturaPadraoEmMassa(ByVal planTotalPadrao As PlanTotalPadraoInfo, ByVal listaPlanInsumoPadrao As List(Of PlanInsumoPadraoInfo))
        Dim planTotalPadraoGenerico As New PlanTotalPadrao
        Dim planInsumoPadraoGenerico As New PlanInsumoPadrao
        Dim sqlInserirPlanTotalPadrao As New Text.StringBuilder

        Try
            cmdSQLGravarEstrutura.AdicionarComando(MontarInsertPlanTotalPadrao(planTotalPadrao))

            For Each itemPlanInsumoPadrao In listaPlanInsumoPadrao
                itemPlanInsumoPadrao.NumPpl_pi = planTotalPadrao.NumPpl_plt

                cmdSQLGravarEstrutura.AdicionarComando(MontarInsertPlanInsumoPadrao(itemPlanInsumoPadrao))
            Next

            ' Adds the text of sqlInserirPlanTotalPadrao, which nothing in this method fills, so
            ' the queued command is an empty string.
            cmdSQLGravarEstrutura.AdicionarComando(sqlInserirPlanTotalPadrao.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs every command queued by the EmMassa calls, in the order they were added, passing a
    ''' progress message and the flag True to ExecutarComandos.
    ''' </summary>
    Public Sub ExecutarComando()
        cmdSQLGravarEstrutura.ExecutarComandos("Gravando árvore do planejamento.", True)
    End Sub

    ''' <summary>
    ''' Builds one INSERT for a service row. Text columns, Custo_plt among them, are quoted with
    ''' single quotes doubled. The Boolean fields RateioCRD_plt, ValidarCusto_plt and Integrado_plt
    ''' become 1 or 0. Numeric values are written unquoted, as String.Format renders them.
    ''' </summary>
    Private Function MontarInsertPlanTotalPadrao(ByVal itemPlanTotalPadrao As PlanTotalPadraoInfo) As String
        Dim sqlItemPlanTotalPadrao As String
        Try
            sqlItemPlanTotalPadrao = String.Format(" INSERT INTO PlanTotalPadrao" & vbNewLine &
                      "(" & vbNewLine &
                        "  NumPpl_plt," & vbNewLine &
                        "  Item_plt," & vbNewLine &
                        "  Serv_plt," & vbNewLine &
                        "  Id_plt," & vbNewLine &
                        "  Descr_plt," & vbNewLine &
                        "  g1g2_plt," & vbNewLine &
                        "  ProdEq_plt," & vbNewLine &
                        "  Custo_plt," & vbNewLine &
                        "  Anexos_plt," & vbNewLine &
                        "  Qtde_plt," & vbNewLine &
                        "  Unid_plt," & vbNewLine &
                        "  RateioCRD_plt," & vbNewLine &
                        "  ValidarCusto_plt," & vbNewLine &
                        "  TipoControle_plt," & vbNewLine &
                        "  Integrado_plt," & vbNewLine &
                        "  AtInat_plt" & vbNewLine &
                      ")" & vbNewLine &
                    "VALUES" & vbNewLine &
                      "(" & vbNewLine &
    "        {0}," & vbNewLine &
    "        '{1}'," & vbNewLine &
         "   '{2}'," & vbNewLine &
         "   {3}," & vbNewLine &
         "   '{4}'," & vbNewLine &
         "   {5}," & vbNewLine &
         "   {6}," & vbNewLine &
         "   '{7}'," & vbNewLine &
         "   {8}," & vbNewLine &
         "   {9}," & vbNewLine &
         "   '{10}'," & vbNewLine &
         "   {11}," & vbNewLine &
         "   {12}," & vbNewLine &
         "   {13}," & vbNewLine &
         "   {14}," & vbNewLine &
         "   {15}" & vbNewLine &
                       ")",
                          itemPlanTotalPadrao.NumPpl_plt,
                          Replace(itemPlanTotalPadrao.Item_plt, "'", "''"),
                          Replace(itemPlanTotalPadrao.Serv_plt, "'", "''"),
                          itemPlanTotalPadrao.Id_plt,
                          Replace(itemPlanTotalPadrao.Descr_plt, "'", "''"),
                          itemPlanTotalPadrao.G1g2_plt,
                          itemPlanTotalPadrao.ProdEq_plt,
                          Replace(itemPlanTotalPadrao.Custo_plt, "'", "''"),
                          itemPlanTotalPadrao.Anexos_plt,
                          itemPlanTotalPadrao.Qtde_plt,
                          Replace(itemPlanTotalPadrao.Unid_plt, "'", "''"),
                          If(itemPlanTotalPadrao.RateioCRD_plt, 1, 0),
                          If(itemPlanTotalPadrao.ValidarCusto_plt, 1, 0),
                          itemPlanTotalPadrao.TipoControle_plt,
                          If(itemPlanTotalPadrao.Integrado_plt, 1, 0),
                          itemPlanTotalPadrao.AtInat_plt)

            Return sqlItemPlanTotalPadrao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one INSERT for an input row. Placeholder {1} receives the literal text
    ''' IDENT_CURRENT('PlanTotalPadrao'), so the server fills NumPlt_pi with the latest identity of
    ''' PlanTotalPadrao when the command runs. The date placeholder has no quotes around it, so the
    ''' text returned by MetodosGerais.FormatarDataBD goes into the SQL as is.
    ''' </summary>
    Private Function MontarInsertPlanInsumoPadrao(ByVal itemPlanInsumoPadrao As PlanInsumoPadraoInfo) As String
        Dim sqlItemPlanInsumoPadrao As String
        Try
            sqlItemPlanInsumoPadrao = String.Format(" INSERT INTO PlanInsumoPadrao" & vbNewLine &
                      "(" & vbNewLine &
                        "  CodIns_pi," & vbNewLine &
                        "  NumPlt_pi," & vbNewLine &
                        "  NumPpl_pi," & vbNewLine &
                        "  AtInat_pi," & vbNewLine &
                        "  UsrAlt_pi," & vbNewLine &
                        "  DataAlt_pi," & vbNewLine &
                        "  Unid_pi" & vbNewLine &
                      ")" & vbNewLine &
                    "VALUES" & vbNewLine &
                      "(" & vbNewLine &
    "    '{0}'," & vbNewLine &
    "    {1}," & vbNewLine &
         "   {2}," & vbNewLine &
         "   {3}," & vbNewLine &
         "   '{4}'," & vbNewLine &
         "   {5}," & vbNewLine &
         "   '{6}'                        " & vbNewLine &
                       ")",
                          Replace(itemPlanInsumoPadrao.CodIns_pi, "'", "''"),
                          "IDENT_CURRENT('PlanTotalPadrao')",
                          itemPlanInsumoPadrao.NumPpl_pi,
                          itemPlanInsumoPadrao.AtInat_pi,
                          Replace(itemPlanInsumoPadrao.UsrAlt_pi, "'", "''"),
                          MetodosGerais.FormatarDataBD(itemPlanInsumoPadrao.DataAlt_pi, False),
                          Replace(itemPlanInsumoPadrao.Unid_pi, "'", "''"))

            Return sqlItemPlanInsumoPadrao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes the input rows and then the service rows whose structure number equals codigo.
    ''' Deleting inputs first leaves no input pointing at a service row that is already gone. The
    ''' PlanProdPadrao header row itself is not deleted here.
    ''' </summary>
    Public Sub DeletarItensDaEstruturaPadrao(ByVal codigo As Integer)
        Dim itemPlanota As New PlanTotalPadrao
        Dim itemInsumoTotal As New PlanInsumoPadrao
        Try

            itemInsumoTotal.Where.NumPpl_pi.Value = codigo
            itemInsumoTotal.Query.DeleteFromQuery()

            itemPlanota.Where.NumPpl_plt.Value = codigo
            itemPlanota.Query.DeleteFromQuery()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one PlanProd row has NumPadrao_ppl equal to codigo, meaning some
    ''' production plan was created from this standard structure.
    ''' </summary>
    Public Function PossuiEstruturaPadraoVinculadasAoPlanProd(ByVal codigo As Integer) As Boolean
        Try
            Dim _PlanProd As New PlanProd
            _PlanProd.Where.NumPadrao_ppl.Value = codigo
            _PlanProd.Query.Load()

            Return _PlanProd.RowCount <> 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins PlanProd to its work by company and work code, then to the work's group of works and
    ''' to that group's planning entries. Returns True when a plan built from codigoEstrutura
    ''' belongs to a work of group codigoGrupo. Because the joins are inner joins, works with no
    ''' group and groups with no planning entry never match. Extra rows from several planning
    ''' entries make no difference, since only RecordCount &gt; 0 is tested.
    ''' </summary>
    Public Function PossuiGrupodeObraVinculadoAoPlanProd(ByVal codigoGrupo As String, ByVal codigoEstrutura As Integer) As Boolean
        Try
            Dim _sqlClientEntity As New SqlClientEntity
            Dim sSql As New Text.StringBuilder
            Dim rsGruposEmpresa As RecordsetClass

            sSql.Append(String.Format("SELECT PlanProd.*" & vbNewLine &
                         "FROM PlanProd" & vbNewLine &
                         "INNER JOIN Obras ON Obras.Empresa_obr = PlanProd.Empresa_ppl" & vbNewLine &
                         "AND Obras.cod_obr = PlanProd.Obra_ppl" & vbNewLine &
                         "INNER JOIN GruposDeObra gdo ON gdo.Codigo_cger = Obras.codGrupo_obr" & vbNewLine &
                         "INNER JOIN gruposdeobraplanejamentos gop ON gop.CodGrupo_gop = gdo.Codigo_cger" & vbNewLine &
                         "WHERE PlanProd.numpadrao_ppl = {0}" & vbNewLine &
                           "AND gop.CodGrupo_gop = '{1}'", codigoEstrutura, Replace(codigoGrupo, "'", "''")))
            rsGruposEmpresa = _sqlClientEntity.LoadSqlRecordset(sSql.ToString, Nothing)

            Return rsGruposEmpresa.RecordCount > 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the fiscal configuration of one group. The same table AplicacaoProdInsumo is joined
    ''' four times under different aliases to get descriptions for goods and services, both incoming
    ''' and outgoing. The LEFT JOINs keep the configuration row even when a referenced code has no
    ''' match, leaving that description null. The CASE columns label Provisionamento values 0 to 2
    ''' and TipoContribuinteICMS values 1 to 3; any other value gives null.
    ''' </summary>
    Public Function ConsultarConfigFiscaisPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset
        Try
            Dim _sqlClientEntity As New SqlClientEntity
            Dim sSql As New Text.StringBuilder
            Dim rstConfigFiscais As Recordset

            sSql.Append(String.Format("SELECT NaoTerItensDuplicadoNota_cfge," & vbNewLine &
                                "NaoVincularMesmoDocFiscal_cfge," & vbNewLine &
                                "DesconsiderarZeroAEsquerda_cfge," & vbNewLine &
                                "Provisionamento_cfge," & vbNewLine &
                                "CASE WHEN Provisionamento_cfge = 0 THEN '0 - Não provisionado' WHEN Provisionamento_cfge = 1 THEN '1 - Provisionado'  WHEN Provisionamento_cfge = 2 THEN '2 - Pela data da nota fiscal' END AS DescProvisionamento," & vbNewLine &
                                "CodigoArb_cfge," & vbNewLine &
                                "Descr_arb," & vbNewLine &
                                "TipoContribuinteICMS_cfge," & vbNewLine &
                                "CASE WHEN TipoContribuinteICMS_cfge = 1 THEN '1 - Contribuinte ICMS' WHEN TipoContribuinteICMS_cfge = 2 THEN '2 - Contribuinte isento'  WHEN TipoContribuinteICMS_cfge = 3 THEN '3 - Não contribuinte' END AS DescTipoContribuinteICMS," & vbNewLine &
                                "NumApiEntrada_cfge," & vbNewLine &
                                "apiEnt.Descr_api AS DescrApiEntrada_api," & vbNewLine &
                                "NumApiSaida_cfge," & vbNewLine &
                                "apiSai.Descr_api AS DescrApiSaida_api," & vbNewLine &
                                "NumApiEntradaServ_cfge," & vbNewLine &
                                "apiEntServ.Descr_api AS DescrApiEntServ_api," & vbNewLine &
                                "NumApiSaidaServ_cfge," & vbNewLine &
                                "apiSaiServ.Descr_api AS DescrApiSaidaServ_api" & vbNewLine &
                     "FROM ConfigFiscalGrupoDeEmpresa  " & vbNewLine &
                "LEFT JOIN AtividadeReceitaBruta" & vbNewLine &
                       "ON Codigo_arb = CodigoArb_cfge" & vbNewLine &
                "LEFT JOIN AplicacaoProdInsumo AS apiEnt" & vbNewLine &
                       "ON apiEnt.Num_api = NumApiEntrada_cfge" & vbNewLine &
                "LEFT JOIN AplicacaoProdInsumo AS apiSai" & vbNewLine &
                       "ON apiSai.Num_api = NumApiSaida_cfge" & vbNewLine &
                "LEFT JOIN AplicacaoProdInsumo AS apiEntServ" & vbNewLine &
                       "ON apiEntServ.Num_api = NumApiEntradaServ_cfge" & vbNewLine &
                "LEFT JOIN AplicacaoProdInsumo AS apiSaiServ" & vbNewLine &
                       "ON apiSaiServ.Num_api = NumApiSaidaServ_cfge" & vbNewLine &
                    "WHERE CodGrpEmp_cfge = '{0}'", Replace(grupoEmpresa, "'", "''")))
            rstConfigFiscais = _sqlClientEntity.LoadSqlRecordset(sSql.ToString, Nothing)

            Return rstConfigFiscais

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
