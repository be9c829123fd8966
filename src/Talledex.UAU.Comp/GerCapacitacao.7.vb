' Builds SQL text for one worker record in CapacitacaoRH, selected by its Num_CapRH key, and loads
' the result into a new entity object. Each Consulta method works the same way: it assembles a
' SELECT in a StringBuilder, embeds the integer key and any dates with String.Format, passes the
' text to LoadFromSqlRepository and returns the filled object. QueryTipoSalarioESocial does not
' touch the database; it returns literal SQL that ConsultaDadosTrabalhador inlines as a derived
' table mapping salary types to eSocial units. The methods share no state, so they can be called
' independently and in any order.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces

Partial Public Class GerCapacitacao

#Region "Public"

    ''' <summary>
    ''' Carrega dados de identificação do Trabalhador
    ''' </summary>
    Public Function ConsultaDadosTrabalhador(numeroCapacitacao As Integer, dataEvento As Date) As CapacitacaoRH

        ' AppendLine ends every fragment with a newline, so adjacent fragments such as a column
        ' list and the next JOIN keyword never run together into one token.
        Dim SQL As StringBuilder
        Dim oCapacitacao As CapacitacaoRH
        Dim oEnumCodigoReferencia As EnumCodigoReferencia

        Try

            SQL = New StringBuilder
            oCapacitacao = New CapacitacaoRH
            ' An instance is created because Raca, GrauInstrucao and CategoriaTrabalhador are read
            ' through it to get the Codigo values that pick the DeParaESocial rows in the joins
            ' below.
            oEnumCodigoReferencia = New EnumCodigoReferencia

            With SQL

                .AppendLine("     SELECT CapacitacaoRH.Num_CapRH, CapacitacaoRH.CodPes_CapRH, Pessoas.nome_pes, PesFis.sexo_pf , PesFis.estciv_pf ")
                .AppendLine("          , DPRaca.CodESocial_dpes AS CodRaca, DPGrauInst.CodESocial_dpes AS CodGrauInst, Nacao.ESocial_Nacao")
                .AppendLine("          , CapacitacaoRH.MatFunc_CapRh AS Matricula")
                .AppendLine("          , PessoasRNE.TmpResidImigrante_Rne, PessoasRNE.CondIngImigrante_Rne ")
                .AppendLine("          , CapacitacaoRH.dtAdimissao_CapRH, CapRHContratoTrabalho.tpAdmissao_CapRhCT, CapRHContratoTrabalho.indAdmissao_CapRhCT ")
                .AppendLine("          , CapacitacaoRH.DataRescisao_CapRh, CapacitacaoRH.RegimeJornada_CapRh, CapRHContratoTrabalho.natAtividade_CapRhCT ")
                .AppendLine("          , CapacitacaoRH.DataOpcFgts_CapRh, DPCatTrab.CodESocial_dpes as codCateg, Renda_SalF")
                ' An empty DescSalarioVariavel is turned into NULL, so a blank description and a
                ' missing contract row reach the consumer as the same value.
                .AppendLine("          , CASE DescSalarioVariavel_CapRhCT WHEN '' THEN NULL ELSE DescSalarioVariavel_CapRhCT END AS DescSalarioVariavel_CapRhCT ")
                .AppendLine("          , CapacitacaoRH.TipoContrato_CapRh, CapRHContratoTrabalho.DtTerminoContrato_CapRhCT, CapRHContratoTrabalho.ClauAsseg_CapRhCT, CapRHContratoTrabalho.JustificativaProrrogacao_CapRhCT ")
                .AppendLine("          , CapRHContratoTrabalho.ObjetoDeterminante_CapRhCT ")
                ' Registration type and number come from the company's own VwInfoEmpregador row,
                ' and fall back to the row of EmpRH.EmpresaMatriz_erh when that is NULL; each
                ' column is tested on its own.
                .AppendLine("          , (CASE WHEN VwIE.tpInsc IS NULL THEN VwIEFilial.tpInsc ELSE VwIE.tpInsc END) AS tpInsc ")
                .AppendLine("          , (CASE WHEN VwIE.nrInsc IS NULL THEN VwIEFilial.nrInsc ELSE VwIE.nrInsc END) AS nrInsc ")

                'código da tabela de unicidade, que ainda não existe
                .AppendLine("          , NULL AS matAnotJud, NULL AS dtBase, pesSind.cpf_pes AS cnpjSindCategProf, ProcessoESocial.NumProc_proce AS nrProcJud ")

                .AppendLine("          , CapRHContratoTrabalho.MotivoContratacao_CapRhCT, CapRHContratoTrabalho.JustificativaContratacao_CapRhCT, CapRHContratoTrabalho.CpfSubstituido_CapRhCT ")
                .AppendLine("          , NrProcTrab_CapRhCT, Cargos.Descr_Cad, Cargos.CodCbo_Cad, Funcao.Descricao_Func, Funcao.CodCbo_Func, Pessoas.cpf_pes")
                ' GetHashCode on an enum returns its underlying integer, which is embedded as a
                ' literal. For a Mensal salary type whose Renda_SalF (the possibly reduced value
                ' from the SalarioFunc subquery below) is 0 or NULL, the unit becomes
                ' NaoAplicavel; any other type, for example Semanal, keeps the UnidSal from the
                ' TipoSalario table whatever the salary.
                .AppendLine(String.Format("         , (CASE WHEN TipoSalario.TipoSal = {0} THEN (CASE WHEN SalarioFunc.Renda_SalF = 0 OR SalarioFunc.Renda_SalF IS NULL THEN {1} ELSE TipoSalario.UnidSal END) ELSE TipoSalario.UnidSal END ) AS  UnidSalFunc ", enumTipoSal.Mensal.GetHashCode(), EnTipoSalarioESocial.NaoAplicavel.GetHashCode()))
                .AppendLine("          , 'N' AS cadIni, CapRHContratoTrabalho.TipoRegTrab_CapRhCT, CapRHContratoTrabalho.TipoRegPrev_CapRhCT")
                ' The event date is sent as a quoted text column rather than a database date. In a
                ' .NET custom format the "/" is replaced by the current culture's date separator.
                .AppendLine(String.Format("	, '{0:dd/MM/yyyy}' AS dataAlteracao ", dataEvento))
                ' dataEfetivacao is filled only when the agreement joined through
                ' CapRhAcordoContratoTrabalho near the end has Modalidade 1; when no agreement
                ' covers the event date that join yields NULL and the CASE gives NULL.
                .AppendLine(String.Format("	, CASE WHEN Modalidade_CapRhACT = {0} THEN '{1:dd/MM/yyyy}' ELSE NULL END AS dataEfetivacao ", 1, dataEvento))
                ' IndAprend and, above, cadIni are constants in every row, not read from any
                ' table.
                .AppendLine("          ,1 AS IndAprend, pesEntQual.cpf_pes As cnpjEntQual,  pesPrat.cpf_pes As cnpjPrat")
                ' The four INNER JOINs make the record disappear entirely when its company, obra,
                ' person or EmpRH row is missing; every later join is LEFT and only leaves columns
                ' NULL.
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN Empresas")
                .AppendLine("        ON CapacitacaoRH.Empresa_CapRH = Empresas.Codigo_Emp ")
                .AppendLine("INNER JOIN Obras")
                .AppendLine("        ON CapacitacaoRH.Obra_CapRH = Obras.Cod_Obr")
                .AppendLine("       AND CapacitacaoRH.Empresa_CapRH = Obras.Empresa_Obr ")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("        ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes ")
                ' EmpRH supplies EmpresaMatriz_erh, which the VwIEFilial join needs for the
                ' registration fallback.
                .AppendLine("INNER JOIN EmpRH")
                .AppendLine("        ON Codigo_Emp = Empresa_Erh  ")
                .AppendLine(" LEFT JOIN VwInfoEmpregador VwIE")
                .AppendLine("        ON VwIE.Codigo_Emp = Empresas.Codigo_Emp")
                .AppendLine(" LEFT JOIN VwInfoEmpregador VwIEFilial")
                .AppendLine("        ON VwIEFilial.Codigo_Emp = EmpRH.EmpresaMatriz_erh  ")
                .AppendLine(" LEFT JOIN Cargos")
                .AppendLine("        ON CapacitacaoRH.CodCargo_CapRH = Cargos.Cod_Cad ")
                .AppendLine(" LEFT JOIN Funcao")
                .AppendLine("        ON CapacitacaoRH.NumFunc_CapRH = Funcao.Num_Func ")
                .AppendLine(" LEFT JOIN PesFis")
                .AppendLine("        ON CapacitacaoRH.CodPes_Caprh = PesFis.cod_pf ")
                ' DeParaESocial is joined three times under different aliases, each filtered by a
                ' different Tipo_dpes, to translate an internal code (CodUAU_dpes) into its
                ' eSocial code for race, education level and worker category.
                .AppendLine(" LEFT JOIN DeParaESocial DPRaca")
                .AppendLine(String.Format("       ON DPRaca.Tipo_dpes = {0}", oEnumCodigoReferencia.Raca.Codigo))
                .AppendLine("       AND DPRaca.CodUAU_dpes = PesFis.CodRaca_pf ")
                .AppendLine(" LEFT JOIN DeParaESocial DPGrauInst")
                .AppendLine(String.Format("       ON DPGrauInst.Tipo_dpes = {0}", oEnumCodigoReferencia.GrauInstrucao.Codigo))
                .AppendLine("       AND DPGrauInst.CodUAU_dpes = PesFis.CodGrau_pf ")
                .AppendLine(" LEFT JOIN DeParaESocial DPCatTrab")
                .AppendLine(String.Format("       ON DPCatTrab.Tipo_dpes = {0}", oEnumCodigoReferencia.CategoriaTrabalhador.Codigo))
                .AppendLine("       AND DPCatTrab.CodUAU_dpes = CapacitacaoRH.CodCTrab_CapRH ")
                ' The text from QueryTipoSalarioESocial becomes a derived table matched on
                ' TipoSal; a salary type with no row there leaves UnidSal NULL, which the
                ' UnidSalFunc CASE then returns as NULL.
                .AppendLine(String.Format("LEFT JOIN ({0}) AS TipoSalario", QueryTipoSalarioESocial()))
                .AppendLine("        ON CapacitacaoRH.TipoSal_CapRh = TipoSalario.TipoSal ")
                .AppendLine(" LEFT JOIN EmpresaESocial")
                .AppendLine("        ON Empresa_empes = Empresas.Codigo_emp ")
                ' The judicial process number comes from the company's ProcMenorAprendiz_empes
                ' setting, not from the worker's own contract.
                .AppendLine(" LEFT JOIN ProcessoESocial")
                .AppendLine("        ON EmpresaESocial.ProcMenorAprendiz_empes = ProcessoESocial.Numero_proce ")
                .AppendLine(" LEFT JOIN Pessoas AS pesSind")
                .AppendLine("        ON pesSind.cod_pes = CodPesSind_CapRh ")
                ' Columns of CapRHContratoTrabalho are NULL when the worker has no contract row,
                ' and so are the cnpjEntQual and cnpjPrat values, whose joins go through this
                ' table.
                .AppendLine(" LEFT JOIN CapRHContratoTrabalho")
                .AppendLine("        ON NumCapRH_CapRhCT = CapacitacaoRH.Num_CapRH ")
                .AppendLine(" LEFT JOIN PessoasRNE")
                .AppendLine("        ON codPes_Rne = PesFis.cod_pf ")
                .AppendLine(" LEFT JOIN Nacao")
                .AppendLine("        ON Nacao.Codigo_Nacao = PesFis.CodNacao_pf ")
                ' The derived SalarioFunc table applies a working-hours reduction: when the event
                ' date is on or after the agreement start and before DataFinal, the salary is cut
                ' by PorcReducaoCargaHoraria percent. Example: Renda_SalF 2000 with 25 gives 2000
                ' - 2000*25/100 = 1500. With no matching agreement the start date is NULL, the
                ' comparison is not true and the full salary is kept.
                .AppendLine(String.Format("LEFT JOIN(SELECT CASE WHEN {0} >= DataInicioAcordo_CapRhACT ", MetodosGerais.FormatarDataBD(dataEvento, False)))
                .AppendLine(String.Format("                      AND {0} < DataFinal", MetodosGerais.FormatarDataBD(dataEvento, False)))
                .AppendLine("                  THEN Renda_SalF-(Renda_SalF*PorcReducaoCargaHoraria_CapRhACT/100)")
                .AppendLine("                  ELSE Renda_SalF END Renda_SalF")
                .AppendLine("                  ,NumCapRH_SalF")
                .AppendLine("            FROM(   SELECT DataInicioAcordo_CapRhACT,Renda_SalF,PorcReducaoCargaHoraria_CapRhACT,NumCapRH_SalF")
                ' The DataFinal column used in the outer CASE is produced by the column expression
                ' returned by GerCapRhAcordoContratoTrabalho.RetornaRegraDataFinalAcordo.
                .AppendLine(String.Format("                       {0}", GerCapRhAcordoContratoTrabalho.RetornaRegraDataFinalAcordo()))
                .AppendLine("                      FROM SalarioFunc")
                .AppendLine("                 LEFT JOIN CapRhAcordoContratoTrabalho")
                .AppendLine("                        ON SalarioFunc.NumCapRH_SalF = CapRhAcordoContratoTrabalho.NumCapRh_CapRhACT")
                ' Only agreements with TipoAdesao_CapRhACT = 1 take part in the salary reduction.
                .AppendLine(String.Format("                      AND TipoAdesao_CapRhACT = {0}", 1))
                ' The agreement window runs from its start through the day before its end, where
                ' the end is the interruption date if set, otherwise the cancellation date,
                ' otherwise the final date. Example: start 01/03 and interruption 15/03 cover
                ' events through 14/03, since BETWEEN is inclusive.
                .AppendLine(String.Format("                      AND {0} BETWEEN CapRhAcordoContratoTrabalho.DataInicioAcordo_CapRhACT", MetodosGerais.FormatarDataBD(dataEvento, False)))
                .AppendLine("                       AND DATEADD(D,-1,")
                .AppendLine("                                    CASE WHEN DataInterrupcao_CapRhACT IS NULL THEN")
                .AppendLine("                                         CASE WHEN DataCancelamento_CapRhACT IS NULL THEN DataFinalAcordo_CapRhACT")
                .AppendLine("                                              ELSE DataCancelamento_CapRhACT")
                .AppendLine("                                         END")
                .AppendLine("                                         ELSE DataInterrupcao_CapRhACT")
                .AppendLine("                                    END)")
                .AppendLine("                 ) AS Tab")
                .AppendLine("       ) AS SalarioFunc")
                .AppendLine("         ON SalarioFunc.NumCapRH_SalF = CapacitacaoRH.Num_CapRH")
                ' This join exposes Modalidade_CapRhACT for dataEfetivacao, limited to the agreement
                ' that covers the event date.
                .AppendLine("  LEFT JOIN CapRhAcordoContratoTrabalho On Num_CapRH = NumCapRh_CapRhACT")
                ' This window uses COALESCE with the same order (interruption, cancellation,
                ' final) as the nested CASE in the salary subquery, but no TipoAdesao filter is
                ' applied here. If more than one agreement matches, the main query returns one row
                ' per match.
                .AppendLine(String.Format("       AND {0} BETWEEN CapRhAcordoContratoTrabalho.DataInicioAcordo_CapRhACT", MetodosGerais.FormatarDataBD(dataEvento, False)))
                .AppendLine("       AND DATEADD(D,-1, COALESCE(CapRhAcordoContratoTrabalho.DataInterrupcao_CapRhACT, CapRhAcordoContratoTrabalho.DataCancelamento_CapRhACT, CapRhAcordoContratoTrabalho.DataFinalAcordo_CapRhACT))")
                .AppendLine(" LEFT JOIN Pessoas AS pesEntQual")
                .AppendLine("        ON pesEntQual.cod_pes = CapRHContratoTrabalho.CodPesEntQualificadora_CapRhCT")
                .AppendLine(" LEFT JOIN Pessoas AS pesPrat")
                .AppendLine("        ON pesPrat.cod_pes = CapRHContratoTrabalho.CodPesEstAtivPratica_CapRhCT")
                ' numeroCapacitacao is an Integer, so the inlined value is only digits and an
                ' optional sign.
                .AppendLine(String.Format("WHERE  CapacitacaoRH.Num_CapRH = {0}", numeroCapacitacao))

            End With

            ' The assembled text is executed by LoadFromSqlRepository with Nothing as its second
            ' argument, and the object is returned as that call leaves it.
            oCapacitacao.LoadFromSqlRepository(SQL.ToString, Nothing)

            Return oCapacitacao

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its stack trace intact; the Try block
            ' adds no handling of its own.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the birth date and two countries. paisNac always comes from the person's
    ''' nationality. paisNascto uses the origin country from PessoasRNE when DetalhaNacao_pf is 0
    ''' and the nationality otherwise, so with the flag at 0 and no PessoasRNE row it is NULL.
    ''' </summary>
    Public Function ConsultaDadosTrabalhadorNascimento(numeroCapacitacao As Integer) As CapacitacaoRH

        Dim SQL As StringBuilder
        Dim oCapacitacao As CapacitacaoRH

        Try

            SQL = New StringBuilder
            oCapacitacao = New CapacitacaoRH

            With SQL

                .AppendLine("    SELECT Pessoas.dtnasc_pes ")
                .AppendLine("        , NacaoEstNac.ESocial_Nacao AS paisNac")
                .AppendLine(String.Format("        , CASE WHEN PesFis.DetalhaNacao_pf = {0} THEN NacaoEstrangeiro.ESocial_Nacao ELSE NacaoEstNac.ESocial_Nacao END paisNascto", 0))
                .AppendLine("      FROM Pessoas  ")
                ' The INNER JOIN with CapacitacaoRH limits Pessoas to the one person linked to the
                ' requested record.
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes ")
                .AppendLine(" LEFT JOIN PesFis")
                .AppendLine("        ON CapacitacaoRH.CodPes_Caprh = PesFis.cod_pf ")
                .AppendLine(" LEFT JOIN Nacao NacaoEstNac")
                .AppendLine("        ON PesFis.CodNacao_pf = NacaoEstNac.Codigo_nacao  ")
                .AppendLine(" LEFT JOIN PessoasRNE ")
                .AppendLine("        ON PesFis.cod_pf = PessoasRNE.codPes_Rne ")
                .AppendLine("  LEFT JOIN Nacao NacaoEstrangeiro ")
                .AppendLine("        ON PessoasRNE.NacaoOrigem_Rne = NacaoEstrangeiro.Codigo_Nacao ")
                .AppendLine(String.Format("    WHERE CapacitacaoRH.Num_CapRH = {0}", numeroCapacitacao))

            End With

            oCapacitacao.LoadFromSqlRepository(SQL.ToString, Nothing)

            Return oCapacitacao

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Reads the person's address of Tipo_pend 0 with eSocial-oriented formatting: the number
    ''' becomes 'S/N' when it is empty (LEN 0) or NULL (LEN NULL falls to COALESCE), and the
    ''' complement and district are cut to 30 and 60 characters by LEFT.
    ''' </summary>
    Public Function ConsultaDadosTrabalhadorEndereco(numeroCapacitacao As Integer) As CapacitacaoRH

        Dim SQL As StringBuilder
        Dim oCapacitacao As CapacitacaoRH

        Try

            SQL = New StringBuilder
            oCapacitacao = New CapacitacaoRH

            With SQL
                .AppendLine("     SELECT Cidades.CodIBGE_cid, Cidades.DescUF_cid, Nacao.ESocial_Nacao, Logradouro.SiglaCaixa_logr, PesEndereco.Endereco_pend, ")
                .AppendLine("            CASE WHEN LEN(NumEnd_pend) = 0 THEN 'S/N' ELSE COALESCE(NumEnd_pend,'S/N')  END AS NumEnd_pend, ")
                .AppendLine("            LEFT(PesEndereco.ComplEndereco_pend , 30) AS ComplEndereco_pend, LEFT(PesEndereco.Bairro_pend, 60) AS Bairro_pend,")
                .AppendLine("            PesEndereco.CEP_pend, PesEndereco.UF_pend")
                .AppendLine("       FROM CapacitacaoRH ")
                .AppendLine(" INNER JOIN Pessoas")
                .AppendLine("         ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes ")
                .AppendLine("  LEFT JOIN PesEndereco")
                .AppendLine("         ON CodPes_pend = Pessoas.cod_pes")
                .AppendLine(String.Format("       AND Tipo_pend = {0}", 0))
                .AppendLine("  LEFT JOIN PesFis")
                .AppendLine("         ON CapacitacaoRH.CodPes_Caprh = PesFis.cod_pf ")
                .AppendLine("  LEFT JOIN Cidades ON Num_cid = PesEndereco.NumCid_pend ")
                .AppendLine("  LEFT JOIN Nacao ON Nacao.Codigo_Nacao = Cidades.CodNacao_cid ")
                .AppendLine("  LEFT JOIN Logradouro ON Num_logr = PesEndereco.NumLogr_pend ")
                .AppendLine(String.Format("     WHERE CapacitacaoRH.Num_CapRH = {0}", numeroCapacitacao))
                ' Filtering on ESocial_Nacao in WHERE makes the LEFT JOINs through PesEndereco,
                ' Cidades and Nacao required: an address with no city, no nation, or a nation with
                ' another code returns no row at all.
                .AppendLine(String.Format("       AND ESocial_Nacao = {0}", 105))

            End With

            oCapacitacao.LoadFromSqlRepository(SQL.ToString, Nothing)

            Return oCapacitacao

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the text of a UNION of constant SELECTs, one row per enumTipoSal value, each pairing
    ''' it with an EnTipoSalarioESocial unit and both enum descriptions; ConsultaDadosTrabalhador
    ''' joins this as the TipoSalario table.
    ''' </summary>
    Public Function QueryTipoSalarioESocial() As String

        Dim SQL As StringBuilder

        Try

            SQL = New StringBuilder

            With SQL

                ' In a UNION only the first SELECT's aliases name the result columns, so TipoSal,
                ' Desc_TipoSal, UnidSal and Desc_UnidSal are fixed here; the descriptions are
                ' placed between single quotes as returned by GetEnumDescription.
                .AppendLine(String.Format("       SELECT {0}            AS TipoSal, '{1}'            AS Desc_TipoSal,", _
                                          enumTipoSal.Mensal.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.Mensal, True)))
                .AppendLine(String.Format("              {0}      AS UnidSal, '{1}'      AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Mes.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Mes, True)))
                ' UNION removes duplicate rows, but every row has a different TipoSal, so all nine
                ' rows survive.
                .AppendLine(String.Format(" UNION SELECT {0}         AS TipoSal, '{1}'         AS Desc_TipoSal,", _
                                          enumTipoSal.Quinzenal.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.Quinzenal, True)))
                .AppendLine(String.Format("              {0} AS UnidSal, '{1}' AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Quinzena.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Quinzena, True)))
                .AppendLine(String.Format(" UNION SELECT {0}           AS TipoSal, '{1}'           AS Desc_TipoSal,", _
                                          enumTipoSal.Semanal.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.Semanal, True)))
                .AppendLine(String.Format("              {0}   AS UnidSal, '{1}'   AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Semana.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Semana, True)))
                .AppendLine(String.Format(" UNION SELECT {0}            AS TipoSal, '{1}'            AS Desc_TipoSal,", _
                                          enumTipoSal.Diario.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.Diario, True)))
                .AppendLine(String.Format("              {0}      AS UnidSal, '{1}'      AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Dia.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Dia, True)))
                .AppendLine(String.Format(" UNION SELECT {0}           AS TipoSal, '{1}'           AS Desc_TipoSal,", _
                                          enumTipoSal.Horista.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.Horista, True)))
                .AppendLine(String.Format("              {0}     AS UnidSal, '{1}'     AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Hora.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Hora, True)))
                ' HoraAula shares the Hora unit with Horista, so two salary types map to the same
                ' eSocial unit.
                .AppendLine(String.Format(" UNION SELECT {0}          AS TipoSal, '{1}'          AS Desc_TipoSal,", _
                                          enumTipoSal.HoraAula.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.HoraAula, True)))
                .AppendLine(String.Format("              {0}     AS UnidSal, '{1}'     AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Hora.GetHashCode, _
                                           MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Hora, True)))
                .AppendLine(String.Format(" UNION SELECT {0}            AS TipoSal, '{1}'            AS Desc_TipoSal,", _
                                          enumTipoSal.Tarefa.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.Tarefa, True)))
                .AppendLine(String.Format("              {0}   AS UnidSal, '{1}'   AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Tarefa.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Tarefa, True)))
                ' ProLabore, like Mensal, is reported with the Mes unit.
                .AppendLine(String.Format(" UNION SELECT {0}         AS TipoSal, '{1}'         AS Desc_TipoSal,", _
                                          enumTipoSal.ProLabore.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.ProLabore, True)))
                .AppendLine(String.Format("              {0}      AS UnidSal, '{1}'      AS Desc_UnidSal ", _
                                           EnTipoSalarioESocial.Mes.GetHashCode, _
                                           MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Mes, True)))

                ' RPA is also reported with the Mes unit, making Mes the unit of three salary
                ' types.
                .AppendLine(String.Format(" UNION SELECT {0}               AS TipoSal, '{1}'               AS Desc_TipoSal,", _
                                          enumTipoSal.RPA.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(enumTipoSal.RPA, True)))

                .AppendLine(String.Format("              {0}      AS UnidSal, '{1}'      AS Desc_UnidSal ", _
                                          EnTipoSalarioESocial.Mes.GetHashCode, _
                                          MetodosGerais.GetEnumDescription(EnTipoSalarioESocial.Mes, True)))

            End With

            ' The returned text ends with a newline and has no enclosing parentheses; the caller
            ' adds them when using it as a derived table.
            Return SQL.ToString

        Catch ex As Exception

            Throw

        End Try


    End Function

    ''' <summary>
    ''' Each deficiency flag is a scalar subquery on PesFisDeficiencia for the person, giving 'S'
    ''' when the column is above 0 and 'N' otherwise. With no PesFisDeficiencia row the subqueries
    ''' yield NULL rather than 'N', and each subquery needs at most one row per person.
    ''' </summary>
    Public Function ConsultaDeficienciasPesFis(numCapRh As Integer) As PesFis
        Dim SQL As StringBuilder
        Dim oPesFis As PesFis

        Try

            SQL = New StringBuilder
            oPesFis = New PesFis

            With SQL

                .AppendLine("SELECT ")
                .AppendLine("	(SELECT CASE WHEN Fisica_PesDef > 0 THEN 'S' ELSE 'N' END FROM PesFisDeficiencia WHERE Codigo_PesDef = pesfis.cod_pf) AS defFisica, ")
                .AppendLine("	(SELECT CASE WHEN Auditiva_PesDef > 0 THEN 'S' ELSE 'N' END FROM PesFisDeficiencia WHERE Codigo_PesDef = pesfis.cod_pf) AS defAuditiva, ")
                .AppendLine("	(SELECT CASE WHEN Visual_PesDef > 0 THEN 'S' ELSE 'N' END FROM PesFisDeficiencia WHERE Codigo_PesDef = pesfis.cod_pf) AS defVisual, ")
                .AppendLine("	(SELECT CASE WHEN Mental_PesDef > 0 THEN 'S' ELSE 'N' END FROM PesFisDeficiencia WHERE Codigo_PesDef = pesfis.cod_pf) AS defMental, ")
                .AppendLine("	(SELECT CASE WHEN Intelectual_PesDef > 0 THEN 'S' ELSE 'N' END FROM PesFisDeficiencia WHERE Codigo_PesDef = pesfis.cod_pf) AS defIntelectual, ")
                .AppendLine("	(SELECT CASE WHEN Reabilitado_PesDef > 0 THEN 'S' ELSE 'N' END FROM PesFisDeficiencia WHERE Codigo_PesDef = pesfis.cod_pf) AS reabReadap, ")
                .AppendLine("	(SELECT COALESCE(Observacao_PesDef, '') FROM PesFisDeficiencia WHERE Codigo_PesDef = pesfis.cod_pf) AS observacao, ")
                ' infoCota is 'N' when CotaDeficiencia_CapRhCT is NULL or 0, and 'S' for any other
                ' value.
                .AppendLine("CASE WHEN COALESCE(crt.CotaDeficiencia_CapRhCT, 0) = 0  THEN 'N' ELSE 'S' END  AS infoCota ")
                .AppendLine("FROM pesfis ")
                .AppendLine("INNER JOIN CapacitacaoRH cr ON pesfis.cod_pf = cr.CodPes_CapRH ")
                ' This INNER JOIN means a record with no CapRHContratoTrabalho row returns
                ' nothing, deficiency data included.
                .AppendLine("INNER JOIN CapRHContratoTrabalho crt ON cr.Num_CapRH = crt.NumCapRH_CapRhCT ")
                .AppendLine(String.Format("WHERE Num_CapRH = {0}", numCapRh))

            End With

            oPesFis.LoadFromSqlRepository(SQL.ToString, Nothing)

            Return oPesFis

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Lists the dependants registered for the record's person (Dependente.CodFunc_Dep matched to
    ''' CodPes_CapRH), with each dependant's personal data read from Pessoas through CodDepCad_Dep.
    ''' DISTINCT drops rows repeated by the joins.
    ''' </summary>
    Public Function ConsultaDependentes(numCapRH As Integer) As Dependente
        Dim SQL As StringBuilder
        Dim oDependente As Dependente

        Try

            SQL = New StringBuilder
            oDependente = New Dependente

            With SQL
                .AppendLine("SELECT DISTINCT CodESocial_dpes AS tpDep, nome_pes, Dtnasc_pes, Cpf_pes")
                ' For depSF and, on the next line, depIRRF, a NULL value or 1 gives 'N' and any
                ' other value gives 'S'; for example DepSalFam_Dep = 0 gives 'S'.
                .AppendLine(String.Format(" , CASE WHEN DepSalFam_Dep IS NULL OR DepSalFam_Dep = {0} THEN 'N' ELSE 'S' END depSF ", 1))
                .AppendLine(String.Format(" , CASE WHEN DepIrrf_Dep IS NULL OR DepIrrf_Dep = {0} THEN 'N' ELSE 'S' END depIRRF ", 1))
                ' incTrab uses the opposite base: a NULL or 0 in Invalido_Dep gives 'N', any other
                ' value 'S'.
                .AppendLine(String.Format(" , CASE WHEN Invalido_Dep IS NULL OR Invalido_Dep = {0} THEN 'N' ELSE 'S' END incTrab", 0))
                ' The free-text relationship description is sent only when the mapped eSocial code
                ' is '99'; for every other code descrDep is NULL.
                .AppendLine(" , CASE WHEN CodESocial_dpes = '99' THEN Descricao_Gpar ELSE NULL END AS descrDep")
                .AppendLine(" FROM Dependente ")
                .AppendLine(" INNER JOIN Pessoas")
                .AppendLine("       ON Pessoas.cod_pes = Dependente.CodDepCad_Dep ")
                .AppendLine(" INNER JOIN CapacitacaoRH cr ")
                .AppendLine("       ON cr.CodPes_CapRH = Dependente.CodFunc_Dep ")
                .AppendLine(" LEFT JOIN GrauParentesco ")
                .AppendLine("       ON NumGPar_Dep = Num_Gpar")
                .AppendLine(" LEFT JOIN DeParaESocial ")
                ' The relationship degree is translated to eSocial through the DeParaESocial rows
                ' of Tipo_dpes 3; with no mapping, tpDep is NULL and descrDep is therefore NULL
                ' too.
                .AppendLine("       ON Num_Gpar = CodUAU_dpes AND Tipo_dpes = 3")
                .AppendLine(String.Format("	WHERE Num_CapRH = {0}", numCapRH))

            End With

            oDependente.LoadFromSqlRepository(SQL.ToString, Nothing)

            Return oDependente

        Catch ex As Exception

            Throw

        End Try
    End Function

#End Region

End Class
