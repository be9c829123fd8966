' Builds and runs queries over the per-company earnings/deductions table (ProvDescEmp) joined to
' people, companies, Cap accounts, eSocial processes and eSocial code tables, and keeps its
' history table (HistoricoProvDescEmp) in step after confirmed eSocial events. Each query method
' creates a fresh ProvDescEmp, adds result columns, joins and where values, then calls
' Query.Load("AND"), so the returned object already holds the rows. The two event handlers read
' CodProvDesc_PD from the recordset's current row and take the company, start date, action and
' sequence number from the confirmed event. They then pick or build one history record, stamp the
' event fields on it and hand it to GravarHistProvDescEmpresaESocial. That method turns empty
' values into NULLs and then updates or inserts by Num_PDEmp.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerProventoDesconto
    Implements IDisposable

#Region "PROVDESCEMP"
    ''' <summary>
    ''' Aliases each _PDEmp column to the same name ending in _PD, so callers read the result by the
    ''' _PD names. The expressions refer to the PINSS, PFGTS, PIRRF, Pessoas and Empresas (Desc_emp)
    ''' join aliases but add no joins themselves. The caller must therefore add joins with exactly
    ''' those names before loading, as ConsultarProventosDescontosEmpresas does; otherwise the
    ''' generated SQL names unknown aliases.
    ''' </summary>
    Private Function MontaQueryProvDescEmp() As ProvDescEmp
        Dim pde As New ProvDescEmp()
        Try
            pde.Query.AddResultColumn("CodEmp_PDEmp", "CodEmp_PD")
            pde.Query.AddResultColumn("CodProvDesc_PDEmp", "CodProvDesc_PD")
            pde.Query.AddResultColumn("Descricao_PDEmp", "Descricao_PD")
            pde.Query.AddResultColumn("Tipo_PDEmp", "Tipo_PD")
            pde.Query.AddResultColumn("Cap_PDEmp", "Cap_PD")
            pde.Query.AddResultColumn("Retencao_PDEmp", "Retencao_PD")
            pde.Query.AddResultColumn("TipoCalculo_PDEmp", "TipoCalculo_PD")
            pde.Query.AddResultColumn("QtdeValor_PDEmp", "QtdeValor_PD")
            pde.Query.AddResultColumn("Porcentual_PDEmp", "Porcentual_PD")
            pde.Query.AddResultColumn("BaseCalculo_PDEmp", "BaseCalculo_PD")
            pde.Query.AddResultColumn("HoraExtraDSR_PDEmp", "HoraExtraDSR_PD")
            pde.Query.AddResultColumn("PorcDSR_PDEmp", "PorcDSR_PD")
            pde.Query.AddResultColumn("RAIS_PDEmp", "RAIS_PD")
            pde.Query.AddResultColumn("CategDirf_PDEmp", "CategDirf_PD")
            pde.Query.AddResultColumn("Rescisao_PDEmp", "Rescisao_PD")
            pde.Query.AddResultColumn("Irrf_PDEmp", "Irrf_PD")
            pde.Query.AddResultColumn("Inss_PDEmp", "Inss_PD")
            pde.Query.AddResultColumn("Fgts_PDEmp", "Fgts_PD")
            pde.Query.AddResultColumn("DecTerceiro_PDEmp", "DecTerceiro_PD")
            pde.Query.AddResultColumn("Ferias_PDEmp", "Ferias_PD")
            pde.Query.AddResultColumn("PensaoAl_PDEmp", "PensaoAl_PD")
            pde.Query.AddResultColumn("ContSindical_PDEmp", "ContSindical_PD")
            pde.Query.AddResultColumn("BaseAdtoQuinz_PDEmp", "BaseAdtoQuinz_PD")
            pde.Query.AddResultColumn("AtInat_PDEmp", "AtInat_PD")
            pde.Query.AddResultColumn("VerbaIrrfPlr_PDEmp", "VerbaIrrfPlr_PD")
            pde.Query.AddResultColumn("VerbaIrrf_PDEmp", "VerbaIrrf_PD")
            pde.Query.AddResultColumn("VerbaDec_PDEmp", "VerbaDec_PD")
            pde.Query.AddResultColumn("VerbaInss_PDEmp", "VerbaInss_PD")
            pde.Query.AddResultColumn("Fixo_PDEmp", "Fixo_PD")
            pde.Query.AddResultColumn("ValorLimite_PDEmp", "ValorLimite_PD")
            pde.Query.AddResultColumn("ValorExterno_PDEmp", "ValorExterno_PD")
            pde.Query.AddResultColumn("Instituto_PDEmp", "Instituto_PD")
            pde.Query.AddResultColumn("ChequeNominal_PDEmp", "ChequeNominal_PD")
            pde.Query.AddResultColumn("CodEventoRes_PDEmp", "CodEventoRes_PD")
            pde.Query.AddResultColumn("CodEventoPonto_PDEmp", "CodEventoPonto_PD")
            pde.Query.AddResultColumn("Salario_PDEmp", "Salario_PD")
            pde.Query.AddResultColumn("UsrCad_PDEmp", "UsrCad_PD")
            pde.Query.AddResultColumn("DataCad_PDEmp", "DataCad_PD")
            pde.Query.AddResultColumn("DiasHoras_PDEmp", "DiasHoras_PD")
            pde.Query.AddResultColumn("Anexos_PDEmp", "Anexos_PD")
            pde.Query.AddResultColumn("Natureza_PDEmp", "Natureza_PD")
            pde.Query.AddResultColumn("ExtensaoDecisao_PDEmp", "ExtensaoDecisao_PD")
            pde.Query.AddResultColumn("InicioValidade_PDEmp", "InicioValidade_PD")
            pde.Query.AddResultColumn("TerminoValidade_PDEmp", "TerminoValidade_PD")
            pde.Query.AddResultColumn("CapEstorno_PDEmp", "CapEstorno_PD")
            pde.Query.AddResultColumn("DiasTrabDescFolha_PDEmp", "DiasTrabDescFolha_PD")
            pde.Query.AddResultColumn("DiasTrabDescAdiant_PDEmp", "DiasTrabDescAdiant_PD")
            pde.Query.AddResultColumn("DiasTrabDescRescisao_PDEmp", "DiasTrabDescRescisao_PD")
            pde.Query.AddResultColumn("DiasTrab_PDEmp", "DiasTrab_PD")
            pde.Query.AddResultColumn("Observacao_PDEmp", "Observacao_PD")
            ' These three are added without an alias because the _PD names are taken by the
            ' formatted expressions below, so the result holds both the raw _PDEmp key and the
            ' readable _PD text.
            pde.Query.AddResultColumn("NumProcINSS_PDEmp")
            pde.Query.AddResultColumn("NumProcIRRF_PDEmp")
            pde.Query.AddResultColumn("NumProcFGTS_PDEmp")

            ' Builds "Numero - TipoProc - NumProc - date", with the date in SQL Server style 103
            ' (dd/mm/yyyy). Because the process joins are left joins, a rubric with no linked
            ' process gets NULL columns here, and under SQL Server's default null concatenation
            ' the whole text comes back NULL.
            pde.Query.AddResultExpression("convert(NVARCHAR,PINSS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PINSS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PINSS.NumProc_proce) + ' - ' + convert(NVARCHAR,PINSS.DataIniValidade_proce, 103) AS NumProcINSS_PD")
            pde.Query.AddResultExpression("convert(NVARCHAR,PFGTS.Numero_proce) +  ' - ' +  convert(NVARCHAR,PFGTS.TipoProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.NumProc_proce) + ' - ' + convert(NVARCHAR,PFGTS.DataIniValidade_proce, 103) AS NumProcFGTS_PD")
            pde.Query.AddResultExpression("convert(NVARCHAR,PIRRF.Numero_proce) +  ' - ' +  convert(NVARCHAR,PIRRF.TipoProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.NumProc_proce) + ' - ' + convert(NVARCHAR,PIRRF.DataIniValidade_proce, 103) AS NumProcIRRF_PD")

            ' Only the codes are selected here; the CINSS, CIRRF and CFGTS joins added by the
            ' caller match on these columns, but no column of those joined tables is put in the
            ' result.
            pde.Query.AddResultColumn("CodIncINSS_PDEmp", "CodIncINSS_PD")
            pde.Query.AddResultColumn("CodIncIRRF_PDEmp", "CodIncIRRF_PD")
            pde.Query.AddResultColumn("CodIncFGTS_PDEmp", "CodIncFGTS_PD")
            pde.Query.AddResultColumn("Alocacao_PDEmp", "Alocacao_PD")
            pde.Query.AddResultColumn("AlocacaoDiasTrabDesc_PDEmp", "AlocacaoDiasTrabDesc_PD")

            'Corpo
            pde.Query.AddResultExpression("Pessoas.Cod_pes")
            pde.Query.AddResultExpression("Pessoas.Nome_pes")

            pde.Query.AddResultColumn("Desc_emp")

            Return pde

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads every company's rows when codigoEmpresa is empty, else only that company's. The inner
    ''' join to Empresas drops rows whose CodEmp_PDEmp has no company. The left joins keep rows that
    ''' have no favoured person, Cap account, reversal account or process.
    ''' </summary>
    Public Function ConsultarProventosDescontosEmpresas(Optional codigoEmpresa As String = "") As ProvDescEmp
        Dim x As New ProvDescEmp
        Try
            Dim retorno As ProvDescEmp = MontaQueryProvDescEmp()

            With retorno
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pessoas").CodPesFav_PDEmp.JoinColumn = "Cod_pes"
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").CodEmp_PDEmp.JoinColumn = "Codigo_emp"

                .Joins.Add("Cap", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cap").Cap_PDEmp.JoinColumn = "Codigo_cger"
                .Joins("Cap").AddResultColumn("Desc_cger")

                ' Joins Cap a second time under the alias CapEstorno, matched on CapEstorno_PDEmp,
                ' so the rubric's main account and its reversal account can both be resolved in
                ' the same row. The last argument is False for these table-name joins and True for
                ' the subquery-text joins below.
                .Joins.Add("Cap", "CapEstorno", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("CapEstorno").CapEstorno_PDEmp.JoinColumn = "Codigo_cger"

                ' The same ProcessoESocial table is joined three times under different aliases,
                ' one per process column. The aliases must stay PINSS, PFGTS and PIRRF to match
                ' the expressions built in MontaQueryProvDescEmp.
                .Joins.Add("ProcessoESocial", "PINSS", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("PINSS").NumProcINSS_PDEmp.JoinColumn = "Numero_proce"

                .Joins.Add("ProcessoESocial", "PFGTS", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("PFGTS").NumProcFGTS_PDEmp.JoinColumn = "Numero_proce"

                .Joins.Add("ProcessoESocial", "PIRRF", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("PIRRF").NumProcIRRF_PDEmp.JoinColumn = "Numero_proce"

                ' The subquery limits TabCodigoESocial to the INSS incidence code type before
                ' matching on CodESocial_tces. The same code number can exist under several types,
                ' so each of the three joins filters by its own type (INSS, IRRF, FGTS). The type
                ' value is concatenated into the SQL text from EnumCodigoReferencia.
                Dim join As String =
                    "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaINSS.Codigo
                .Joins.Add(join, "CINSS", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("CINSS").CodIncINSS_PDEmp.JoinColumn = "CodESocial_tces"

                join =
                    "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaIRRF.Codigo
                .Joins.Add(join, "CIRRF", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("CIRRF").CodIncIRRF_PDEmp.JoinColumn = "CodESocial_tces"

                join =
                    "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaFGTS.Codigo
                .Joins.Add(join, "CFGTS", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("CFGTS").CodIncFGTS_PDEmp.JoinColumn = "CodESocial_tces"

                ' In VB a Nothing string compares equal to "", so passing Nothing also skips the
                ' company filter and loads all companies.
                If (codigoEmpresa <> "") Then
                    .Where.CodEmp_PDEmp.Operator = WhereParameter.Operand.Equal
                    .Where.CodEmp_PDEmp.Value = codigoEmpresa
                End If

                ' "AND" combines every where condition that was given a value.
                .Query.Load("AND")
            End With

            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Selects ProvDescEmp.* instead of the aliased list, so here the columns keep their _PDEmp
    ''' names, unlike in ConsultarProventosDescontosEmpresas. It also adds CapEstorno_Desc ("code -
    ''' description" of the reversal account) and the TipoVenc description Descr_tv. Both key
    ''' filters are always set, so the result holds at most the rows for that rubric and company.
    ''' </summary>
    Public Function ConsultarProventosDescontosEmpresaPorChave(codProvDesc_PD As String, codigoEmpresa As Integer) As ProvDescEmp
        Try
            Dim retorno As New ProvDescEmp
            With retorno
                .Query.AddResultExpression("ProvDescEmp.*")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.AddResultExpression("Pessoas.Cod_pes")
                .Query.AddResultExpression("Pessoas.Nome_pes")
                .Query.AddResultExpression("convert(NVARCHAR,CapEstorno.Codigo_cger) +  ' - ' +  convert(NVARCHAR,CapEstorno.Desc_cger) AS CapEstorno_Desc")

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pessoas").CodPesFav_PDEmp.JoinColumn = "Cod_pes"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").CodEmp_PDEmp.JoinColumn = "Codigo_emp"

                .Joins.Add("Cap", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cap").Cap_PDEmp.JoinColumn = "Codigo_cger"
                .Joins("Cap").AddResultColumn("Desc_cger")

                .Joins.Add("Cap", "CapEstorno", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("CapEstorno").CapEstorno_PDEmp.JoinColumn = "Codigo_cger"

                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.LeftJoin)
                .Joins("TipoVenc").CodTv_PDEmp.JoinColumn = "Cod_tv"
                .Joins("TipoVenc").AddResultColumn("Descr_tv")

                .Where.CodEmp_PDEmp.Value = codigoEmpresa
                .Where.CodProvDesc_PDEmp.Value = codProvDesc_PD
                .Query.Load("AND")
            End With

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Uses no joins, so only ProvDescEmp's own columns come back. Each key is filtered only when
    ''' greater than zero. For example, (10, 0) loads rubric 10 for every company, and (0, 0) loads
    ''' the whole table. AlteraHistoricoProvDescEmpESocialAposEvento relies on this to fetch the
    ''' current row for one rubric and company.
    ''' </summary>
    Public Function ConsultarProvDescEmpPorChave(codProvDesc_PD As Integer, codigoEmpresa As Integer) As ProvDescEmp
        Dim x As New ProvDescEmp
        Try
            With x
                If (codProvDesc_PD > 0) Then
                    .Where.CodProvDesc_PDEmp.Value = codProvDesc_PD
                End If
                If (codigoEmpresa > 0) Then
                    .Where.CodEmp_PDEmp.Value = codigoEmpresa
                End If
                x.Query.GenerateSQL("AND")
                .Query.Load("AND")
            End With
            Return x
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "HISTPROVDESCEMP"
    ''' <summary>
    ''' Normalises the record and then upserts it into HistoricoProvDescEmp by Num_PDEmp. A Nothing
    ''' record throws ExceptionValidacaoUAU, and any other exception is rethrown unchanged. Both the
    ''' update and insert paths set Sucesso to True.
    ''' </summary>
    Private Function GravarHistProvDescEmpresaESocial(historicoProvDescEmp As HistoricoProvDescEmpInfo) As ResultadoExecucao
        Dim histProvDescEmp As New HistoricoProvDescEmp
        Dim resultadoExecucao As New ResultadoExecucao
        resultadoExecucao.Sucesso = False
        Try
            If historicoProvDescEmp Is Nothing Then
                Throw New ExceptionValidacaoUAU("O objeto de histórico de proventos e desconto está nulo!")
            End If
            ' Nothing or empty text is written as a database NULL instead of an empty string; the
            ' same rule is applied to CodTv, ChequeNominal, UsrAlt, CodEventoRes and
            ' CodEventoPonto below.
            If historicoProvDescEmp.Cap_PDEmp Is Nothing OrElse historicoProvDescEmp.Cap_PDEmp.ToString.Equals("") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.Cap_PDEmp)
            End If

            ' A null DataAlt stays null. A DataAlt whose date part equals the default date tested
            ' in the ElseIf is also stored as NULL, so a placeholder date is never saved as a real
            ' change date.
            If historicoProvDescEmp.IsColumnNull("DataAlt_PDEmp") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.DataAlt_PDEmp)
            ElseIf historicoProvDescEmp.DataAlt_PDEmp.Date.Equals(New Date(1900, 1, 1)) Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.DataAlt_PDEmp)
            End If

            ' A person code of 0 counts as no person and is stored as NULL, and CodEntidade_PDEmp
            ' below follows the same rule for 0.
            If (historicoProvDescEmp.IsColumnNull(historicoProvDescEmp.ColumnNames.CodPesFav_PDEmp)) OrElse historicoProvDescEmp.CodPesFav_PDEmp.ToString.Equals("0") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.CodPesFav_PDEmp)
            End If

            If historicoProvDescEmp.CodTv_PDEmp Is Nothing OrElse historicoProvDescEmp.CodTv_PDEmp.ToString.Equals("") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.CodTv_PDEmp)
            End If

            If historicoProvDescEmp.ChequeNominal_PDEmp Is Nothing OrElse historicoProvDescEmp.ChequeNominal_PDEmp.ToString.Equals("") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.ChequeNominal_PDEmp)
            End If

            If historicoProvDescEmp.UsrAlt_PDEmp Is Nothing OrElse historicoProvDescEmp.UsrAlt_PDEmp.ToString.Equals("") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.UsrAlt_PDEmp)
            End If

            If historicoProvDescEmp.CodEventoRes_PDEmp Is Nothing OrElse historicoProvDescEmp.CodEventoRes_PDEmp.ToString.Equals("") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.CodEventoRes_PDEmp)
            End If

            If historicoProvDescEmp.CodEventoPonto_PDEmp Is Nothing OrElse historicoProvDescEmp.CodEventoPonto_PDEmp.ToString.Equals("") Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.CodEventoPonto_PDEmp)
            End If

            If (historicoProvDescEmp.IsColumnNull(historicoProvDescEmp.ColumnNames.CodEntidade_PDEmp)) OrElse historicoProvDescEmp.CodEntidade_PDEmp = 0 Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.CodEntidade_PDEmp)
            End If

            If historicoProvDescEmp.IsColumnNull(historicoProvDescEmp.ColumnNames.Alocacao_PDEmp) Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.Alocacao_PDEmp)
            End If
            If historicoProvDescEmp.IsColumnNull(historicoProvDescEmp.ColumnNames.AlocacaoDiasTrabDesc_PDEmp) Then
                historicoProvDescEmp.SetColumnNull(historicoProvDescEmp.ColumnNames.AlocacaoDiasTrabDesc_PDEmp)
            End If
            ' Looks up an existing history row by Num_PDEmp. If one is found, it is altered in
            ' place with the record's values. If none is found, the record is inserted as a new
            ' row with TipoHistorico_PDEmp forced to False.
            histProvDescEmp.LoadByPrimaryKey(historicoProvDescEmp.Num_PDEmp)
            If (histProvDescEmp.RowCount > 0) Then
                histProvDescEmp.Alter(historicoProvDescEmp)
                resultadoExecucao.Sucesso = True
            Else
                historicoProvDescEmp.TipoHistorico_PDEmp = False
                histProvDescEmp.Insert(historicoProvDescEmp)
                resultadoExecucao.Sucesso = True
            End If

            If Not resultadoExecucao.Sucesso AndAlso _inconsistenciasGeradas IsNot Nothing Then
                For Each inconsistencia As InconsistenciasDeTelaInfo In _inconsistenciasGeradas
                    resultadoExecucao.AddMensagem(inconsistencia.Mensagem_IDT)
                Next

                resultadoExecucao.Sucesso = False
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Used after an exclusion event. An empty recordset returns Sucesso False and writes nothing.
    ''' Otherwise it starts from the most recent history row for the rubric and the event's company,
    ''' chooses which row to rewrite, and stamps the company, action, user and event sequence on it
    ''' before saving.
    ''' </summary>
    Private Function AjustarHistoricoProvDescEmpESocialAposEventoExclusao(rs As UAUADODB.Recordset, eventoConf As EventoConfirmadoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim histProvDescEmpInfo As New HistoricoProvDescEmpInfo
            Dim histProvDescEmps As New HistoricoProvDescEmp
            resultadoExecucao.Sucesso = False
            If rs.RecordCount > 0 Then

                histProvDescEmpInfo = ConsultarUltimoHistoricoESocialProvDescEmpresa(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc)
                ' Both conditions are evaluated because the operator is And, not AndAlso. For
                ' example, if the latest row starts on the event's start date with Acao_PDEmp 1,
                ' it is replaced by the row from
                ' ConsultarUltimoHistoricoProvDescEmpresaESocialSemExcluidos and saved. If that
                ' row has Acao_PDEmp 3, or starts on another date, the else branch runs instead.
                If (histProvDescEmpInfo.InicioValidade_PDEmp = eventoConf.DataInicio_evtc And histProvDescEmpInfo.Acao_PDEmp <> 3) Then
                    histProvDescEmpInfo = ConsultarUltimoHistoricoProvDescEmpresaESocialSemExcluidos(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc)
                    histProvDescEmpInfo.CodEmp_PDEmp = eventoConf.CodEmp_evtc
                    histProvDescEmpInfo.Acao_PDEmp = eventoConf.AcaoEvento_evtc
                    histProvDescEmpInfo.UsrAlt_PDEmp = usuarioLogado
                    histProvDescEmpInfo.CodEvento_PDEmp = eventoConf.NumSeq_evtc
                    resultadoExecucao = GravarHistProvDescEmpresaESocial(histProvDescEmpInfo)

                Else
                    ' Looks for a history row whose validity starts on the event's start date. If
                    ' none exists, nothing is saved in this branch.
                    histProvDescEmps = ConsultarHistProvDescEmpresaESocialPorDataInicioValidade(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc, eventoConf.DataInicio_evtc)
                    If histProvDescEmps.RowCount > 0 Then
                        histProvDescEmpInfo = histProvDescEmps.GetInfoData()
                        histProvDescEmpInfo.CodEmp_PDEmp = eventoConf.CodEmp_evtc
                        histProvDescEmpInfo.Acao_PDEmp = eventoConf.AcaoEvento_evtc
                        histProvDescEmpInfo.UsrAlt_PDEmp = usuarioLogado
                        histProvDescEmpInfo.CodEvento_PDEmp = eventoConf.NumSeq_evtc
                        resultadoExecucao = GravarHistProvDescEmpresaESocial(histProvDescEmpInfo)
                    End If
                End If
                ' Sucesso becomes True whenever the recordset had rows, whether or not a history
                ' row was saved and whatever GravarHistProvDescEmpresaESocial returned.
                resultadoExecucao.Sucesso = True
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Used after a non-exclusion event. It loads the current ProvDescEmp row for the rubric and
    ''' company and looks for a history row starting on the event's start date. If that row exists
    ''' it is reused, so the save alters it. If not, the current row is copied through
    ''' CopiaProvDescEmpParaHistoricoProvDescEmp and saved, which inserts it when no history row has
    ''' its Num_PDEmp.
    ''' </summary>
    Private Function AlteraHistoricoProvDescEmpESocialAposEvento(rs As UAUADODB.Recordset, eventoConf As EventoConfirmadoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim histProvDescEmpInfo As New HistoricoProvDescEmpInfo
            Dim histProvDescEmps As New HistoricoProvDescEmp
            Dim provDescEmps As New ProvDescEmp
            resultadoExecucao.Sucesso = False
            If rs.RecordCount > 0 Then
                provDescEmps = ConsultarProvDescEmpPorChave(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc)
                histProvDescEmps = ConsultarHistProvDescEmpresaESocialPorDataInicioValidade(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc, eventoConf.DataInicio_evtc)

                If histProvDescEmps.RowCount > 0 Then
                    histProvDescEmpInfo = histProvDescEmps.GetInfoData
                Else
                    histProvDescEmpInfo = CopiaProvDescEmpParaHistoricoProvDescEmp(provDescEmps.GetInfoData)
                End If

                ' The event fields are stamped after the record is chosen, so an existing history
                ' row takes the event's start date, action, sequence number, company and user
                ' instead of keeping its old ones.
                histProvDescEmpInfo.DataInicio_PDEmp = eventoConf.DataInicio_evtc
                histProvDescEmpInfo.Acao_PDEmp = eventoConf.AcaoEvento_evtc
                histProvDescEmpInfo.CodEvento_PDEmp = eventoConf.NumSeq_evtc
                histProvDescEmpInfo.CodEmp_PDEmp = eventoConf.CodEmp_evtc
                histProvDescEmpInfo.UsrAlt_PDEmp = usuarioLogado

                resultadoExecucao = GravarHistProvDescEmpresaESocial(histProvDescEmpInfo)
                ' Sucesso is forced to True after the save, so callers see success whenever the
                ' recordset had rows; an empty recordset returns False with nothing written.
                resultadoExecucao.Sucesso = True
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
