' Builds SQL text for reading employee absences from LicFunc, mainly to split each absence's days,
' month by month, into days counted by the company and days counted by INSS. The two public
' day-split builders wrap their own outer column list around the shared private fragment. That
' fragment opens three nested SELECTs and stops at an open "FROM(", so each caller must append the
' innermost rows and close every parenthesis itself, and fragment and callers have to change
' together. One method instead loads a LicFunc repository through the DAL query objects. The last
' method returns a detail query that the repository loaders of this class run, either for a CAT or
' for a single absence.
Option Explicit On

Imports System.Data
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra
Imports System.Text

Partial Public Class GerLicFunc

    ''' <summary>
    ''' Returns the period day-split query, with absences crossed with months. With strEmpresa
    ''' empty, every month from dtDataInicio to dtDataTermino is cross-joined and rows carry Origem
    ''' and MesReferencia. With strEmpresa filled, only the payroll month stored as dtDataInicio is
    ''' used, Origem is dropped and a constant DiasAloc replaces MesReferencia, so the column set
    ''' depends on that argument. blnAfastamentoPorEmpresa picks which day count becomes
    ''' DiasNaoTrab.
    ''' </summary>
    Public Function RetornarAfastamentosEmpresaINSSPorPeriodoMesaMesOuEmpresa(dtDataInicio As Date,
                                                                              dtDataTermino As Date,
                                                                              blnAfastamentoPorEmpresa As Boolean,
                                                                              Optional ByVal codigoFuncionario As String = "",
                                                                              Optional ByVal strEmpresa As String = "",
                                                                              Optional ByVal strObras As String = "") As String
        Try
            Dim sql As New StringBuilder
            Dim clsGerCalculoFolha As New GerCalculoFolha
            Dim clsConversaoDatas As New ConversaoDatas

            With sql
                .AppendLine("SELECT ")

                ' Origem is 16 for company-day rows and 128 for INSS-day rows, and it is left out
                ' whenever a company filter is given.
                If blnAfastamentoPorEmpresa Then
                    If String.IsNullOrEmpty(strEmpresa) Then
                        .AppendLine("	16 AS Origem, ")
                    End If

                    .AppendLine("	DiasPelaEmpresa AS DiasNaoTrab")
                Else
                    If String.IsNullOrEmpty(strEmpresa) Then
                        .AppendLine("	128 AS Origem, ")
                    End If

                    .AppendLine("	DiasPeloINSS AS DiasNaoTrab")
                End If

                ' The DiasNaoTrab lines end without a trailing comma, so each later column brings
                ' its own leading comma.
                .AppendLine("	, Num_CapRH")

                If String.IsNullOrEmpty(strEmpresa) Then
                    .AppendLine(", MesReferencia")
                Else
                    .AppendLine(", 0 AS DiasAloc")
                End If

                ' The shared fragment supplies the outer FROM and two more nested SELECTs and ends
                ' at an open "FROM(" that the lines below fill. It reads MesReferencia and
                ' UltimoDiaDoMesDeReferencia, which LicencaFunc does not select, so those two
                ' columns must come from the month table cross-joined below.
                .AppendLine($"{ RetornarSqlAfastamentosEmpresaINSS() }")
                .AppendLine("			 SELECT LicFunc.Num_LF")
                .AppendLine("			 	   ,LicFunc.NumCapRH_LF")
                .AppendLine("				   ,LicFunc.DataIni_LF")
                .AppendLine(" 				   ,LicFunc.DataRet_LF")
                .AppendLine(" 				   ,LicFunc.NumMot_LF")
                .AppendLine(" 				   ,LicFunc.QtdeDiasAfast_LF ")
                ' A company-day count of 0 on the absence falls back to the reason's
                ' DiasIden_MotL. For example, QtdeDiasEmpresa_LF 0 with DiasIden_MotL 15 gives 15
                ' company days in the split.
                .AppendLine(" 				   ,CASE WHEN QtdeDiasEmpresa_LF = 0 ")
                .AppendLine("				         THEN DiasIden_MotL ")
                .AppendLine("				         ELSE QtdeDiasEmpresa_LF END AS QtdeDiasEmpresa_LF ")
                ' The fragment compares this first day of the start month with MesReferencia to
                ' tell whether the absence began in the reference month or earlier.
                .AppendLine($"	               ,{ClsConversaoDatas.RetornaSQLparaPrimeiroDiaMes("LicFunc.DataIni_LF", False)} AS PrimeiroDiaDoMesDeInicioDaLicenca ")
                .AppendLine("			  FROM LicFunc")
                .AppendLine("	    INNER JOIN MotivoLic")
                .AppendLine("	            ON MotivoLic.NumMot_MotL = LicFunc.NumMot_LF")

                ' The CapRhEmpresa join is added only for the company filter. Without it, the obra
                ' filter below uses a subquery on CapRhEmpresa instead.
                If Not String.IsNullOrEmpty(strEmpresa) Then
                    .AppendLine("			    INNER JOIN CapRhEmpresa ON  CapRhEmpresa.NumCapRh_CapEmp = LicFunc.NumCapRH_LF")
                End If

                ' Absences whose reason carries the FeriasESocial code never enter the split.
                .AppendLine($"			WHERE  MotivoLic.CodMotAfast_MotL <> { EnumMotivoAfastamento.FeriasESocial.Codigo }")

                ' strObras, strEmpresa and codigoFuncionario are placed inside IN (...) as given,
                ' so each must already be a comma-separated list of SQL values.
                If Not String.IsNullOrEmpty(strObras) Then
                    If String.IsNullOrEmpty(strEmpresa) Then
                        ' Append adds no line break here, which still gives valid SQL because
                        ' every fragment appended after it starts with whitespace.
                        .Append($"    AND LicFunc.NumCapRH_LF IN (SELECT NumCapRh_CapEmp FROM CapRhEmpresa WHERE Obra_CapEmp IN ({ strObras }))")
                    Else
                        .Append($"    AND CapRhEmpresa.Obra_CapEmp IN ({ strObras })")
                    End If
                End If

                If Not String.IsNullOrEmpty(strEmpresa) Then
                    ' DataFolha_CapEmp must equal dtDataInicio exactly, so a company query only
                    ' finds rows when the start date matches a stored payroll date.
                    .AppendLine($"    AND CapRhEmpresa.DataFolha_CapEmp = { MetodosGerais.FormatarDataBD(dtDataInicio, False) }")
                    .AppendLine($"    AND CapRhEmpresa.Empresa_CapEmp IN ({ strEmpresa })")
                End If

                ' An absence is taken when it returns inside the period, starts inside it, or
                ' started before it and is still open or returns after it. The outer parentheses
                ' keep these three cases ANDed with the filters above. For example, with period
                ' 01/03 to 31/03, a start of 20/02 with no return matches through the third case.
                .AppendLine($"{ "                      AND ((LicFunc.DataRet_LF BETWEEN " & MetodosGerais.FormatarDataBD(dtDataInicio, False) & " AND " & MetodosGerais.FormatarDataBD(dtDataTermino, False) & ")" }")
                .AppendLine($"{ "                      OR (LicFunc.DataIni_LF BETWEEN  " + MetodosGerais.FormatarDataBD(dtDataInicio, False) + " AND " + MetodosGerais.FormatarDataBD(dtDataTermino, False) + ")" }")
                .AppendLine($"{ "                      OR (DataIni_LF < " + MetodosGerais.FormatarDataBD(dtDataInicio, False) + " AND (DataRet_LF IS NULL OR DataRet_LF > " + MetodosGerais.FormatarDataBD(dtDataTermino, False) + ")))" }")

                If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                    .AppendFormat("                 AND NumCapRH_LF IN ({0})", codigoFuncionario)
                End If

                ' This closes the innermost "FROM(" that the fragment left open. The AppendFormat
                ' above adds no line break, but this text starts with tabs.
                .AppendLine("			) AS LicencaFunc")
                .AppendLine("		CROSS JOIN (")

                ' Company queries build the month table from dtDataInicio to itself, which matches
                ' the single payroll date filtered above.
                If String.IsNullOrEmpty(strEmpresa) Then
                    .AppendLine($"               { clsGerCalculoFolha.RetornaSQLTabelaMesesDoPeriodo(dtDataInicio, dtDataTermino, False) }")
                Else
                    .AppendLine($"               { clsGerCalculoFolha.RetornaSQLTabelaMesesDoPeriodo(dtDataInicio, dtDataInicio, False) }")
                End If
                .AppendLine("		) TabelaMesesLicenca")
                ' These closings end the nested SELECTs that the fragment opened. The alias
                ' tabDiasNaoTrab must stay, because the fragment refers to
                ' tabDiasNaoTrab.DataRet_LF.
                .AppendLine("	)AS TAB) AS tabDiasNaoTrab")
                .AppendLine(") AS tabToTalDiasNaTab")

            End With

            Return sql.ToString

        Catch ex As Exception

            ' Throw without an argument rethrows the exception and keeps its original stack, and
            ' the Finally block does nothing.
            Throw

        Finally

        End Try
    End Function

    ''' <summary>
    ''' Builds a variant of the split driven by stored payroll months. Each absence is joined to its
    ''' employee's CapRhEmpresa rows that fall inside it, and each payroll date becomes the
    ''' reference month. There is no period, company or employee filter, and the rows always carry
    ''' Origem and MesReferencia.
    ''' </summary>
    Public Function RetornarAfastamentosEmpresaINSS(ByVal blnAfastamentoPorEmpresa As Boolean) As String
        Try
            Dim sql As New StringBuilder
            Dim clsGerCalculoFolha As New GerCalculoFolha
            Dim clsConversaoDatas As New ConversaoDatas

            With sql
                .AppendLine("SELECT ")
                ' IIf picks one of two complete column texts, and both end without a comma, as the
                ' next line expects.
                .AppendLine($"{ IIf(blnAfastamentoPorEmpresa, "16 AS Origem, DiasPelaEmpresa AS DiasNaoTrab", "128 AS Origem, DiasPeloINSS AS DiasNaoTrab") }")
                .AppendLine("	    ,Num_CapRH, MesReferencia")
                .AppendLine($"{ RetornarSqlAfastamentosEmpresaINSS() }")
                .AppendLine("			 SELECT LicFunc.Num_LF")
                .AppendLine("			 	   ,LicFunc.NumCapRH_LF")
                .AppendLine("				   ,LicFunc.DataIni_LF")
                .AppendLine(" 				   ,LicFunc.DataRet_LF")
                .AppendLine(" 				   ,LicFunc.NumMot_LF")
                .AppendLine(" 				   ,LicFunc.QtdeDiasAfast_LF ")
                .AppendLine(" 				   ,CASE WHEN QtdeDiasEmpresa_LF = 0 ")
                .AppendLine("				         THEN DiasIden_MotL ")
                .AppendLine("				         ELSE QtdeDiasEmpresa_LF END AS QtdeDiasEmpresa_LF ")
                .AppendLine($"	               ,{ClsConversaoDatas.RetornaSQLparaPrimeiroDiaMes("LicFunc.DataIni_LF", False)} AS PrimeiroDiaDoMesDeInicioDaLicenca ")
                ' The reference month and its last day come from the payroll row here, so no month
                ' table is cross-joined.
                .AppendLine("	               ,CapRhEmpresa.DataFolha_CapEmp AS MesReferencia")
                .AppendLine($"	               ,{ClsConversaoDatas.RetornaSQLparaUltimoDiaMes("CapRhEmpresa.DataFolha_CapEmp", False)} AS UltimoDiaDoMesDeReferencia")
                .AppendLine("			  FROM LicFunc")
                .AppendLine("	    INNER JOIN MotivoLic On MotivoLic.NumMot_MotL = LicFunc.NumMot_LF")
                .AppendLine("	    INNER JOIN CapRhEmpresa On CapRhEmpresa.NumCapRh_CapEmp = LicFunc.NumCapRH_LF")
                ' A payroll row matches when its date lies between the first day of the absence's
                ' start month and the return date. An open absence has a NULL DataRet_LF that this
                ' BETWEEN cannot match, so the next condition covers it by comparing the start
                ' with the last day of the payroll month.
                .AppendLine($"	           And ((CapRhEmpresa.DataFolha_CapEmp BETWEEN {ClsConversaoDatas.RetornaSQLparaPrimeiroDiaMes("LicFunc.DataIni_LF", False)}  AND LicFunc.DataRet_LF)")
                .AppendLine($"	            OR (LicFunc.DataIni_LF < {ClsConversaoDatas.RetornaSQLparaUltimoDiaMes("CapRhEmpresa.DataFolha_CapEmp", False)}  AND LicFunc.DataRet_LF IS NULL))")
                .AppendLine($"			  WHERE  MotivoLic.CodMotAfast_MotL <> { EnumMotivoAfastamento.FeriasESocial.Codigo }")
                .AppendLine("			) AS LicencaFunc")
                .AppendLine("	)AS TAB) AS tabDiasNaoTrab")
                .AppendLine(") AS tabToTalDiasNaTab")

            End With

            Return sql.ToString

        Catch ex As Exception

            Throw

        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the shared middle part of both split queries as unfinished text. Working outward,
    ''' the innermost SELECT derives the company and INSS intervals, the middle one adds the first
    ''' day of their months, and the outer one counts the days that fall in the reference month. The
    ''' caller's rows must supply DataIni_LF, DataRet_LF, QtdeDiasEmpresa_LF,
    ''' PrimeiroDiaDoMesDeInicioDaLicenca, NumCapRH_LF, MesReferencia and
    ''' UltimoDiaDoMesDeReferencia.
    ''' </summary>
    Private Function RetornarSqlAfastamentosEmpresaINSS() As String
        Try
            Dim sql As New StringBuilder

            With sql
                ' There are three DiasPelaEmpresa cases. Before the month in which the company
                ' interval ends, it counts inclusive days from INICIO_EMPRESA to
                ' UltimoDiaDoMesDeReferencia, floored at 0. After that month, it is DATEDIFF from
                ' MesReferencia to INICIO_INSS. In that month, it is the whole interval. For
                ' example, INICIO_EMPRESA 10/03 and FIM_EMPRESA 24/03 with MesReferencia 01/03
                ' give 24 - 10 + 1 = 15.
                .AppendLine(" FROM (SELECT CASE WHEN MesReferencia < PrimeiroDiaDoFimEmpresa")
                .AppendLine("		            THEN CASE WHEN DATEDIFF(DAY, INICIO_EMPRESA, UltimoDiaDoMesDeReferencia ) + 1 < 0 ")
                .AppendLine("		                      THEN 0 ")
                .AppendLine("		                      ELSE DATEDIFF(DAY, INICIO_EMPRESA, UltimoDiaDoMesDeReferencia ) + 1 END ")
                .AppendLine("		            ELSE CASE WHEN MesReferencia > PrimeiroDiaDoFimEmpresa")
                .AppendLine("		                      THEN DATEDIFF(DAY, MesReferencia, INICIO_INSS)")
                .AppendLine("                             ELSE DATEDIFF(DAY, INICIO_EMPRESA, FIM_EMPRESA) + 1 END END AS DiasPelaEmpresa ")
                ' DiasPeloINSS is 0 when INICIO_INSS is after FIM_INSS, that is, when the absence
                ' ends within the company days. Otherwise it counts inclusive days. For example,
                ' INICIO_INSS 25/03 and FIM_INSS 31/03 give 7, while a return on 20/03 makes
                ' FIM_INSS 20/03 and the count 0.
                .AppendLine("	      ,CASE WHEN INICIO_INSS > FIM_INSS ")
                .AppendLine("	            THEN 0")
                ' The start of the INSS count is INICIO_INSS. It becomes the return date, capped
                ' at UltimoDiaDoMesDeReferencia, only when MesReferencia is after
                ' PrimeiroDiaDoInicioINSS.
                .AppendLine("		        ELSE DATEDIFF(DAY, CASE WHEN MesReferencia > PrimeiroDiaDoInicioINSS THEN ")
                .AppendLine("		                                CASE WHEN tabDiasNaoTrab.DataRet_LF IS NULL THEN ")
                .AppendLine("		                                   UltimoDiaDoMesDeReferencia ")
                .AppendLine("		                                ELSE CASE WHEN tabDiasNaoTrab.DataRet_LF > UltimoDiaDoMesDeReferencia THEN ")
                .AppendLine("		                                        UltimoDiaDoMesDeReferencia ")
                .AppendLine("		                                     ELSE ")
                .AppendLine("		                                        tabDiasNaoTrab.DataRet_LF ")
                .AppendLine("		                                     END ")
                .AppendLine("		                                END ")
                .AppendLine("		                           ELSE INICIO_INSS ")
                .AppendLine("		                        END, ")
                .AppendLine("		      FIM_INSS ) + 1 ")
                .AppendLine("		   END  AS DiasPeloINSS ")
                .AppendLine("	      ,Num_CapRH")
                .AppendLine("	      ,MesReferencia")
                ' The middle level only adds the first days of the FIM_EMPRESA and INICIO_INSS
                ' months, which the CASEs above compare with MesReferencia.
                .AppendLine("	  FROM ( SELECT INICIO_EMPRESA, FIM_EMPRESA, INICIO_INSS, FIM_INSS, Num_CapRH, MesReferencia,DataRet_LF ")
                .AppendLine($"	               ,{ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("FIM_EMPRESA", False)} AS PrimeiroDiaDoFimEmpresa ")
                .AppendLine($"	               ,{ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("INICIO_INSS", False)} AS PrimeiroDiaDoInicioINSS ")
                .AppendLine("	               ,UltimoDiaDoMesDeReferencia ")
                ' When the absence began before the reference month, the company interval for that
                ' month starts at MesReferencia. Otherwise it starts at DataIni_LF. For example, a
                ' start of 10/03 gives 01/04 for MesReferencia 01/04.
                .AppendLine("	           FROM ( SELECT CASE WHEN PrimeiroDiaDoMesDeInicioDaLicenca < MesReferencia ")
                .AppendLine("	                              THEN MesReferencia ")
                .AppendLine("	                              ELSE DataIni_LF END AS INICIO_EMPRESA  ")
                ' FIM_EMPRESA is the earlier of the return date and the last company day,
                ' DataIni_LF + QtdeDiasEmpresa_LF - 1, with the sum counted in days. A NULL return
                ' fails the comparison and falls to the last company day. For example, a start of
                ' 10/03 with 15 days gives 24/03.
                .AppendLine("		                    ,CASE WHEN DataRet_LF <=  (DataIni_LF + QtdeDiasEmpresa_LF - 1)")
                .AppendLine("		                          THEN DataRet_LF")
                .AppendLine("		                          ELSE (DataIni_LF + QtdeDiasEmpresa_LF - 1) END AS FIM_EMPRESA")
                ' INICIO_INSS is the first day after the company days, moved up to MesReferencia
                ' when it falls earlier. For example, 10/03 + 15 gives 25/03, which becomes 01/04
                ' for MesReferencia 01/04.
                .AppendLine("		                    ,CASE WHEN (DataIni_LF + QtdeDiasEmpresa_LF) < MesReferencia")
                .AppendLine("		                          THEN MesReferencia ")
                .AppendLine("		                          ELSE (DataIni_LF + QtdeDiasEmpresa_LF) END AS  INICIO_INSS")
                ' FIM_INSS is the return date capped at the last day of the reference month. An
                ' open absence fails the comparison and so ends on that last day.
                .AppendLine("		                    ,CASE WHEN DataRet_LF <= UltimoDiaDoMesDeReferencia")
                .AppendLine("				                  THEN DataRet_LF")
                .AppendLine("				                  ELSE UltimoDiaDoMesDeReferencia END AS FIM_INSS")
                .AppendLine("		                    ,NumCapRH_LF AS Num_CapRH")
                .AppendLine("		                    ,MesReferencia")
                .AppendLine("		                    ,DataRet_LF")
                .AppendLine("		                    ,UltimoDiaDoMesDeReferencia")
                ' The text stops at this open parenthesis, so the caller supplies the innermost
                ' rows and every closing parenthesis.
                .AppendLine("		FROM(")

                Return sql.ToString
            End With

        Catch ex As Exception
            Throw

        Finally

        End Try
    End Function

    ''' <summary>
    ''' Recupera lista dos afastamentos anteriores a data do corte do vancedor 
    ''' desconsiderando as licenças que já estão preenchidas com a data de retorno
    ''' e ainda não foram resolvidos.
    ''' </summary>
    Public Function RetornaAfastamentosNaData(ByVal numeroCapacitacao As Integer,
                                            ByVal dataComparacao As Date,
                                            ByVal dataTransferencia As Date) As LicFunc
        ' Loads the employee's absences that started between dataTransferencia and dataComparacao,
        ' both inclusive, and that have no return date or return after dataComparacao. For
        ' example, with 01/02 and 15/03, a start of 10/03 returning 20/03 is kept, while one
        ' returning 12/03 or starting 20/01 is not.
        Try
            Dim lic As New LicFunc
            With lic
                ' The Where fields set the employee and the upper bound on the start date. The
                ' parameters added to Query set the lower bound and the return-date group, and
                ' Load is passed "AND" as the conjunction.
                .Where.NumCapRH_LF.Value = numeroCapacitacao
                .Where.DataIni_LF.Operator = DAL.WhereParameter.Operand.Less_Than_or_Equal_To
                .Where.DataIni_LF.Value = dataComparacao
                Dim parametroDataIni As Object = New DAL.WhereParameter("DataIni_LF", _LicFunc.Parameters.DataIni_LF, DAL.WhereParameter.Operand.Greater_Than_or_Equal_To)
                parametroDataIni.Value = dataTransferencia
                .Query.AddWhereParemeter(parametroDataIni)
                ' The explicit AND before the parenthesis binds the whole return-date group to the
                ' start bound, so the OR below stays inside the group.
                .Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                Dim parametroDataRet As Object = New DAL.WhereParameter("DataRet_LF", _LicFunc.Parameters.DataRet_LF, DAL.WhereParameter.Operand.Equal)
                ' The parameter is created with Equal and then switched to Is_Null, so it needs no
                ' value.
                parametroDataRet.Operator = DAL.WhereParameter.Operand.Is_Null
                .Query.AddWhereParemeter(parametroDataRet)
                ' The variable is reused for the second condition, and Conjuction OR_ joins it to
                ' the IS NULL test inside the parentheses.
                parametroDataRet = New DAL.WhereParameter("DataRet_LF", _LicFunc.Parameters.DataRet_LF, DAL.WhereParameter.Operand.Greater_Than)
                parametroDataRet.Conjuction = DAL.WhereParameter.Conj.OR_
                parametroDataRet.Value = dataComparacao
                .Query.AddWhereParemeter(parametroDataRet)
                .Query.CloseParenthesis()
                ' Sorting by start date, newest first, puts the most recent matching absence in
                ' the first row.
                .Query.AddOrderBy("DataIni_LF", DAL.WhereParameter.Dir.DESC)
                .Query.Load("AND")

            End With
            Return lic

        Catch ex As Exception
            Throw

        Finally

        End Try
    End Function

    ''' <summary>
    ''' Recupera a data do afastamento de CAT, bem como as demais informações
    ''' para o preenchimento das informações no docset
    ''' </summary>
    ''' <param name="NumCapRH">Informa o numero de capacitacao do funcionario para o qual deverá ser emitido um ComAvisoAfast_LF</param>
    ''' <param name="numeroCat">Informa o numero da CAT que deve ser emitido o respectivo afastamento</param>
    ''' <param name="numeroAfastamento">Caso o numerodeAfastamento em Licfunc seja informado, e diferente de vazio
    ''' então dará prioridade a clausula where que deve filtrar o afastamento pelo sequencial da licfunc</param>
    Public Function RetornaConsultaPreencheDadosLicencaAfastamentoCAT(NumCapRH As String, numeroCat As String, Optional numeroAfastamento As String = "") As String


        ' Absence, employee and CAT numbers are concatenated without quotes, so they must be
        ' numeric text.
        Dim sql As New System.Text.StringBuilder()

        ' The UNION sits in a derived table, so the WHERE and GROUP BY below apply to rows from
        ' both branches.
        sql.AppendLine(" SELECT * FROM (")

        sql.AppendLine("   SELECT  NumCapRH_LF,Num_LF,DataIni_LF,DataRet_LF,TipoAcidente_LF,Observacao_LF,NumCat_LF,QtdeDiasAfast_LF,CodCID_LF,CRM_LF,UFCRM_LF ")
        sql.AppendLine("        ,TipoCesSind_LF,CnpjCesSind_LF,InfOnusRemun_LF,IndEfRetroativo_LF,InicioEstab_LF,TerminoEstab_LF,DataAltMot_LF,DataAlt_LF,UsrAlt_LF,DataAnoAqFer_LF ")
        sql.AppendLine("        ,NumFer_LF,NumMot_LF,OrigemAlteracao_LF,NumProcesso_LF,NumCapRhAnt_LF,NumAnt_LF,NumMotAnt_LF,QtdeDiasEmpresa_LF ")
        ' Num_CapRH repeats NumCapRH_LF under the name that PreencherDadosDoAfastamentoEdoDTO
        ' reads.
        sql.AppendLine("        ,(NumCapRH_LF) AS Num_CapRH, ProrrogaLicMaternidade_Lf , Empresa_CapRH, Obra_CapRH ,Cod_Pes ,Nome_Pes, Sexo_pf ,Num_MotL ")
        sql.AppendLine("        , NumMot_MotL,CodMotAfast_MotL ,Descricao_MotL ,DecTerc_MotL, DiasIden_MotL ")
        sql.AppendLine("        ,NumMovF_Mfl ,NumLF_Mfl, Qtde_MovF ,DataMesFolha_erh, DataUltMes_erh, MesComercial_erh ")
        sql.AppendLine("        ,CRM_cMed,UF_cMed, DescricaoAfasVinc, DescontaFerias_MotL ")
        sql.AppendLine("  FROM ( ")
        sql.AppendLine("    SELECT  NumCapRH_LF,Num_LF,DataIni_LF,DataRet_LF,TipoAcidente_LF,Observacao_LF,NumCat_LF,QtdeDiasAfast_LF,CodCID_LF,CRM_LF,UFCRM_LF ")
        sql.AppendLine("        ,TipoCesSind_LF,CnpjCesSind_LF,InfOnusRemun_LF,IndEfRetroativo_LF,InicioEstab_LF,TerminoEstab_LF,DataAltMot_LF,DataAlt_LF,UsrAlt_LF,DataAnoAqFer_LF ")
        sql.AppendLine("        ,NumFer_LF,NumMot_LF,OrigemAlteracao_LF,NumProcesso_LF,NumCapRhAnt_LF,NumAnt_LF,NumMotAnt_LF,QtdeDiasEmpresa_LF ")
        sql.AppendLine("        ,(LicFunc.NumCapRH_LF) AS Num_CapRH, ProrrogaLicMaternidade_Lf , CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH ,Pessoas.Cod_Pes ,Pessoas.Nome_Pes, PesFis.Sexo_pf ,MotivoLic.Num_MotL ")
        sql.AppendLine("        , MotivoLic.NumMot_MotL,MotivoLic.CodMotAfast_MotL ,MotivoLic.Descricao_MotL ,MotivoLic.DecTerc_MotL, MotivoLic.DiasIden_MotL ")
        sql.AppendLine("        ,MovFuncLic.NumMovF_Mfl ,MovFuncLic.NumLF_Mfl, Qtde_MovF ,EmpRH.DataMesFolha_erh, EmpRH.DataUltMes_erh, EmpRH.MesComercial_erh ")
        sql.AppendLine("        ,CadastroMedico.CRM_cMed,CadastroMedico.UF_cMed, AfasVinculado.DescricaoAfasVinc, MotivoLic.DescontaFerias_MotL ")
        sql.AppendLine("    FROM LicFunc")
        sql.AppendLine("         INNER JOIN CapacitacaoRH  ON LicFunc.NumCapRH_LF = CapacitacaoRH.Num_CapRH")
        sql.AppendLine("         INNER JOIN EmpRH          ON CapacitacaoRH.Empresa_CapRH = EmpRH.Empresa_Erh ")
        sql.AppendLine("         INNER JOIN Pessoas        ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes")
        sql.AppendLine("         INNER JOIN MotivoLic      ON LicFunc.NumMot_LF = MotivoLic.NumMot_MotL")
        sql.AppendLine("         INNER JOIN PesFis         ON Pessoas.Cod_Pes = PesFis.Cod_Pf")
        ' The inner joins on MovFuncLic and MovFunc keep only absences that have a linked
        ' movement, and they can yield one row per movement. PreencherDadosDoAfastamentoEdoDTO
        ' takes the first row's movement as the start and the second as the return.
        sql.AppendLine("         INNER JOIN MovFuncLic     ON MovFuncLic.NumCapRH_Mfl = LicFunc.NumCapRH_LF")
        sql.AppendLine("                                   AND MovFuncLic.NumMot_Mfl = LicFunc.NumMot_LF ")
        sql.AppendLine("                                   AND MovFuncLic.NumLF_Mfl = LicFunc.Num_LF")
        sql.AppendLine("         INNER JOIN MovFunc        ON MovFunc.NumCapRH_MovF = LicFunc.NumCapRH_LF")
        sql.AppendLine("                                   AND MovFunc.Num_MovF = MovFuncLic.NumMovF_Mfl  ")
        sql.AppendLine("         LEFT  JOIN CadastroMedico  ON CadastroMedico.CRM_cMed = LicFunc.CRM_LF")
        sql.AppendLine("                                   AND CadastroMedico.UF_cMed = LicFunc.UFCRM_LF ")
        ' This second read of MotivoLic gives the description of the previous absence's reason
        ' through NumMotAnt_LF, and the value stays NULL when there is none.
        sql.AppendLine("         LEFT JOIN (SELECT MotivoLic.Descricao_MotL AS DescricaoAfasVinc, MotivoLic.NumMot_MotL FROM MotivoLic) AS AfasVinculado ")
        sql.AppendLine("                                   ON LicFunc.NumMotAnt_LF = AfasVinculado.NumMot_MotL ")
        ' The second branch takes absences tied to a Ferias record. It fills the movement columns
        ' with 0 and the doctor columns with '' so that both branches have the same columns in the
        ' same order, as UNION requires.
        sql.AppendLine("    UNION  ")
        sql.AppendLine("    SELECT  NumCapRH_LF,Num_LF,DataIni_LF,DataRet_LF,TipoAcidente_LF,Observacao_LF,NumCat_LF,QtdeDiasAfast_LF,CodCID_LF,CRM_LF,UFCRM_LF ")
        sql.AppendLine("        ,TipoCesSind_LF,CnpjCesSind_LF,InfOnusRemun_LF,IndEfRetroativo_LF,InicioEstab_LF,TerminoEstab_LF,DataAltMot_LF,DataAlt_LF,UsrAlt_LF,DataAnoAqFer_LF ")
        sql.AppendLine("        ,NumFer_LF,NumMot_LF,OrigemAlteracao_LF,NumProcesso_LF,NumCapRhAnt_LF,NumAnt_LF,NumMotAnt_LF,QtdeDiasEmpresa_LF ")
        sql.AppendLine("        ,(LicFunc.NumCapRH_LF) AS Num_CapRH, ProrrogaLicMaternidade_Lf , CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH ,Pessoas.Cod_Pes ,Pessoas.Nome_Pes, PesFis.Sexo_pf ,MotivoLic.Num_MotL ")
        sql.AppendLine("        , MotivoLic.NumMot_MotL,MotivoLic.CodMotAfast_MotL ,MotivoLic.Descricao_MotL ,MotivoLic.DecTerc_MotL, MotivoLic.DiasIden_MotL ")
        sql.AppendLine("        , 0 AS NumMovF_Mfl ,0 AS NumLF_Mfl, 0 AS Qtde_MovF ,EmpRH.DataMesFolha_erh, EmpRH.DataUltMes_erh, EmpRH.MesComercial_erh ")
        sql.AppendLine("        , '' AS CRM_cMed, '' AS UF_cMed, '' AS DescricaoAfasVinc, MotivoLic.DescontaFerias_MotL ")
        sql.AppendLine("    FROM LicFunc")
        sql.AppendLine("         INNER JOIN CapacitacaoRH  ON LicFunc.NumCapRH_LF = CapacitacaoRH.Num_CapRH")
        sql.AppendLine("         INNER JOIN EmpRH          ON CapacitacaoRH.Empresa_CapRH = EmpRH.Empresa_Erh ")
        sql.AppendLine("         INNER JOIN Pessoas        ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes")
        sql.AppendLine("         INNER JOIN MotivoLic      ON LicFunc.NumMot_LF = MotivoLic.NumMot_MotL")
        sql.AppendLine("         INNER JOIN PesFis         ON Pessoas.Cod_Pes = PesFis.Cod_Pf")
        sql.AppendLine("         INNER JOIN Ferias ON DataAnoAq_Fer = LicFunc.DataAnoAqFer_LF  ")
        sql.AppendLine("                   AND Ferias.NumFer_Fer = LicFunc.NumFer_LF  ")
        sql.AppendLine("                   AND Ferias.NumCapRH_Fer = LicFunc.NumCapRH_LF ")
        sql.AppendLine("  ) TAB ")
        ' In this branch NumCapRH is filtered as well, so both values must be filled.
        ' RetornaRepositorioComDadosDoAfastamentoCAT passes both of them empty to reach the CAT
        ' branch.
        If Trim(numeroAfastamento <> "") Then
            sql.AppendLine("   WHERE Num_LF = " & numeroAfastamento)
            sql.AppendLine("AND NumCapRH_LF = " & NumCapRH)
        Else
            sql.AppendLine("   WHERE NumCat_LF = " & numeroCat)
        End If
        ' No column is aggregated, so every selected column must be listed here, and a column
        ' added to the select lists must be added to this list too.
        sql.AppendLine("    GROUP BY  NumCapRH_LF, NumMot_LF ,TipoAcidente_LF ,Observacao_LF ")
        sql.AppendLine("             ,NumCat_LF ,QtdeDiasAfast_LF ,CodCID_LF, CRM_LF,UFCRM_LF ")
        sql.AppendLine("             ,TipoCesSind_LF,CnpjCesSind_LF,InfOnusRemun_LF,IndEfRetroativo_LF,InicioEstab_LF ")
        sql.AppendLine("             ,TerminoEstab_LF,DataAltMot_LF,DataAlt_LF,UsrAlt_LF,Num_LF ")
        sql.AppendLine("             ,DataIni_LF, DataRet_LF, DataAnoAqFer_LF, NumFer_LF,Empresa_CapRH,Obra_CapRH,Cod_Pes ")
        sql.AppendLine("             ,Nome_Pes,Num_MotL,Descricao_MotL,DecTerc_MotL ")
        sql.AppendLine("             ,DiasIden_MotL,NumMot_MotL,CodMotAfast_MotL,Sexo_pf ")
        sql.AppendLine("             ,NumMovF_Mfl ,NumLF_Mfl, Qtde_MovF ")
        sql.AppendLine("             ,DataMesFolha_erh,DataUltMes_erh,MesComercial_erh,CRM_cMed,UF_cMed ")
        sql.AppendLine("                  ,NumCapRhAnt_LF, NumAnt_LF, NumMotAnt_LF, QtdeDiasEmpresa_LF, DescricaoAfasVinc, OrigemAlteracao_LF, NumProcesso_LF, DescontaFerias_MotL, ProrrogaLicMaternidade_Lf  ")
        sql.AppendLine(" ) AS DET")

        Return sql.ToString

    End Function




End Class
