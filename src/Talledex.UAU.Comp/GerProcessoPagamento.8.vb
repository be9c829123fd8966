' Builds the SQL text for a query over Parc_Proc rows by taking the column set from
' MontarObjetoCamposProcEmissao, adding more columns, then taking the join set from
' MontarObjetoRelacionamentoProcEmissao and adding more joins. Joins added later refer to earlier
' ones by name (Parc_Proc, Empresas, DadosProcParam, CodigoServicoFiscal), so the order of the Add
' calls matters. An inline UNION query, joined under the alias TabRelatorio, attaches
' NotasFiscaisEnt and RelatorioAdmObra data to each Parc_Proc row. The returned string is the
' query object's GenerateSQL("AND") output followed by hand-written SQL: TabRelatorio's key
' conditions, the ParcelaRiscoSacado and ContratoRiscoSacado joins, an optional NFTemp filter,
' payment-file and GruposDeObra joins, and the caller's approval filter.
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

#Region "Centralizar com CP008TMPFILTRONF"
    Public Function MontarObjetoConsultaProcEmissaoComFiltroNF(
            ByVal usuarioLogin As String,
            ByVal adicionarFiltroNf As Boolean,
            ByVal tabelaTempFiltroNF As String,
            ByVal empresaObra As String,
            ByVal tipoParametroTela As Byte,
            ByVal cheques As String,
            Optional ByVal blnSelecionouTodasObras As Boolean = False,
            Optional ByVal filtroAprovacao As String = ""
    ) As String

        Try
            Dim objDados As New Dados_Proc
            Dim objGerProcPagamento As New GerProcessoPagamento
            Dim strSQLQuery, strSQLWhere As New StringBuilder

            ' The base column list comes from MontarObjetoCamposProcEmissao on a fresh
            ' GerProcessoPagamento instance, and the lines below append to it, so a column that
            ' also exists in the base list could appear twice.
            objDados = objGerProcPagamento.MontarObjetoCamposProcEmissao()

            With objDados
                .Query.AddResultColumn("User_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("CodForn_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("Data_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("TipoDoc_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("IntExt_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("ObrFiscal_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("Contato_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("EmpPaga_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("EmpFatura_Proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("CategProc_proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("Anexos_proc", Nothing, "Dados_Proc")
                .Query.AddResultColumn("NumEnt_Proc", Nothing, "Dados_Proc")

                ' Pessoas is joined four times under the aliases Pessoas, Pessoas1, Pessoas2 and
                ' Pessoas3, so each Nome_pes column is given its own output alias and the alias
                ' named in the third argument decides which person it comes from.
                .Query.AddResultColumn("Nome_banco", "NomeBanco", "Bancos")
                .Query.AddResultColumn("Descri_banco", "DescriCCorrente", "CCorrente")
                .Query.AddResultColumn("Nome_pes", "NomeFornecedor", "Pessoas")
                .Query.AddResultColumn("Cpf_pes", "CnpjCpf", "Pessoas")
                .Query.AddResultColumn("NomeFant_Pes", "NomeFantFornecedor", "Pessoas")
                .Query.AddResultColumn("Nome_pes", "NomeEmp_Paga", "Pessoas1")
                .Query.AddResultColumn("Nome_pes", "NomeEmp_Fatura", "Pessoas2")
                .Query.AddResultColumn("Desc_cmf", Nothing, "CategoriasDeMovFin")
                .Query.AddResultColumn("Situacao_cont", Nothing, "Contratos")
                .Query.AddResultColumn("Descr_obr", Nothing, "Obras")
                .Query.AddResultColumn("Desc_emp", Nothing, "Empresas")
                .Query.AddResultColumn("PorcJuro_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("PorcMulta_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("TipoJuro_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("ReterImposto_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("NumCsf_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("TipoImposto_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("Aliquota_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("Protocolo_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("Adiantamento_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("QtdeParcelas_ProcPar", Nothing, "DadosProcParam")
                .Query.AddResultColumn("Nome_pes", "NomeBeneficiario", "Pessoas3")
                .Query.AddResultColumn("NumSeqParcela_pps", Nothing, "SequenciaParcelaProcesso")
                ' Builds a text key from the linked TributoVincProc row; NumTri_tvp 15 and
                ' TipoTri_tvp 2 give '15-2'. When the left join finds no row, both parts are NULL
                ' and SQL Server's default concatenation then yields NULL.
                .Query.AddResultExpression("CAST(TributoVincProc.NumTri_tvp AS VARCHAR) + '-' +  CAST(TributoVincProc.TipoTri_tvp AS VARCHAR)", "ChaveTributo_proc")

                ' These columns are read from the TabRelatorio derived table built further down,
                ' not from a base table, so their names must match that subquery's select list.
                .Query.AddResultColumn("Obra_RelAdmObr", Nothing, "TabRelatorio")
                .Query.AddResultColumn("descr_obr", "Desc_Obra_RelAdmObr", "TabRelatorio")
                .Query.AddResultColumn("Num_RelAdmObr", Nothing, "TabRelatorio")
                .Query.AddResultColumn("Descricao_RelAdmObr", Nothing, "TabRelatorio")
                .Query.AddResultColumn("Num_nfe", Nothing, "TabRelatorio")

                ' CONVERT with style 101 turns the value into date-only text, and converting that
                ' back to DATETIME drops the time, so any value becomes midnight of the same day.
                ' Style 108 on the next line keeps only the hh:mi:ss part.
                .Query.AddResultExpression("CONVERT(DATETIME, CONVERT(VARCHAR, DataAprovEmissao_proc, 101))", "DtAprovEmissao_proc")
                .Query.AddResultExpression("CONVERT(CHAR(10), DataAprovEmissao_proc, 108)", "HoraAprovEmissao_proc")

                .Query.AddResultColumn("Descr_csf", Nothing, "CodigoServicoFiscal")
                .Query.AddResultColumn("CodigoCsrf_csf", Nothing, "CodigoServicoFiscal")
                .Query.AddResultColumn("CodigoNbs_csf", Nothing, "CodigoServicoFiscal")
                .Query.AddResultColumn("EmpresaProcPaiReemb_ProcPar", Nothing, "DadosProcParam")

                .Query.AddResultColumn("Descr_nbs", Nothing, "TabNBS")

                ' For screen types 3 and 5 the columns come from a ProcessoArquivoPgtoGerado join
                ' that is added later as raw text. For every other value NULL placeholders keep
                ' the same output column names, so callers see the same result shape either way.
                If tipoParametroTela = 3 Or tipoParametroTela = 5 Then
                    .Query.AddResultColumn("NomeArquivoPgto_papg", Nothing, "ProcessoArquivoPgtoGerado")
                    .Query.AddResultColumn("StatusArquivo_papg", Nothing, "ProcessoArquivoPgtoGerado")
                    .Query.AddResultColumn("NomeArquivoBaixa_papg", Nothing, "ProcessoArquivoPgtoGerado")
                    .Query.AddResultColumn("OcorrenciaPagamento_papg", Nothing, "ProcessoArquivoPgtoGerado")
                Else
                    .Query.AddResultExpression("NULL", "NomeArquivoPgto_papg")
                    .Query.AddResultExpression("NULL", "StatusArquivo_papg")
                    .Query.AddResultExpression("NULL", "NomeArquivoBaixa_papg")
                    .Query.AddResultExpression("NULL", "OcorrenciaPagamento_papg")
                End If

                .Query.AddResultColumn("Codigo_cger", Nothing, "GruposDeObra")
                .Query.AddResultColumn("Desc_cger", Nothing, "GruposDeObra")

                .Query.AddResultColumn("Id_crs", Nothing, "ContratoRiscoSacado")
                .Query.AddResultColumn("Descricao_crs", Nothing, "ContratoRiscoSacado")

            End With

            ' Must run after the column setup and before the joins below, because those joins look
            ' up the Parc_Proc join by name in the returned object.
            objDados = objGerProcPagamento.MontarObjetoRelacionamentoProcEmissao(objDados)

            With objDados

                ' DadosProcParam is keyed on company, process number and obra. It is a left join,
                ' so Parc_Proc rows with no parameter record stay and their _ProcPar columns are
                ' NULL.
                .Joins.Add("DadosProcParam", JoinParameter.enumJoinType.Left)
                .Joins("DadosProcParam").Empresa_proc.JoinColumn = "Empresa_ProcPar"
                .Joins("DadosProcParam").Num_Proc.JoinColumn = "NumProc_ProcPar"
                .Joins("DadosProcParam").Obra_Proc.JoinColumn = "Obra_ProcPar"

                ' Empresas is added before Obras because the Obras join condition on the next
                ' lines refers to the Empresas join. Both are inner joins, so a row whose company
                ' or obra has no match is dropped.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_proc.JoinColumn = "Codigo_emp"
                .Joins.Add("Obras", JoinParameter.enumJoinType.Inner)
                .Joins("Obras").Obra_Proc.JoinColumn = "Cod_obr"
                .Joins("Obras").AddJoinCondition(.Joins("Empresas"), _Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"

                ' The four conditions link SequenciaParcelaProcesso to the full Parc_Proc key
                ' (company, obra, process, NumParc). A left join keeps rows that have no sequence
                ' entry.
                .Joins.Add("SequenciaParcelaProcesso", JoinParameter.enumJoinType.Left)
                .Joins("SequenciaParcelaProcesso").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.Empresa_proc, WhereParameter.Operand.Equal).JoinColumn = "Empresa_pps"
                .Joins("SequenciaParcelaProcesso").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.Obra_Proc, WhereParameter.Operand.Equal).JoinColumn = "Obra_pps"
                .Joins("SequenciaParcelaProcesso").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.Num_Proc, WhereParameter.Operand.Equal).JoinColumn = "NumProc_pps"
                .Joins("SequenciaParcelaProcesso").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.NumParc_Proc, WhereParameter.Operand.Equal).JoinColumn = "NumParc_pps"

                .Joins.Add("Contratos", JoinParameter.enumJoinType.Left)
                .Joins("Contratos").Empresa_proc.JoinColumn = "Empresa_cont"
                .Joins("Contratos").Obra_Proc.JoinColumn = "Obra_cont"
                .Joins("Contratos").Contrato_Proc.JoinColumn = "Cod_cont"

                .Joins.Add("CategoriasDeMovFin", JoinParameter.enumJoinType.Left)
                ' CategoriasDeMovFin is matched on the category code held in Parc_Proc, not on the
                ' process header.
                .Joins("CategoriasDeMovFin").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.CategMovFin_Proc, WhereParameter.Operand.Equal).JoinColumn = "Codigo_cmf"

                .Joins.Add("Pessoas", "Pessoas1", JoinParameter.enumJoinType.Left, False)
                .Joins("Pessoas1").EmpPaga_Proc.JoinColumn = "Cod_pes"
                .Joins.Add("Pessoas", "Pessoas2", JoinParameter.enumJoinType.Left, False)
                .Joins("Pessoas2").EmpFatura_Proc.JoinColumn = "Cod_pes"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodForn_Proc.JoinColumn = "Cod_pes"
                .Joins.Add("Pessoas", "Pessoas3", JoinParameter.enumJoinType.Left, False)
                ' Pessoas3 is matched on Parc_Proc.CodPesNovoBeneficiario_proc, so
                ' NomeBeneficiario is NULL when that column has no match.
                .Joins("Pessoas3").AddJoinCondition(.Joins("Parc_proc"), _Parc_Proc.Parameters.CodPesNovoBeneficiario_proc, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                .Joins.Add("CodigoServicoFiscal", JoinParameter.enumJoinType.Left)
                ' CodigoServicoFiscal is chained through the DadosProcParam join, and TabNBS is
                ' chained through CodigoServicoFiscal, so this order must be kept. Both are left
                ' joins, so a missing link only blanks the Descr_csf, CodigoCsrf_csf,
                ' CodigoNbs_csf and Descr_nbs columns.
                .Joins("CodigoServicoFiscal").AddJoinCondition(.Joins("DadosProcParam"), _DadosProcParam.Parameters.NumCsf_ProcPar, WhereParameter.Operand.Equal).JoinColumn = "Num_csf"

                .Joins.Add("TabNBS", JoinParameter.enumJoinType.Left)
                .Joins("TabNBS").AddJoinCondition(.Joins("CodigoServicoFiscal"), _CodigoServicoFiscal.Parameters.CodigoNbs_csf, WhereParameter.Operand.Equal).JoinColumn = "Codigo_nbs"

                .Joins.Add("TributoVincProc", JoinParameter.enumJoinType.Left)
                ' TributoVincProc uses the same four-part Parc_Proc key as
                ' SequenciaParcelaProcesso. It feeds the ChaveTributo_proc expression.
                .Joins("TributoVincProc").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.Empresa_proc, WhereParameter.Operand.Equal).JoinColumn = "Empresa_tvp"
                .Joins("TributoVincProc").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.Obra_Proc, WhereParameter.Operand.Equal).JoinColumn = "ObraProc_tvp"
                .Joins("TributoVincProc").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.Num_Proc, WhereParameter.Operand.Equal).JoinColumn = "NumProc_tvp"
                .Joins("TributoVincProc").AddJoinCondition(.Joins("Parc_Proc"), _Parc_Proc.Parameters.NumParc_Proc, WhereParameter.Operand.Equal).JoinColumn = "NumParcProc_tvp"
                ''do final da query
                If Not String.IsNullOrEmpty(empresaObra) Then
                    ' When all obras were selected, the content of empresaObra is not used, only
                    ' whether it is empty. The list comes from the OBRUSR pairs of the login whose
                    ' Obras.status_obr is below 1 or equal to 3. Single quotes in the login are
                    ' doubled before it is embedded, so a login such as O'Neil becomes O''Neil.
                    If blnSelecionouTodasObras Then
                        .Joins.Add(
                            "SELECT OBRUSR.Emp_uo AS Empresa, OBRUSR.Obr_uo AS Obra FROM OBRUSR
                                INNER JOIN Obras On ObrUsr.obr_uo = Obras.cod_obr And ObrUsr.emp_uo = Obras.empresa_obr
                                WHERE Usr_uo = '" + Replace(usuarioLogin, "'", "''") + "' AND (Obras.status_obr < 1 Or Obras.status_obr = 3)",
                            "EmpObras", JoinParameter.enumJoinType.Inner, True)

                        ' Both branches expose the columns Empresa and Obra, so the inner join on
                        ' Empresa_proc and Obra_Proc limits the result to the listed pairs.
                        .Joins("EmpObras").Empresa_proc.JoinColumn = "Empresa"
                        .Joins("EmpObras").Obra_Proc.JoinColumn = "Obra"

                    Else
                        ' empresaObra is passed to fn_ListEmpObr together with a comma as the
                        ' second argument, with its single quotes doubled.
                        .Joins.Add("SELECT * FROM fn_ListEmpObr('" + Replace(empresaObra, "'", "''") + "',',')",
                                    "EmpObras", JoinParameter.enumJoinType.Inner, True)

                        .Joins("EmpObras").Empresa_proc.JoinColumn = "Empresa"
                        .Joins("EmpObras").Obra_Proc.JoinColumn = "Obra"
                    End If
                End If

                ''caso haverá NF de origem
                strSQLQuery.Append(" SELECT DISTINCT COALESCE(RelADM.Descricao_RelAdmObr,")
                ' First UNION branch. It takes each Notfisc_Proc row that is joined to its
                ' NotasFiscaisEnt and Parc_Proc rows. The report data is taken from the report
                ' stored on the NotasFiscaisEnt row (RelADM) when there is one, and otherwise from
                ' the RelAdmObraProc link (RelatorioAdmObra); COALESCE picks them in that order.
                strSQLQuery.Append("    RelatorioAdmObra.Descricao_RelAdmObr) AS Descricao_RelAdmObr,")
                strSQLQuery.Append("    COALESCE(RelADM.Num_RelAdmObr, RelatorioAdmObra.Num_RelAdmObr) AS Num_RelAdmObr,")
                strSQLQuery.Append("    COALESCE(RelADM.Obra_RelAdmObr, RelatorioAdmObra.Obra_RelAdmObr) AS Obra_RelAdmObr,")
                strSQLQuery.Append("    COALESCE(obr.descr_obr, Obras.descr_obr) AS descr_obr,")
                strSQLQuery.Append("    NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, Notfisc_Proc.Num_Proc,")
                strSQLQuery.Append("    Notfisc_Proc.NumParc_Proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Empresa_proc")
                strSQLQuery.Append(" FROM   Notfisc_Proc WITH(NOLOCK)")
                strSQLQuery.Append("    INNER JOIN NotasFiscaisEnt WITH(NOLOCK)")
                strSQLQuery.Append("        ON  Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
                strSQLQuery.Append("        AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
                strSQLQuery.Append("    LEFT JOIN RelatorioAdmObra RelADM WITH(NOLOCK)")
                strSQLQuery.Append("        ON  RelADM.Empresa_RelAdmObr = NotasFiscaisEnt.Empresa_nfe")
                strSQLQuery.Append("        AND RelADM.Obra_RelAdmObr = NotasFiscaisEnt.ObraRelAdm_nfe")
                strSQLQuery.Append("        AND RelADM.Num_RelAdmObr = NotasFiscaisEnt.NumRelAdm_nfe")
                strSQLQuery.Append("    LEFT JOIN RelAdmObraProc WITH(NOLOCK)")
                strSQLQuery.Append("        ON  RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc")
                strSQLQuery.Append("        AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc")
                strSQLQuery.Append("        AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc")
                strSQLQuery.Append("        AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc")
                strSQLQuery.Append("        AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc")
                strSQLQuery.Append("    LEFT JOIN RelatorioAdmObra WITH(NOLOCK)")
                strSQLQuery.Append("        ON  RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc")
                strSQLQuery.Append("        AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc")
                strSQLQuery.Append("        AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc")
                strSQLQuery.Append("    LEFT JOIN Obras WITH(NOLOCK)")
                strSQLQuery.Append("        ON  Obras.Empresa_obr = RelatorioAdmObra.Empresa_RelAdmObr")
                strSQLQuery.Append("        AND Obras.cod_obr = RelatorioAdmObra.Obra_RelAdmObr")
                ' Obras is joined twice, once as Obras for the RelAdmObraProc path and once as obr
                ' for the RelADM path, so that descr_obr follows the same order as the other
                ' COALESCE columns.
                strSQLQuery.Append("    LEFT JOIN Obras obr WITH(NOLOCK)")
                strSQLQuery.Append("        ON  obr.Empresa_obr = RelADM.Empresa_RelAdmObr")
                strSQLQuery.Append("        AND obr.cod_obr = RelADM.Obra_RelAdmObr")
                strSQLQuery.Append("    INNER JOIN Parc_Proc WITH(NOLOCK)")
                strSQLQuery.Append("        ON  Notfisc_Proc.Empresa_proc = Parc_Proc.Empresa_proc")
                strSQLQuery.Append("        AND Notfisc_Proc.Num_Proc = Parc_Proc.Num_Proc")
                strSQLQuery.Append("        AND Notfisc_Proc.NumParc_Proc = Parc_Proc.NumParc_Proc")
                strSQLQuery.Append("        AND Notfisc_Proc.Obra_Proc = Parc_Proc.Obra_Proc")
                ' Parc_Proc rows that appear as the linked side (NumProcVinc_ProcParVinc and
                ' NumParcProcVinc_ProcParVinc) in RelAdmObraProcVinc are left out of this branch.
                ' The second branch covers them.
                strSQLQuery.Append(" WHERE  NOT EXISTS(SELECT * FROM   RelAdmObraProcVinc WITH(NOLOCK)")
                strSQLQuery.Append("                   WHERE RelAdmObraProcVinc.Empresa_RelProcVinc = Parc_Proc.Empresa_proc")
                strSQLQuery.Append("                   AND RelAdmObraProcVinc.ObraProc_RelProcVinc = Parc_Proc.Obra_Proc")
                strSQLQuery.Append("                   AND RelAdmObraProcVinc.NumProcVinc_ProcParVinc = Parc_Proc.Num_Proc")
                strSQLQuery.Append("                   AND RelAdmObraProcVinc.NumParcProcVinc_ProcParVinc = Parc_Proc.NumParc_Proc")
                ' Second branch. It reports the NotasFiscaisEnt and RelatorioAdmObra data of the
                ' original process under the Num_Proc and NumParc_Proc of the linked process from
                ' RelAdmObraProcVinc, while Obra_Proc and Empresa_proc still come from
                ' Notfisc_Proc. Because the keyword is UNION rather than UNION ALL, rows that are
                ' identical across the two branches appear once.
                strSQLQuery.Append("                   ) UNION SELECT DISTINCT Descricao_RelAdmObr, Num_RelAdmObr, Obra_RelAdmObr, descr_obr,")
                strSQLQuery.Append("                                NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, RelAdmObraProcVinc.NumProcVinc_ProcParVinc AS Num_Proc,")
                strSQLQuery.Append("                                RelAdmObraProcVinc.NumParcProcVinc_ProcParVinc AS NumParc_Proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Empresa_proc")
                strSQLQuery.Append("                     FROM   NotasFiscaisEnt WITH(NOLOCK)")
                strSQLQuery.Append("                          INNER JOIN Notfisc_Proc WITH(NOLOCK)")
                strSQLQuery.Append("                          ON  Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
                strSQLQuery.Append("                          AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
                strSQLQuery.Append("    INNER JOIN RelAdmObraProc WITH(NOLOCK)")
                strSQLQuery.Append("        ON  RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc")
                strSQLQuery.Append("        AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc")
                strSQLQuery.Append("        AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc")
                strSQLQuery.Append("        AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc")
                strSQLQuery.Append("        AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc")
                strSQLQuery.Append("    INNER JOIN RelatorioAdmObra WITH(NOLOCK)")
                strSQLQuery.Append("        ON  RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc")
                strSQLQuery.Append("        AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc")
                strSQLQuery.Append("        AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc")
                ' Only reports with TipoTxAdm_RelAdmObr = 1 are taken in this branch, and its
                ' joins are all inner, so every link in the chain must exist.
                strSQLQuery.Append("        AND RelatorioAdmObra.TipoTxAdm_RelAdmObr = 1")
                strSQLQuery.Append("    INNER JOIN Obras WITH(NOLOCK)")
                strSQLQuery.Append("        ON  Obras.Empresa_obr = RelatorioAdmObra.Empresa_RelAdmObr")
                strSQLQuery.Append("        AND Obras.cod_obr = RelatorioAdmObra.Obra_RelAdmObr")
                strSQLQuery.Append("    INNER JOIN RelAdmObraProcVinc WITH(NOLOCK)")
                strSQLQuery.Append("        ON  RelAdmObraProcVinc.Empresa_RelProcVinc = RelAdmObraProc.Empresa_RelProc")
                strSQLQuery.Append("        AND RelAdmObraProcVinc.ObraProc_RelProcVinc = RelAdmObraProc.ObraProc_RelProc")
                strSQLQuery.Append("        AND RelAdmObraProcVinc.NumProc_RelProcVinc = RelAdmObraProc.NumProc_RelProc")
                strSQLQuery.Append("        AND RelAdmObraProcVinc.NumParc_RelProcVinc = RelAdmObraProc.NumParc_RelProc")
                strSQLQuery.Append("        AND RelAdmObraProcVinc.NumNfe_RelProcVinc = RelAdmObraProc.NumNfe_RelProc")
                strSQLQuery.Append("        AND RelAdmObraProcVinc.ObraRelAdm_RelProcVinc = RelAdmObraProc.ObraRelAdm_RelProc")
                strSQLQuery.Append("        AND RelAdmObraProcVinc.NumRelAdm_RelProcVinc = RelAdmObraProc.NumRelAdm_RelProc")

                ' TabRelatorio is added as a left join on a raw subquery with no JoinColumn set.
                ' It is tied to Parc_Proc only by the text appended after GenerateSQL below.
                .Joins.Add(strSQLQuery.ToString(), "TabRelatorio", JoinParameter.enumJoinType.Left, True)

                ' The returned text starts with the generated SQL of the query object. The next
                ' four appended conditions are the only place TabRelatorio is matched to the
                ' Parc_Proc key, so the subquery must keep Empresa_proc, Obra_Proc, Num_Proc and
                ' NumParc_Proc in both UNION branches.
                strSQLWhere.Append(.Query.GenerateSQL("AND"))
                strSQLWhere.Append(" Parc_Proc.Empresa_proc = TabRelatorio.Empresa_proc")
                strSQLWhere.Append(" AND Parc_Proc.Obra_Proc = TabRelatorio.Obra_Proc")
                strSQLWhere.Append(" AND Parc_Proc.Num_Proc = TabRelatorio.Num_Proc")
                strSQLWhere.Append(" AND Parc_Proc.NumParc_Proc = TabRelatorio.NumParc_Proc")

                ' The derived table keeps, for each Parc_Proc key, the highest IdCrs_prs among
                ' rows whose StatusEnvio_prs is not 4 or 7. This gives at most one
                ' ContratoRiscoSacado match per row; with ids 10 and 12 both eligible, 12 is
                ' joined.
                strSQLWhere.AppendLine("    Left Join (SELECT MAX(IdCrs_prs) AS IdCrs_prs, Empresa_prs, Obra_prs, NumProc_prs, NumParc_prs FROM ParcelaRiscoSacado WITH(NOLOCK) WHERE StatusEnvio_prs NOT IN (4, 7) GROUP BY Empresa_prs, Obra_prs, NumProc_prs, NumParc_prs) ParcelaRiscoSacado ")
                strSQLWhere.AppendLine("       On Empresa_prs = Parc_Proc.Empresa_proc")
                strSQLWhere.AppendLine("       And Obra_prs = Parc_Proc.Obra_Proc")
                strSQLWhere.AppendLine("       And NumProc_prs = Parc_Proc.Num_Proc")
                strSQLWhere.AppendLine("       And NumParc_prs = Parc_Proc.NumParc_Proc")
                ' Left joins, so Id_crs and Descricao_crs are NULL when no eligible
                ' ParcelaRiscoSacado row exists.
                strSQLWhere.AppendLine("    Left Join ContratoRiscoSacado WITH(NOLOCK)")
                strSQLWhere.AppendLine("        On Id_crs = IdCrs_prs")

                ' With the filter on, an inner join keeps only rows whose Empresa_nfe and Num_nfe
                ' are present in the table named by tabelaTempFiltroNF. That name is concatenated
                ' as given.
                If adicionarFiltroNf Then
                    strSQLWhere.Append(" INNER JOIN " & tabelaTempFiltroNF & " AS NFTemp")
                    strSQLWhere.Append("    ON NFTemp.Empresa_nfe = NotasFiscaisEnt.Empresa_nfe")
                    strSQLWhere.Append("    AND NFTemp.Num_nfe = NotasFiscaisEnt.Num_nfe")
                End If

                ' Screen type 3 uses a LEFT join, so rows with no file record stay and the file
                ' columns are NULL. Type 5 uses an INNER join and also requires
                ' OcorrenciaPagamento_papg to be non-null, so only rows with a recorded occurrence
                ' remain. The file row is chosen by the number that
                ' dbo.fn_RetornaStatusArquivoPgtoGerado returns for the four-part Parc_Proc key.
                If tipoParametroTela = 3 Or tipoParametroTela = 5 Then
                    strSQLWhere.Append(
                        IIf(tipoParametroTela = 3, " LEFT ", " INNER ") & " JOIN ProcessoArquivoPgtoGerado ON Num_papg = dbo.fn_RetornaStatusArquivoPgtoGerado(parc_proc.Empresa_proc, parc_proc.Obra_Proc, parc_proc.Num_Proc, parc_proc.NumParc_Proc) "
                    )
                    If tipoParametroTela = 5 Then
                        ' This condition is appended directly after the ON clause of the
                        ' ProcessoArquivoPgtoGerado join, so it becomes part of that inner join's
                        ' condition.
                        strSQLWhere.Append(" AND OcorrenciaPagamento_papg is not null ")
                    End If
                End If

                ' GruposDeObra is matched on CodGrupo_obr, so Codigo_cger and Desc_cger are NULL
                ' for obras without a group.
                strSQLWhere.Append("  LEFT JOIN GruposDeObra WITH(NOLOCK)")
                strSQLWhere.Append("        ON Codigo_cger = CodGrupo_obr")

                ' The approval filter is inserted as given with a space on each side, after every
                ' other join, so it must be SQL that is valid at the end of a FROM/JOIN list.
                If Not String.IsNullOrEmpty(filtroAprovacao) Then
                    strSQLWhere.Append(String.Format(" {0} ", filtroAprovacao))

                End If

            End With

            ' Only this string is returned. Columns and joins set on objDados reach the caller
            ' only through the text that GenerateSQL produced above.
            Return strSQLWhere.ToString()

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so errors from the builders and GenerateSQL reach the caller unchanged.
            Throw
        End Try

    End Function
#End Region

End Class
