' Checks the rubrics used in a payroll period against eSocial rules, and lists general rubrics
' that are not fixed eSocial events. Each validator builds one SQL statement with String.Format
' and runs it through PrdSrv.LoadSqlRecordset. It then reads a single column holding a
' comma-joined list of offending rubric codes; an empty list leaves the result successful. The
' four eSocial validators take each rubric's CodInc* and Natureza_PD values from an
' employee-specific setting when one exists, and from the company-wide one otherwise. They differ
' only in which values they reject. Disposal support, enums and table-name constants complete the
' class.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais
Imports System.Web.Services.Protocols
Imports UAU.Dal.Interfaces
Imports UAU.Dal.Interfaces.Filters
Imports UAU.ConfigInadimplencia

Partial Public Class GerProventoDesconto
    Implements IDisposable

#Region " VALIDAÇÃO DE RUBRICAS  "

    ''' <summary>
    ''' Flags every rubric in nomeTab, for the given NumCapRH and reference date, that falls into
    ''' any of eight OR-ed groups. A rubric is caught when any of CodIncINSS, CodIncIRRF, CodIncFGTS
    ''' or Natureza_PD is NULL, or when its codes clash with categTrabalho. The category is matched
    ''' by prefix (LIKE '7%') or by exact value. For CodIncINSS '31' it is also checked against the
    ''' company's CodClasTributaria_empes. Flagged codes go into Mensagem and Sucesso becomes False.
    ''' </summary>
    Public Function ValidarRubricasEsocialGeral(ByVal nomeTab As String, ByVal numCapRHCol As String, ByVal numCapRHVal As Integer, ByVal codRubricaCol As String, ByVal dataFolhaRefCol As String,
                                         ByVal dataFolhaRefVal As Date, ByVal codEmpresa As Integer, ByVal categTrabalho As String) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim sql As New System.Text.StringBuilder
        Dim rst As UAUADODB.Recordset
        Dim prd As New PrdSrv
        ' Read before the Try, so a failure in the company lookup reaches the caller from here.
        ' Quotes are doubled because the value lands inside a quoted SQL literal ('{31}' IN
        ' ('21','22')).
        Dim codClas As String = Replace(New GerEmpresaESocial().ConsultarEmpresaESocial(codEmpresa).CodClasTributaria_empes, "'", "''")
        ' categTrabalho fills twelve quoted literals in the query, so its quotes are doubled as
        ' well; 7'1 becomes 7''1 and stays one literal.
        categTrabalho = Replace(categTrabalho, "'", "''")
        ' Success is the starting state; only a non-empty list from the query sets it False and
        ' fills Mensagem.
        retorno.Sucesso = True

        Try
            ' The inner query reads every row of nomeTab and left-joins VwProvDescTotal twice,
            ' both times only where AtInat_PD = 0. PDE is the company-wide setting
            ' (NumCapRH_PDFunc = 0) and PDF is the one for the row's own NumCapRH. Each CASE takes
            ' its value from PDF whenever PDF matched, else from PDE, so an employee setting
            ' replaces the company one as a whole. A NULL field in the employee row is therefore
            ' not filled from the company row. With neither row, every value is NULL and the first
            ' group flags the rubric.
            sql.AppendLine(String.Format("SELECT ISNULL(STUFF((
	                    SELECT ',' + CONVERT(VARCHAR(MAX), rubrica)
	                    FROM (
		                    SELECT CodProvDesc AS rubrica FROM
		                    (
			                    SELECT {0}.{1} AS CodProvDesc
									 , {2}.{3} AS NumCapRH
									 , {4}.{5} AS DataReferencia
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncINSS_PD ELSE PDF.CodIncINSS_PD END AS CodIncINSS
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncIRRF_PD ELSE PDF.CodIncIRRF_PD END AS CodIncIRRF
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncFGTS_PD ELSE PDF.CodIncFGTS_PD END AS CodIncFGTS
	                                 , CASE WHEN PDF.CodProvDesc_PD IS NULL	THEN PDE.Tipo_PD 	   ELSE PDF.Tipo_PD       END AS TipoPD
                                     , CASE WHEN PDF.CodProvDesc_PD IS NULL	THEN PDE.Natureza_PD   ELSE PDF.Natureza_PD   END AS Natureza_PD
			                    FROM {6} (NOLOCK)
			                    LEFT JOIN VwProvDescTotal PDE (NOLOCK)
			                    ON PDE.CodProvDesc_PD = {7}.{8} AND PDE.CodEmp_PDEmp = '{9}' AND 
			                       PDE.NumCapRH_PDFunc = 0  AND PDE.AtInat_PD = 0
			                    LEFT JOIN VwProvDescTotal PDF (NOLOCK)
			                    ON PDF.CodProvDesc_PD = {10}.{11} AND PDF.CodEmp_PDEmp = '{12}' AND 
			                       PDF.NumCapRH_PDFunc = {13}.{14} AND PDF.AtInat_PD = 0
		                    ) AS incidencias
		                    WHERE ((
				                    (CodIncINSS IS NULL OR CodIncIRRF IS NULL OR CodIncFGTS IS NULL OR Natureza_PD IS NULL) AND
                                    NumCapRH = '{15}' AND DataReferencia = {16}
			                      )
			                   OR
			                      (
				                    CodIncINSS IN ('34', '35') AND 
				                    ('{17}' LIKE '1%' OR '{18}' LIKE '2%' OR '{19}' = '401') AND 
				                    NumCapRH = '{20}' AND DataReferencia = {21}
			                      )
			                   OR
			                      (
				                    (
                                     CodIncINSS IN ('12', '21', '22', '32', '92', '93', '94') 
                                     OR 
				                     CodIncIRRF IN ('12', '13', '32', '33', '42', '43', '47', '48', '52', '53',
								                    '62', '63', '64', '65', '66', '71', '76', '77', '92', '93',
								                    '9012', '9013', '9032', '9033', '9042', '9043', '9047',
								                    '9048', '9052', '9053', '9062', '9063', '9064', '9065',
								                    '9066', '9832', '9833')
                                    ) AND 
				                    ('{22}' LIKE '7%' AND '{23}' NOT IN ('721', '722', '723')) AND 
				                    NumCapRH = '{24}' AND DataReferencia = {25}
			                      )
			                   OR
			                      (
				                    CodIncINSS IN ('34', '35') AND 
				                    ('{26}' LIKE '7%' AND '{27}' NOT IN ('711', '712', '734')) AND 
				                    NumCapRH = '{28}' AND DataReferencia = {29}
			                      )
			                   OR
			                      (
				                    CodIncINSS IN ('31') AND 
				                    '{30}' LIKE '7%' AND 
                                    '{31}' IN ('21','22') AND
				                    NumCapRH = '{32}' AND DataReferencia = {33}
			                      )
			                   OR 
			                      (
				                    (
                                     CodIncINSS NOT IN ('00', '01') 
                                     OR
				                     CodIncFGTS NOT IN ('00')
                                    ) AND 
				                    '{34}' = '901' AND 
				                    NumCapRH = '{35}' AND DataReferencia = {36}
			                      )
			                   OR
			                      (
				                    CodIncIRRF IN ('14', '34', '54', '94', '9014', '9034', '9054', '9834') AND 
				                    '{37}' NOT LIKE '1%' AND 
				                    NumCapRH = '{38}' AND DataReferencia = {39}
			                      )
                                    
                               OR
			                      (
				                    ('{40}' NOT LIKE '1%' AND '{41}' <> '721')
                                    AND Natureza_PD = '9253'
				                    AND NumCapRH = '{42}' AND DataReferencia = {43}
			                      )) 
	                    ) AS rubricas
                    FOR XML PATH('')),1,1,''), '') AS RubricasErro;", nomeTab, codRubricaCol, nomeTab, numCapRHCol, nomeTab, dataFolhaRefCol, nomeTab, nomeTab, codRubricaCol, codEmpresa, nomeTab,
                                             codRubricaCol, codEmpresa, nomeTab, numCapRHCol, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False), categTrabalho, categTrabalho, categTrabalho, numCapRHVal,
                                             FormatarDataBD(dataFolhaRefVal, False), categTrabalho, categTrabalho, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False), categTrabalho, categTrabalho,
                                             numCapRHVal, FormatarDataBD(dataFolhaRefVal, False), categTrabalho, codClas, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False), categTrabalho, numCapRHVal,
                                             FormatarDataBD(dataFolhaRefVal, False), categTrabalho, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False), categTrabalho, categTrabalho, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False)))

            ' The outer SELECT has no FROM, so it always yields one row. FOR XML PATH('')
            ' concatenates ',code' for each match, STUFF drops the leading comma, and ISNULL turns
            ' the NULL of an empty match set into ''. That single row is why MoveFirst is called
            ' without an EOF check.
            rst = prd.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            rst.MoveFirst()

            ' Example: with categTrabalho '701', rubric 40 whose employee setting has CodIncINSS
            ' '34' matches the fourth group (7% and not 711, 712 or 734). Rubric 55, with no
            ' active setting at either level, matches the first group. Mensagem then holds a list
            ' such as '40,55'; the query fixes no order.
            If (Not String.IsNullOrEmpty(rst.Fields("RubricasErro").Value.ToString)) Then

                retorno.Sucesso = False
                retorno.Mensagem = rst.Fields("RubricasErro").Value
            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Uses the same employee-over-company resolution, with rules that ignore worker category. A
    ''' rubric is flagged when any of its three CodInc* codes is NULL, when any one of them lies
    ''' outside its own allowed list, or when Natureza_PD is '9253'. A NULL Natureza_PD alone does
    ''' not flag a rubric, since it is neither null-checked nor compared to a list.
    ''' </summary>
    Public Function ValidarRubricasEsocialDecTer(ByVal nomeTab As String, ByVal numCapRHCol As String, ByVal numCapRHVal As Integer, ByVal codRubricaCol As String, ByVal dataFolhaRefCol As String,
                                ByVal dataFolhaRefVal As Date, ByVal codEmpresa As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim sql As String
        Dim rst As UAUADODB.Recordset
        Dim prd As New PrdSrv
        retorno.Sucesso = True

        Try
            ' The allowed lists are joined by OR, so one stray code is enough. Example: CodIncINSS
            ' '00', CodIncIRRF '11', CodIncFGTS '00' passes the INSS and FGTS lists, but '11' is
            ' absent from the IRRF list, so the rubric is returned. The IRRF list holds both '0'
            ' and '00', '1' and '01', '9' and '09', so either spelling passes.
            sql = String.Format("SELECT ISNULL(STUFF((
	                    SELECT ',' + CONVERT(VARCHAR(MAX), rubrica)
	                    FROM (
		                    SELECT CodProvDesc AS rubrica FROM
		                    (
			                    SELECT {0}.{1} AS CodProvDesc
									 , {2}.{3} AS NumCapRH
									 , {4}.{5} AS DataReferencia
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncINSS_PD ELSE PDF.CodIncINSS_PD END AS CodIncINSS
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncIRRF_PD ELSE PDF.CodIncIRRF_PD END AS CodIncIRRF
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncFGTS_PD ELSE PDF.CodIncFGTS_PD END AS CodIncFGTS
                                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.Natureza_PD   ELSE PDF.Natureza_PD   END AS Natureza_PD
			                    FROM {6} (NOLOCK)
			                    LEFT JOIN VwProvDescTotal PDE (NOLOCK)
			                    ON PDE.CodProvDesc_PD = {7}.{8} AND PDE.CodEmp_PDEmp = '{9}' AND 
			                       PDE.NumCapRH_PDFunc = 0  AND PDE.AtInat_PD = 0
			                    LEFT JOIN VwProvDescTotal PDF (NOLOCK)
			                    ON PDF.CodProvDesc_PD = {10}.{11} AND PDF.CodEmp_PDEmp = '{12}' AND 
			                       PDF.NumCapRH_PDFunc = {13}.{14} AND PDF.AtInat_PD = 0
		                    ) AS incidencias
		                    WHERE (
				                    (CodIncINSS IS NULL OR CodIncIRRF IS NULL OR CodIncFGTS IS NULL) AND
                                    NumCapRH = '{15}' AND DataReferencia = {16}
			                      )
			                      OR
			                      (
				                    (
                                     CodIncINSS NOT IN ('00', '01', '12', '14', '16', '22', '26', '32', '92', '94', '96', '98') 
                                     OR 
		                             CodIncIRRF NOT IN ('0', '00', '1', '01', '9', '09', '12', '14', '32', '34', '42', '47', '52',
							                            '54', '62', '64', '68', '71', '77', '81', '82', '83', '92', '94',
							                            '9014', '9034', '9054', '9834') OR
                                     CodIncFGTS NOT IN ('00', '12', '92')
                                    ) AND 
		                            NumCapRH = '{17}' AND DataReferencia = {18}
			                      )
                                OR
			                      (
				                    (Natureza_PD = '9253' )
		                            AND NumCapRH = '{19}' AND DataReferencia = {20}
			                      )
	                    ) AS rubricas
                    FOR XML PATH('')),1,1,''), '') AS RubricasErro;", nomeTab, codRubricaCol, nomeTab, numCapRHCol, nomeTab, dataFolhaRefCol, nomeTab, nomeTab, codRubricaCol, codEmpresa, nomeTab,
                 codRubricaCol, codEmpresa, nomeTab, numCapRHCol, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False), numCapRHVal,
                 FormatarDataBD(dataFolhaRefVal, False), numCapRHVal, FormatarDataBD(dataFolhaRefVal, False))

            rst = prd.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            rst.MoveFirst()

            If (Not String.IsNullOrEmpty(rst.Fields("RubricasErro").Value.ToString)) Then
                retorno.Sucesso = False
                retorno.Mensagem = rst.Fields("RubricasErro").Value
            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Checks only CodIncFGTS: a rubric is flagged when its resolved code is NULL or is '21' or
    ''' '93'. Because PDF wins whenever an employee row exists, an employee setting with a NULL FGTS
    ''' code flags the rubric even if the company setting has one.
    ''' </summary>
    Public Function ValidarRubricasEsocialRes(ByVal nomeTab As String, ByVal numCapRHCol As String, ByVal numCapRHVal As Integer, ByVal codRubricaCol As String, ByVal dataFolhaRefCol As String,
                                ByVal dataFolhaRefVal As Date, ByVal codEmpresa As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim sql As String
        Dim rst As UAUADODB.Recordset
        Dim prd As New PrdSrv
        retorno.Sucesso = True

        Try
            ' Example: resolved FGTS codes '00', NULL and '93' for rubrics 10, 20 and 30 give
            ' Mensagem '20,30'.
            sql = String.Format("SELECT ISNULL(STUFF((
	                    SELECT ',' + CONVERT(VARCHAR(MAX), rubrica)
	                    FROM (
		                    SELECT CodProvDesc AS rubrica FROM
		                    (
			                    SELECT {0}.{1} AS CodProvDesc
									 , {2}.{3} AS NumCapRH
									 , {4}.{5} AS DataReferencia
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncINSS_PD ELSE PDF.CodIncINSS_PD END AS CodIncINSS
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncIRRF_PD ELSE PDF.CodIncIRRF_PD END AS CodIncIRRF
				                     , CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodIncFGTS_PD ELSE PDF.CodIncFGTS_PD END AS CodIncFGTS
			                    FROM {6} (NOLOCK)
			                    LEFT JOIN vwProvDescTotal PDE (NOLOCK)
			                    ON PDE.CodProvDesc_PD = {7}.{8} AND PDE.CodEmp_PDEmp = '{9}' AND 
			                       PDE.NumCapRH_PDFunc = 0  AND PDE.AtInat_PD = 0
			                    LEFT JOIN VwProvDescTotal PDF (NOLOCK)
			                    ON PDF.CodProvDesc_PD = {10}.{11} AND PDF.CodEmp_PDEmp = '{12}' AND 
			                       PDF.NumCapRH_PDFunc = {13}.{14} AND PDF.AtInat_PD = 0
		                    ) AS incidencias
		                    WHERE (
				                    (CodIncFGTS IS NULL) AND
                                    NumCapRH = '{15}' AND DataReferencia = {16}
			                      )
			                      OR
			                      (
				                    CodIncFGTS IN ('21', '93') AND 
		                            NumCapRH = '{17}' AND DataReferencia = {18}
			                      )
	                    ) AS rubricas
                    FOR XML PATH('')),1,1,''), '') AS RubricasErro;", nomeTab, codRubricaCol, nomeTab, numCapRHCol, nomeTab, dataFolhaRefCol, nomeTab, nomeTab, codRubricaCol, codEmpresa, nomeTab,
                 codRubricaCol, codEmpresa, nomeTab, numCapRHCol, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False), numCapRHVal, FormatarDataBD(dataFolhaRefVal, False))

            rst = prd.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            rst.MoveFirst()

            If (Not String.IsNullOrEmpty(rst.Fields("RubricasErro").Value.ToString)) Then
                retorno.Sucesso = False
                retorno.Mensagem = rst.Fields("RubricasErro").Value
            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Flags only rubrics whose resolved Natureza_PD equals '9253' for the given NumCapRH and
    ''' reference date. A NULL Natureza_PD compares as unknown and is not flagged.
    ''' </summary>
    Public Function ValidarRubricasEsocialConsignado(ByVal nomeTab As String, ByVal numCapRHCol As String, ByVal numCapRHVal As Integer, ByVal codRubricaCol As String, ByVal dataFolhaRefCol As String,
                                         ByVal dataFolhaRefVal As Date, ByVal codEmpresa As Integer, ByVal categTrabalho As String) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim sql As New System.Text.StringBuilder
        Dim rst As UAUADODB.Recordset
        Dim prd As New PrdSrv
        retorno.Sucesso = True

        Try
            ' Only Natureza_PD is resolved. It comes from the employee row (PDF) whenever one
            ' exists, even with a NULL value there, and from the company row (PDE) otherwise.
            sql.AppendLine(String.Format("SELECT ISNULL(STUFF((
	                    SELECT ',' + CONVERT(VARCHAR(MAX), rubrica)
	                    FROM (
		                    SELECT CodProvDesc AS rubrica FROM
		                    (
			                    SELECT {0}.{1} AS CodProvDesc
									 , {2}.{3} AS NumCapRH
									 , {4}.{5} AS DataReferencia
                                     , CASE WHEN PDF.CodProvDesc_PD IS NULL	THEN PDE.Natureza_PD   ELSE PDF.Natureza_PD   END AS Natureza_PD
			                    FROM {6} (NOLOCK)
			                    LEFT JOIN VwProvDescTotal PDE (NOLOCK)
			                    ON PDE.CodProvDesc_PD = {7}.{8} AND PDE.CodEmp_PDEmp = '{9}' AND 
			                       PDE.NumCapRH_PDFunc = 0  AND PDE.AtInat_PD = 0
			                    LEFT JOIN VwProvDescTotal PDF (NOLOCK)
			                    ON PDF.CodProvDesc_PD = {10}.{11} AND PDF.CodEmp_PDEmp = '{12}' AND 
			                       PDF.NumCapRH_PDFunc = {13}.{14} AND PDF.AtInat_PD = 0
		                    ) AS incidencias
		                    WHERE (
				                    (Natureza_PD = '9253') AND
                                    NumCapRH = '{15}' AND DataReferencia = {16}
	                    )) AS rubricas
                    FOR XML PATH('')),1,1,''), '') AS RubricasErro;", nomeTab, codRubricaCol, nomeTab, numCapRHCol, nomeTab, dataFolhaRefCol, nomeTab, nomeTab, codRubricaCol, codEmpresa, nomeTab,
                                             codRubricaCol, codEmpresa, nomeTab, numCapRHCol, numCapRHVal, FormatarDataBD(dataFolhaRefVal, False)))

            rst = prd.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            rst.MoveFirst()

            If (Not String.IsNullOrEmpty(rst.Fields("RubricasErro").Value.ToString)) Then

                retorno.Sucesso = False
                retorno.Mensagem = rst.Fields("RubricasErro").Value
            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns, as a comma-joined string rather than a ResultadoExecucao, the rubric codes of the
    ''' employee's TipoMov_MovF = 1 movements in MesCalc's month that have no active rubric setting.
    ''' The result is '' when there are none.
    ''' </summary>
    Public Function ValidarRubricasFerias(NumCapRH_PDFunc As Integer, MesCalc As Date) As String
        Dim enProvDesc As New EnProventoDesconto
        Dim rst As UAUADODB.Recordset
        Dim prd As New PrdSrv
        Dim sql As String
        Try
            Dim sRetorno As String = ""
            ' MovFunc is joined to CapRhEmpresa on the same NumCapRH and month to find the company
            ' of each movement. It is then left-joined to VwProvDesc for that company, accepting a
            ' general (NumCapRH_PDFunc = 0) or employee-specific setting. AtInat_PD = 0 sits in
            ' the ON clause, so a movement with only inactive or no settings finds no match, and
            ' AtInat_PD IS NULL keeps just those movements. MesCalc is first moved to the start of
            ' its month, so any day in it selects the same MesMov_MovF.
            sql = String.Format("SELECT ISNULL(STUFF((
                            SELECT ',' + CONVERT(VARCHAR(MAX), CodProvDesc_MovF)
                            FROM (
		                    	  SELECT MovFunc.*, CapRhEmpresa.Empresa_CapEmp FROM MovFunc
		                    	    INNER JOIN CapRhEmpresa
		                    	    	ON NumCapRH_MovF = NumCapRh_CapEmp
		                    	    	AND MesMov_MovF = DataFolha_CapEmp
		                    	    LEFT JOIN VwProvDesc
		                    	    	ON CodProvDesc_MovF = CodProvDesc_PD
		                    	    	AND CodEmp_PDEmp = Empresa_CapEmp
                                        AND (NumCapRH_PDFunc = 0 OR NumCapRH_PDFunc = NumCapRH_MovF)
		                    	    	AND AtInat_PD = 0
		                    	    Where NumCapRH_MovF = {0}
		                    	    	AND MesMov_MovF = {1}	
		                    	    	AND TipoMov_MovF = 1
		                    	    	AND AtInat_PD IS NULL		                    
		                        ) AS Rubrica
                    FOR XML PATH('')), 1, 1, ''), '') AS RubricaInativa", NumCapRH_PDFunc, FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, MesCalc), False))

            rst = prd.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            ' Both the EOF check and the empty check leave sRetorno at '' when nothing is found.
            If Not rst.EOF Then
                If Not String.IsNullOrEmpty(rst.Fields("RubricaInativa").Value.ToString) Then
                    sRetorno = rst.Fields("RubricaInativa").Value
                End If
            End If
            Return sRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
    ''' <summary>
    ''' Buscar eventos gerais sem ser os fixos
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarRubricasGeraisNaoFixasEconsignado() As List(Of (String, String))

        ' Builds an exclusion filter, loads matching rubrics through CarregaBuscaProvDescGeral and
        ' returns one (code, label) pair per row, in recordset order. rst is a new Recordset
        ' handed to that call; conn, the recordset it returns, is the one read.
        Dim rst As New UAUADODB.Recordset
        Dim conn As UAUADODB.Recordset
        Dim subFiltro As New Text.StringBuilder
        'Comp
        Dim planoSaude As New GerPlanoSaude
        Dim bancoHoras As New GerBancoHoras
        Dim enProvDesc As New EnProventoDesconto

        ' The filter is one text of conditions. The first line splices the EnProventoDesconto
        ' codes and the comma-joined output of GetEventosFixos straight into a NOT IN list. Later
        ' fragments are appended after it, and the last starts with AND to restrict to
        ' CodEmp_PDEmp = 0.
        Try
            'Desconsiderar os eventos fixos do eSocial
            subFiltro.AppendLine(" CodProvDesc_PD NOT IN (" & enProvDesc.DiasTrabalhadosMensalista.Codigo & ", " & enProvDesc.DiasTrabalhadosMensalistaAdiantamento.Codigo & ", " & enProvDesc.DiasTrabalhadosHoristaAdiantamento.Codigo & " , " & enProvDesc.ProporcaoRateioFeriasEDecTerc.Codigo &
                 ", " & GetEventosFixos(32, False, ",") & ", " & GetEventosFixos(46, False, ",") & " , " & enProvDesc.SalarioMaternidadeEmpCidada.Codigo & " , " & GetEventosFixos(49, False, ",") & " ) ")

            'Desconsiderar os eventos de Banco de Horas
            subFiltro.AppendLine(bancoHoras.ObtenhaFiltroRubricasBancoHoras(True, "CodProvDesc_PD", True))

            'Desconsiderar os eventos de Plano de Saúde
            subFiltro.AppendLine(planoSaude.RetornaFiltroRubricasPlanoSaude(True, "CodProvDesc_PD", True))

            'Buscar eventos gerais
            subFiltro.AppendLine(" AND CodEmp_PDEmp = 0")

            conn = CarregaBuscaProvDescGeral(0, rst, "", 0, "", True, True, True, True, "D", True, subFiltro.ToString, False)
            Dim itens As New List(Of (String, String))

            ' Fields are read by name, so the returned recordset has to carry CodProvdesc_PD and
            ' Descricao_PD.
            While Not conn.EOF
                Dim codigo = conn.Fields("CodProvdesc_PD").Value
                ' Example: code 150 with description 'Vale' gives the pair ('150', '150 - Vale');
                ' the label repeats the code ahead of the description.
                Dim descricao = $"{codigo} - {conn.Fields("Descricao_PD").Value}"
                itens.Add((codigo, descricao))
                ' Without MoveNext the loop would never reach EOF.
                conn.MoveNext()
            End While

            Return itens

        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack.
            Throw
        End Try

    End Function

#Region " IDisposable Support "
    ' Inclui codigo adicionado pelo Visual Basic para implementar corretamente
    ' o padrao Dispose para uma classe.

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue records that Dispose ran; a second call just sets it again.
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    ' Esta rotina é adicionada por Visual Basic.
    ' O codigo deve ser colocado em Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Nao altere isto. Coloque o codigo de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' Tells the runtime not to run a finalizer for this instance, since cleanup went through
        ' Dispose(True).
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Each member pairs a number from 0 to 6 with display text in its Description attribute.
    ''' Members 0 and 4 share 'Rubrica Geral', so that text alone cannot tell them apart.
    ''' </summary>
    Public Enum Origem
        <ComponentModel.Description("Rubrica Geral")>
        VisaoGeral = 0
        <ComponentModel.Description("Rubrica Funcionário")>
        VisaoFuncionario = 1
        <ComponentModel.Description("Rubrica Empresa")>
        VisaoEmpresa = 2
        <ComponentModel.Description("Ficha Funcionario")>
        FichaFuncionario = 3
        <ComponentModel.Description("Rubrica Geral")>
        PersonalizacoFuncionario = 4

        <ComponentModel.Description("Form Sindicato")>
        Sindicato = 5

        <ComponentModel.Description("Rescisão")>
        Rescisao = 6

    End Enum

    ''' <summary>
    ''' Byte-backed with values 1 and 2 only, so a default value of 0 matches no member.
    ''' </summary>
    Public Enum EnTpTribProcJudRubrica As Byte
        <ComponentModel.Description("IRRF")>
        IRRF = 1
        <ComponentModel.Description("Contribuições sociais do trabalhador")>
        CONTRIB_SOCIAIS = 2
    End Enum

    ''' <summary>
    ''' TipoHistorico_PDFunc of an employee item's history: 1 for the general settings
    ''' (allocation) history, as the payroll queries read it.
    ''' </summary>
    Public Enum TipoHistorico As Byte
        ConfiguracoesGerais = 1
    End Enum

    ''' <summary>
    ''' TipoHistorico_PDFunc, as TipoHistorico: 1 for the general settings history.
    ''' </summary>
    Public Enum EnumTipoHistoricoProvDescFunc As Byte
        Config_Gerais = 1
    End Enum

    ''' <summary>
    ''' Acao_PDFunc of a general settings history: 1 when it is inserted (a change passes 2), as
    ''' the company version does.
    ''' </summary>
    Public Enum EnumAcaoEventoHistoricoProvDescFunc As Byte
        Config_Gerais = 1
    End Enum

    ''' <summary>
    ''' What SeNovoHistProvDescFuncDeAlocacaoDiferenteDoAnterior returns: 1 the last history already
    ''' holds these values, 2 they equal the previous history, 3 they differ from it.
    ''' </summary>
    Public Enum ResultadoValidaHistProvDescFunc
        ''' <summary>
        ''' Values start at 1, so an uninitialized 0 is none of these results.
        ''' </summary>
        JaExisteHistoricoIgualAoQueSeraGravado = 1
        SemAlteracoes = 2
        AlocacaoVermelhaNaoEstaIgual = 3
    End Enum

    ''' <summary>
    ''' Names of the tables the item queries join, as Joins.Add takes them.
    ''' </summary>
    Public Class EnTabelaVideao
        ''' <summary>
        ''' Constants rather than an enum, so each value is the table name string itself.
        ''' </summary>
        Public Const Pessoas As String = "Pessoas"
        Public Const TabelasESocial As String = "TabelasESocial"
        Public Const ProcessoESocial As String = "ProcessoESocial"
        Public Const Cap As String = "Cap"
        Public Const TipoVenc As String = "TipoVenc"
    End Class

End Class
