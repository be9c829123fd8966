' Sums day counts and finds start and end dates across chains of linked leave records, and runs
' the lookups and SQL queries those chains and the S-2230 event data need. Each record can name a
' previous one through NumCapRhAnt_LF, NumAnt_LF and NumMotAnt_LF. The backward walkers load a
' record by its three-part key with ConsultarLicFuncPorChave and recurse into the record it names.
' The forward walkers use ConsultarPorVinculoAfastamento to find the record that names the current
' one, then recurse into it. Every method builds its own LicFunc or query object, so no state is
' shared between calls.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Helpers


Partial Public Class GerLicFunc


#Region "Métodos Série Pro"

    ''' <summary>
    ''' Adds up the day counts of this record and of every record it chains back to, recursing until
    ''' a record has no previous leave. Returns 0 when the key matches no row.
    ''' </summary>
    Public Function RetornaDiasAfasAnteriores(intNumCapRh As Integer, intNumLF As Integer, intNumMotLf As Integer) As Integer

        Try

            Dim dblQtdeDiasAfast As Double
            Dim infoLicFunc As New LicFuncInfo
            Dim colLicFunc As New LicFunc

            infoLicFunc.NumCapRH_LF = intNumCapRh
            infoLicFunc.Num_LF = intNumLF
            infoLicFunc.NumMot_LF = intNumMotLf

            colLicFunc = ConsultarLicFuncPorChave(infoLicFunc)
            If colLicFunc.RowCount > 0 Then
                ' A record with no return date counts as 16 days; otherwise the count includes
                ' both ends, so a start on the 1st and a return on the 10th gives 9 + 1 = 10 days.
                dblQtdeDiasAfast = CDbl(IIf(colLicFunc.DataRet_LF = Nothing, 16, (Microsoft.VisualBasic.DateDiff(DateInterval.Day, colLicFunc.DataIni_LF, colLicFunc.DataRet_LF, vbSunday, FirstWeekOfYear.Jan1) + 1)))

                ' A null or zero NumAnt_LF ends the chain, so this record's own days are the
                ' result.
                If colLicFunc.IsColumnNull("NumAnt_LF") OrElse colLicFunc.NumAnt_LF = 0 Then
                    Return CInt(dblQtdeDiasAfast)
                Else
                    ' Recurses with the previous record's key and adds its total, so a chain of
                    ' 10, 5 and 16 days returns 31.
                    dblQtdeDiasAfast = dblQtdeDiasAfast + RetornaDiasAfasAnteriores(colLicFunc.NumCapRhAnt_LF, colLicFunc.NumAnt_LF, colLicFunc.NumMotAnt_LF)
                    colLicFunc.MoveNext()
                End If
            End If

            Return CInt(dblQtdeDiasAfast)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds up the day counts of the records that follow this one, not of this record itself.
    ''' Returns 0 when no record names this key as its previous leave.
    ''' </summary>
    Public Function RetornaDiasAfasPosteriores(intNumCapRh As Integer, intNumLF As Integer, intNumMotLf As Integer) As Integer

        Try

            Dim dblQtdeDiasAfast As Integer
            Dim infoLicFunc As New LicFuncInfo
            Dim colLicFunc As New LicFunc

            infoLicFunc.NumCapRH_LF = intNumCapRh
            infoLicFunc.Num_LF = intNumLF
            infoLicFunc.NumMot_LF = intNumMotLf

            ' Loads the records whose previous-leave fields point at this key. When several match,
            ' only the current (first) row is counted and followed.
            colLicFunc = ConsultarPorVinculoAfastamento(infoLicFunc)

            If colLicFunc.RowCount > 0 Then
                ' Uses the same rule as the backward count: 16 days when there is no return date,
                ' otherwise the inclusive day span.
                dblQtdeDiasAfast = CType(IIf(colLicFunc.DataRet_LF = Nothing, 16, (Microsoft.VisualBasic.DateDiff(DateInterval.Day, colLicFunc.DataIni_LF, colLicFunc.DataRet_LF, vbSunday, FirstWeekOfYear.Jan1) + 1)), Integer)
                ' Recurses with the successor's own key, so the walk ends at the first record that
                ' nothing names as its previous leave.
                dblQtdeDiasAfast = dblQtdeDiasAfast + RetornaDiasAfasPosteriores(colLicFunc.NumCapRH_LF, colLicFunc.Num_LF, colLicFunc.NumMot_LF)
                colLicFunc.MoveNext()
            End If

            Return dblQtdeDiasAfast
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Follows the previous-leave links back to the first record of the chain and returns that
    ''' record's DataIni_LF. When a key matches no row, no Return runs and the function yields the
    ''' default Date value.
    ''' </summary>
    Public Function RetornaDataInicioMaternidade(
        intNumCapRh As Integer,
        intNumLF As Integer,
        intNumMotLf As Integer) As Date

        Try

            Dim infoLicFunc As New LicFuncInfo
            Dim colLicFunc As New LicFunc

            infoLicFunc.NumCapRH_LF = intNumCapRh
            infoLicFunc.Num_LF = intNumLF
            infoLicFunc.NumMot_LF = intNumMotLf

            colLicFunc = ConsultarLicFuncPorChave(infoLicFunc)
            If colLicFunc.RowCount > 0 Then
                ' The chain ends at a null or zero NumAnt_LF, and this record's start date is
                ' taken as the chain's start.
                If colLicFunc.IsColumnNull("NumAnt_LF") OrElse colLicFunc.NumAnt_LF = 0 Then
                    Return colLicFunc.DataIni_LF
                Else
                    ' The start date comes only from the earliest record, so nothing from the
                    ' records in between is used.
                    Return RetornaDataInicioMaternidade(colLicFunc.NumCapRhAnt_LF, colLicFunc.NumAnt_LF, colLicFunc.NumMotAnt_LF)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Walks back until it reaches a record whose previous leave has the LicencaMaternidadeSEFIP
    ''' motive code, or a record with no previous leave. From there it derives a date from a return
    ''' date or falls back to a start date. When a key matches no row, the default Date value is
    ''' returned.
    ''' </summary>
    Public Function RetornaDataInicioProrrogacaoMaternidade(
        intNumCapRh As Integer,
        intNumLF As Integer,
        intNumMotLf As Integer) As Date

        Try

            Dim infoLicFunc As New LicFuncInfo
            Dim colLicFunc As New LicFunc
            Dim licFuncAnterior As New LicFunc
            Dim motivosAfastamento As New EnMotivoAfastamento

            infoLicFunc.NumCapRH_LF = intNumCapRh
            infoLicFunc.Num_LF = intNumLF
            infoLicFunc.NumMot_LF = intNumMotLf

            colLicFunc = ConsultarLicFuncPorChave(infoLicFunc)
            If colLicFunc.RowCount > 0 Then
                ' Or evaluates both comparisons; either condition stops the backward walk at this
                ' record.
                If colLicFunc.NumMotAnt_LF = motivosAfastamento.LicencaMaternidadeSEFIP.Codigo Or colLicFunc.NumAnt_LF = 0 Then
                    If colLicFunc.NumAnt_LF = 0 Then
                        ' With no previous leave, the date is this record's return date moved back
                        ' 13 days, so a return on the 30th gives the 17th.
                        Return DateAdd(DateInterval.Day, -13, colLicFunc.DataRet_LF)
                    Else

                        infoLicFunc.NumCapRH_LF = colLicFunc.NumCapRhAnt_LF
                        infoLicFunc.Num_LF = colLicFunc.NumAnt_LF
                        infoLicFunc.NumMot_LF = colLicFunc.NumMotAnt_LF

                        ' The previous record is loaded only to check whether it carries the
                        ' extension flag and to read its return date.
                        licFuncAnterior = ConsultarLicFuncPorChave(infoLicFunc)

                        ' A previous record with a non-null ProrrogaLicMaternidade_Lf gives its
                        ' return date minus 13 days. A missing row or a null flag falls back to
                        ' this record's start date.
                        If licFuncAnterior.RowCount > 0 AndAlso Not licFuncAnterior.IsColumnNull("ProrrogaLicMaternidade_Lf") Then
                            Return DateAdd(DateInterval.Day, -13, licFuncAnterior.DataRet_LF)
                        Else
                            Return colLicFunc.DataIni_LF
                        End If
                    End If
                Else
                    ' Neither stop condition holds, so the same rules are applied to the previous
                    ' record.
                    Return RetornaDataInicioProrrogacaoMaternidade(colLicFunc.NumCapRhAnt_LF, colLicFunc.NumAnt_LF, colLicFunc.NumMotAnt_LF)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Walks forward through successor records and returns the return date of the last one found.
    ''' dataRetorno is the value returned when the given key has no successor.
    ''' </summary>
    Public Function RetornaDataFimProrrogacaoMaternidade(intNumCapRh As Integer, intNumLF As Integer, intNumMotLf As Integer, dataRetorno As Date) As Date

        Try

            Dim infoLicFunc As New LicFuncInfo
            Dim colLicFunc As New LicFunc

            infoLicFunc.NumCapRH_LF = intNumCapRh
            infoLicFunc.Num_LF = intNumLF
            infoLicFunc.NumMot_LF = intNumMotLf

            ' When several successors match, only the current row is followed.
            colLicFunc = ConsultarPorVinculoAfastamento(infoLicFunc)
            If colLicFunc.RowCount > 0 Then
                ' Passes the successor's DataRet_LF forward, so each level replaces the candidate
                ' end date with the next record's return date.
                Return RetornaDataFimProrrogacaoMaternidade(colLicFunc.NumCapRH_LF, colLicFunc.Num_LF, colLicFunc.NumMot_LF, colLicFunc.DataRet_LF)
            Else
                ' No record names this key as its previous leave, so the date carried in from the
                ' caller is the result.
                Return dataRetorno
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters only by leave number and employee, not by motive, so it can return one row per
    ''' motive sharing that number.
    ''' </summary>
    Public Function ConsultarLicFuncPorNum_CapRH(infoLicFunc As LicFuncInfo) As LicFunc

        Dim colLicFunc As New LicFunc

        Try

            colLicFunc.Where.Num_LF.Value = infoLicFunc.Num_LF
            colLicFunc.Where.NumCapRH_LF.Value = infoLicFunc.NumCapRH_LF

            colLicFunc.Query.Load()
            Return colLicFunc
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads every leave record of one employee.
    ''' </summary>
    Public Function ConsultarLicFuncPorCapRH(numcaprh As Integer) As LicFunc

        Dim colLicFunc As New LicFunc

        Try

            colLicFunc.Where.NumCapRH_LF.Value = numcaprh

            colLicFunc.Query.Load()
            Return colLicFunc
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Matches the full three-part key used by the chain walkers, so they expect at most one row
    ''' and read only the current row.
    ''' </summary>
    Public Function ConsultarLicFuncPorChave(infoLicFunc As LicFuncInfo) As LicFunc

        Dim colLicFunc As New LicFunc

        Try

            colLicFunc.Where.Num_LF.Value = infoLicFunc.Num_LF
            colLicFunc.Where.NumMot_LF.Value = infoLicFunc.NumMot_LF
            colLicFunc.Where.NumCapRH_LF.Value = infoLicFunc.NumCapRH_LF

            colLicFunc.Query.Load()
            Return colLicFunc

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Applies the same two-field filter as ConsultarLicFuncPorNum_CapRH, taking the values as
    ''' separate arguments.
    ''' </summary>
    Public Function ConsultarLicFuncPorNumLicNumCapRH(numLicenca As Integer, numCapRH As Integer) As LicFunc

        Dim colLicFunc As New LicFunc

        Try

            colLicFunc.Where.Num_LF.Value = numLicenca
            colLicFunc.Where.NumCapRH_LF.Value = numCapRH

            colLicFunc.Query.Load()
            Return colLicFunc

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads the leave records linked to a single CAT number.
    ''' </summary>
    Public Function ConsultarLicFuncPorCAT(numCAT As Integer) As LicFunc

        Dim colLicFunc As New LicFunc

        Try

            colLicFunc.Where.NumCat_LF.Value = numCAT
            colLicFunc.Query.Load()
            Return colLicFunc

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the leave records of the first CAT derived from numCATOrigem that has records and is
    ''' not numCAT. If none qualifies, it returns the records of the origin CAT itself. When no CAT
    ''' has that origin, the empty LicFunc created at the start is returned with no fallback.
    ''' </summary>
    Public Function ConsultarUltimaLicFuncPorCATOrigem(numCATOrigem As Integer, numCAT As Integer) As LicFunc

        Try

            Dim colCAT As New CAT
            Dim i As Integer
            Dim colLicFunc As New LicFunc
            Dim gerenciadorCat As New GerCat

            ' The order of this result decides which derived CAT wins, because the loop returns on
            ' the first match.
            colCAT = gerenciadorCat.ConsultarCATPorCATOrigemOrdenadoMaiorParaMenor(numCATOrigem)
            If colCAT.RowCount > 0 Then
                For i = 0 To colCAT.RowCount - 1
                    colLicFunc = ConsultarLicFuncPorCAT(colCAT.Num_cat)
                    ' The rows were loaded by colCAT.Num_cat, so this skips the CAT equal to
                    ' numCAT. With derived CATs 105 and 103 and numCAT 105, the records of 103 are
                    ' returned.
                    If colLicFunc.RowCount > 0 AndAlso colLicFunc.NumCat_LF <> numCAT Then
                        Return colLicFunc
                    End If
                    colCAT.MoveNext()
                Next
                ' Reached only after every derived CAT was skipped or had no records.
                colLicFunc = ConsultarLicFuncPorCAT(numCATOrigem)
            End If

            Return colLicFunc
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per matching leave with its change origin and, when linked, the judicial
    ''' process number and type.
    ''' </summary>
    Public Function ConsultarAfastamentoParaGeracaoEventoRetificacao_S2230(NumCapRH As Integer, NumAfastamento As Integer) As LicFunc

        Try

            'Retorna os dados para criar um novo cadastro de evento de soc S-2230. 
            'Os dados que já existem no evento S-2230 original, não podem mais ser alterados.
            'Por isso, apenas os dados que possuem alteração, serão enviados.
            Dim colLicFunc As New LicFunc
            Dim strSql As New StringBuilder

            strSql.AppendLine(" SELECT LicFunc.OrigemAlteracao_LF, ProcessoESocial.NumProc_proce as nrProcJud, ProcessoESocial.TipoProc_proce AS tpProc")

            strSql.AppendLine(" FROM licfunc  ")
            ' The left join keeps leaves that have no process; their process columns come back
            ' null.
            strSql.AppendLine("  LEFT OUTER JOIN ProcessoESocial ON LicFunc.NumProcesso_LF = ProcessoESocial.Numero_proce  ")
            ' Both values are Integer, so only numbers are formatted into the WHERE clause.
            strSql.AppendLine(String.Format(" WHERE  NumCapRH_LF = {0} AND Num_LF = {1} ", NumCapRH, NumAfastamento))

            colLicFunc.LoadFromSqlRepository(strSql.ToString)

            Return colLicFunc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the field set for an S-2230 event from LicFunc joined to its motive. A
    ''' numeroAfastamento of zero or less loads every leave of the employee.
    ''' </summary>
    Public Function ConsultarAfastamentoParaGeracaoEvento_S2230(numCapRH As Integer, numeroAfastamento As Integer) As LicFunc
        Try
            Dim colLicFunc As New LicFunc
            Dim sqlString As New StringBuilder()

            With sqlString
                .AppendLine("SELECT	LicFunc.DataIni_LF, ")
                ' The return-side motive code is filled only when the leave has a return date.
                .AppendLine("	CASE WHEN LicFunc.DataRet_LF Is NULL Then NULL ELSE MotivoLic.CodMotAfast_MotL END As CodMotAfast_Ret, ")

                ' infoMesmoMtvRet is set only for the two accident or illness motive codes, and
                ' only when there is a return date. It is 'S' when a previous leave is linked and
                ' 'N' when NumAnt_LF is null or 0.
                .AppendLine(String.Format("  CASE WHEN CodMotAfast_MotL <> '{0}' AND CodMotAfast_MotL <> '{1}' Then NULL ", EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo, EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo))
                .AppendLine("	     ELSE CASE WHEN LicFunc.DataRet_LF Is NULL THEN NULL ")
                .AppendLine("             ELSE CASE COALESCE(LicFunc.NumAnt_LF, 0) WHEN 0 THEN 'N' ELSE 'S' END ")
                .AppendLine("        END")
                .AppendLine("   END As infoMesmoMtvRet,	 ")
                .AppendLine("	LicFunc.DataRet_LF , ")
                .AppendLine("		MotivoLic.CodMotAfast_MotL, ")

                ' infoMesmoMtv uses the same 'S'/'N' rule for the two codes, without requiring a
                ' return date.
                .AppendLine(String.Format("      CASE WHEN CodMotAfast_MotL <> '{0}' AND CodMotAfast_MotL <> '{1}' THEN NULL ", EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo, EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo))
                .AppendLine("		 ELSE CASE COALESCE(LicFunc.NumAnt_LF, 0) ")
                .AppendLine("			WHEN 0 Then 'N' ")
                .AppendLine("			ELSE 'S' ")
                .AppendLine("        END")
                .AppendLine("		 END AS infoMesmoMtv, ")
                ' The accident type is output only for the two accident or illness codes, and a
                ' null or zero type becomes NULL.
                .AppendLine(String.Format("		 CASE WHEN CodMotAfast_MotL = '{0}' OR CodMotAfast_MotL = '{1}' ", EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo, EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo))
                .AppendLine("			THEN")
                .AppendLine("				CASE COALESCE(LicFunc.TipoAcidente_LF, 0) ")
                .AppendLine("					WHEN 0 THEN NULL ")
                .AppendLine("					ELSE LicFunc.TipoAcidente_LF")
                .AppendLine("				END")
                .AppendLine("			ELSE NULL")
                .AppendLine("		END AS TipoAcidente_LF, ")
                .AppendLine("		LicFunc.Observacao_LF, ")
                ' TipoCesSind_LF 1 fills the cession columns and 2 fills the union columns. Any
                ' other value leaves all four null.
                .AppendLine("		CASE WHEN LicFunc.TipoCesSind_LF = 1 ")
                .AppendLine("			THEN LicFunc.CnpjCesSind_LF")
                .AppendLine("			ELSE NULL")
                .AppendLine("		END AS cnpjCess, ")
                .AppendLine("		CASE WHEN LicFunc.TipoCesSind_LF = 1 ")
                .AppendLine("			THEN LicFunc.InfOnusRemun_LF")
                .AppendLine("			ELSE NULL")
                .AppendLine("		END AS infOnus, ")
                .AppendLine("		CASE WHEN LicFunc.TipoCesSind_LF = 2")
                .AppendLine("			THEN LicFunc.CnpjCesSind_LF")
                .AppendLine("			ELSE NULL")
                .AppendLine("		END AS cnpjSind, ")
                .AppendLine("		CASE WHEN LicFunc.TipoCesSind_LF = 2")
                .AppendLine("			THEN LicFunc.InfOnusRemun_LF")
                .AppendLine("			ELSE NULL")
                .AppendLine("		END AS infOnusRemun")
                .AppendLine("FROM   LicFunc  ")
                ' The inner join drops any leave whose motive number has no MotivoLic row.
                .AppendLine("       INNER JOIN MotivoLic ")
                .AppendLine("            ON  NumMot_MotL = LicFunc.NumMot_LF ")

                .AppendLine(String.Format("WHERE  NumCapRH_LF = {0} ", numCapRH))

                ' Zero or a negative number adds no leave filter.
                If numeroAfastamento > 0 Then
                    .AppendLine(String.Format(" AND Num_LF = {0} ", numeroAfastamento))
                End If
            End With

            colLicFunc.LoadFromSqlRepository(sqlString.ToString)

            Return colLicFunc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds the vacation acquisition period linked to a leave through its Ferias row. Leaves with
    ''' no matching Ferias and AqFerias rows return no row.
    ''' </summary>
    Public Function ConsultarPeriodoAquisitivoPorAfastamento_S2230(numCapRH As Integer, numeroAfastamento As Integer) As AqFerias

        Dim colAqFerias As New AqFerias
        Dim sqlString As New StringBuilder()

        Try
            With sqlString
                .AppendLine(" SELECT AqFerias.DataIni_AqF, ")
                .AppendLine("    CASE WHEN ")
                ' An end exactly one year less one day after the start is returned as NULL; any
                ' other end date is returned as stored.
                .AppendLine("       DATEADD(DAY, -1, DATEADD(YEAR, 1, AqFerias.DataIni_AqF)) = AqFerias.DataFim_AqF THEN NULL")
                .AppendLine("    ELSE  ")
                .AppendLine("       AqFerias.DataFim_AqF END AS DataFim_AqF")
                .AppendLine("  FROM LicFunc")
                ' Ferias is matched on employee, acquisition year and vacation number, and
                ' AqFerias on acquisition year and employee.
                .AppendLine("  INNER JOIN Ferias ON Ferias.NumCapRH_Fer = LicFunc.NumCapRH_LF")
                .AppendLine("     AND Ferias.DataAnoAq_Fer = LicFunc.DataAnoAqFer_LF")
                .AppendLine("     AND Ferias.NumFer_Fer = LicFunc.NumFer_LF")
                .AppendLine("  INNER JOIN AqFerias ON AqFerias.DataAnoAq_AqF = Ferias.DataAnoAq_Fer")
                .AppendLine("     AND AqFerias.NumCapRH_AqF = Ferias.NumCapRH_Fer")
                .AppendLine(String.Format(" WHERE NumCapRH_LF = {0}", numCapRH))
                .AppendLine(String.Format(" AND Num_LF = {0}", numeroAfastamento))
            End With
            colAqFerias.LoadFromSqlRepository(sqlString.ToString)

            Return colAqFerias
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sucesso is true when the origin CAT itself has leave records, or when any CAT derived from
    ''' it other than NumCat has leave records. Otherwise it stays false.
    ''' </summary>
    Public Function ValidarSeExisteLicFuncParaCatOrigem(CATOrigem As Integer, NumCat As Integer) As ResultadoExecucao

        Try
            Dim ColCat As New CAT
            Dim gerenciadorCat As New GerCat
            Dim colLicFunc As New LicFunc
            Dim i As Integer
            Dim Resultado As New ResultadoExecucao

            Resultado.Sucesso = False

            ' A leave on the origin CAT settles the result before any derived CAT is looked up.
            colLicFunc = ConsultarLicFuncPorCAT(CATOrigem)
            If colLicFunc.RowCount > 0 Then
                Resultado.Sucesso = True
                Return Resultado
            End If

            ' The derived CATs come from a lookup other than the ordered one in
            ' ConsultarUltimaLicFuncPorCATOrigem, and the loop stops at the first match.
            ColCat = gerenciadorCat.ConsultarCatPorNumCatOrigem(CATOrigem)
            If ColCat.RowCount > 0 Then
                For i = 0 To ColCat.RowCount - 1
                    colLicFunc = ConsultarLicFuncPorCAT(ColCat.Num_cat)
                    ' Rows loaded for NumCat itself do not count, so a CAT does not validate
                    ' against its own leave.
                    If colLicFunc.RowCount > 0 AndAlso colLicFunc.NumCat_LF <> NumCat Then
                        Resultado.Sucesso = True
                        Exit For
                    End If
                    ColCat.MoveNext()
                Next
            End If

            Return Resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Loads every leave that uses the given motive number.
    ''' </summary>
    Public Function ConsultarLicFuncPorMotivoLic(numMotivo As String) As LicFunc

        Dim colLicFunc As New LicFunc

        Try

            colLicFunc.Where.NumMot_LF.Value = numMotivo
            colLicFunc.Query.Load()
            Return colLicFunc
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Does the same motive lookup over the leave history records.
    ''' </summary>
    Public Function ConsultarHistLicFuncPorMotivoLic(numMotivo As String) As HistLicencaFunc

        Dim colHistLicencaFunc As New HistLicencaFunc

        Try

            colHistLicencaFunc.Where.NumMotL_HLF.Value = numMotivo
            colHistLicencaFunc.Query.Load()
            Return colHistLicencaFunc
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Loads the motive row for one motive number.
    ''' </summary>
    Public Function ConsultarMotivoLic(NumMotivo As Integer) As MotivoLic

        Dim colMotivoLicencaFunc As New MotivoLic

        Try

            colMotivoLicencaFunc.Where.NumMot_MotL.Value = NumMotivo
            colMotivoLicencaFunc.Query.Load()
            Return colMotivoLicencaFunc
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reverses the chain link: it finds the records whose previous-leave fields equal the given
    ''' key, which makes them the successors of that leave.
    ''' </summary>
    Public Function ConsultarPorVinculoAfastamento(infoAfastamento As LicFuncInfo) As LicFunc

        Dim colLicFunc As New LicFunc

        Try

            colLicFunc.Where.NumCapRhAnt_LF.Value = infoAfastamento.NumCapRH_LF
            colLicFunc.Where.NumAnt_LF.Value = infoAfastamento.Num_LF
            colLicFunc.Where.NumMotAnt_LF.Value = infoAfastamento.NumMot_LF

            colLicFunc.Query.Load()
            Return colLicFunc
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Verifica quantos foi pago pela empresa
    ''' </summary>
    Public Function RetornaDiasAfasPagoEmpresa(intNumCapRH As Integer, intNumLF As Integer, intNumMotLf As Integer) As Double

        ' Like the day counts, this walks back through previous leaves, here summing the
        ' company-paid days stored on each record. It has no Try block, so errors from the lookups
        ' propagate directly, and a missing row gives 0.
        Dim dblQtdeDiasPagos As Double
        Dim infoLicFunc As New LicFuncInfo
        Dim colLicFunc As New LicFunc

        infoLicFunc.NumCapRH_LF = intNumCapRH
        infoLicFunc.Num_LF = intNumLF
        infoLicFunc.NumMot_LF = intNumMotLf
        colLicFunc = ConsultarLicFuncPorChave(infoLicFunc)
        If colLicFunc.RowCount > 0 Then
            dblQtdeDiasPagos = Dbl(colLicFunc.QtdeDiasEmpresa_LF)

            ' A null or zero NumAnt_LF ends the walk; otherwise the previous record's total is
            ' added, so 15 paid days here and 10 before gives 25.
            If colLicFunc.IsColumnNull("NumAnt_LF") OrElse colLicFunc.NumAnt_LF = 0 Then
                Return dblQtdeDiasPagos
            Else
                dblQtdeDiasPagos = dblQtdeDiasPagos + RetornaDiasAfasPagoEmpresa(colLicFunc.NumCapRhAnt_LF, colLicFunc.NumAnt_LF, colLicFunc.NumMotAnt_LF)
            End If
        End If

        Return dblQtdeDiasPagos

    End Function

End Class
