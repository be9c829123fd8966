' Reads and maintains CAT records through the repository classes, mostly by building SQL text in a
' StringBuilder and loading it into a repository object; lookups either answer through RowCount or
' return the loaded repository itself. RetornaUltimoDiaTrabalhadoAntesDaCAT walks backwards one
' day per recursive call, skipping non-working days of a fixed weekly schedule and days covered by
' leaves not tied to a CAT, and collects every visited date in the iListaData field, from which
' the earliest is returned. GravarCAT chooses between InserirCAT and AlterarCAT by first loading
' the key through ConsultarCATPorChave. AtualizaVinculoCAT copies CID, doctor and duration fields
' from an edited leave into its linked CAT, rebuilds the leave's previous state from the CAT's old
' values, and logs both. Several methods only return SQL fragments for other queries to embed.
Imports System.Text
Imports System.Linq
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerCat


    ''' <summary>
    ''' The date #1/1/1900# marks "not supplied": only the first call keeps it and loads the CAT,
    ''' while recursive calls pass the date and schedule values already found, so the CAT query runs
    ''' once. Each level adds its date to iListaData and recursive return values are unused; the
    ''' answer is the minimum of that list. Example: reference Monday 10, HoraTrabAntes_cat 0,
    ''' weekend days not of type 1: Sunday 9, Saturday 8 and Friday 7 are added, and Friday 7 is
    ''' returned.
    ''' </summary>
    Public Function RetornaUltimoDiaTrabalhadoAntesDaCAT(numeroCAT As Integer, Optional dataRetornoAfastamento As DateTime = #1/1/1900#, Optional NumCap As Integer = 0, Optional TipoDeJornada As Integer = 0, Optional HorarioSemanaFixaDoTrabalhador As Integer = 0) As DateTime

        Dim sql As New StringBuilder

        Try


            If dataRetornoAfastamento.Equals(#1/1/1900#) Then

                Using repCAT As New CAT

                    sql.AppendLine("    SELECT DataReferencia_cat")
                    sql.AppendLine("          ,CASE WHEN HorarioTrabalho.TipoJorna_HorTr = 0")
                    sql.AppendLine("                THEN 0")
                    sql.AppendLine("                ELSE 1")
                    sql.AppendLine("           END AS TipoDeJornada")
                    sql.AppendLine("          ,HoraTrabAntes_cat")
                    sql.AppendLine("          ,NumCapRH_cat")
                    sql.AppendLine("          ,NumHorTr_CapRh")
                    sql.AppendLine("      FROM Cat")
                    sql.AppendLine("INNER JOIN CapacitacaoRH")
                    sql.AppendLine("        ON Num_CapRH = NumCapRH_cat")
                    sql.AppendLine("INNER JOIN HorarioTrabalho")
                    sql.AppendLine("        ON Num_HorTr = NumHorTr_CapRh")
                    sql.AppendLine(String.Format("    WHERE Num_cat   = {0}", numeroCAT))

                    repCAT.LoadFromSqlRepository(sql.ToString())

                    ' With no CAT row the function returns Nothing, which for a DateTime is
                    ' DateTime.MinValue, not the sentinel date.
                    If (repCAT.RowCount < 1) Then
                        Return Nothing
                    End If

                    ' The CAT's reference date is the starting point; the first day tested is the
                    ' one before it.
                    dataRetornoAfastamento = (repCAT.GetColumn("DataReferencia_cat"))

                    ' When HoraTrabAntes_cat is greater than zero the reference date is returned
                    ' as is, without stepping back or adding anything to iListaData.
                    If repCAT.GetColumn("HoraTrabAntes_cat") > 0 Then
                        Return dataRetornoAfastamento
                    End If

                    ' These three values travel into every recursive call as arguments, because
                    ' the CAT query is skipped once a date is passed in.
                    NumCap = repCAT.GetColumn("NumCapRH_cat")

                    TipoDeJornada = repCAT.GetColumn("TipoDeJornada")

                    HorarioSemanaFixaDoTrabalhador = repCAT.GetColumn("NumHorTr_CapRh")


                End Using

            End If

            ' Each call steps back exactly one day before testing, so a recursive call given this
            ' date tests the day before it.
            dataRetornoAfastamento = dataRetornoAfastamento.AddDays(-1)
            ' Every tested date is recorded, including days later found to be non-working; Min at
            ' the end picks the earliest, which is where the walk stopped.
            iListaData.Add(dataRetornoAfastamento)

            ' TipoDeJornada is 0 when HorarioTrabalho.TipoJorna_HorTr is 0 and 1 otherwise; only
            ' the non-zero case checks the weekday against the fixed weekly schedule.
            If Not 0.Equals(TipoDeJornada) Then

                Using repHorarioSemanaFixa As New HorarioSemanaFixa

                    sql.Clear()
                    sql.AppendLine("     SELECT HorarioSemanaFixa.TipoDia_HorSF, HorarioSemanaFixa.Dia_HorSF")
                    sql.AppendLine("       FROM HorarioSemanaFixa")
                    sql.AppendLine(" INNER JOIN HorarioTrabalho")
                    sql.AppendLine("         ON Num_HorTr = NumHorTr_HorSF")
                    ' DATENAME returns the weekday name in the session language; the CASE matches
                    ' only English names and maps Monday to 1 through Sunday to 7, the numbering
                    ' compared with Dia_HorSF.
                    sql.AppendLine(String.Format("INNER JOIN(SELECT CASE DATENAME(WEEKDAY, {0})", MetodosGerais.FormatarDataBD(dataRetornoAfastamento, False)))
                    sql.AppendLine("                      WHEN 'Monday' THEN 1")
                    sql.AppendLine("                      WHEN 'Tuesday' THEN 2")
                    sql.AppendLine("                      WHEN 'Wednesday' THEN 3")
                    sql.AppendLine("                      WHEN 'Thursday' THEN 4")
                    sql.AppendLine("                      WHEN 'Friday' THEN 5")
                    sql.AppendLine("                      WHEN 'Saturday' THEN 6")
                    sql.AppendLine("                      WHEN 'Sunday' THEN 7")
                    sql.AppendLine("                   END AS DiaDaSemana")
                    sql.AppendLine("           ) AS DiaDaSemana")
                    sql.AppendLine("        ON DiaDaSemana.DiaDaSemana = HorarioSemanaFixa.Dia_HorSF")
                    sql.AppendLine(String.Format("    WHERE NumHorTr_HorSF = {0}", HorarioSemanaFixaDoTrabalhador))

                    repHorarioSemanaFixa.LoadFromSqlRepository(sql.ToString())

                    ' A day whose TipoDia_HorSF is not 1 is stepped over by recursing from it;
                    ' this call then still goes on to its own leave check below.
                    If (Not repHorarioSemanaFixa.GetColumn("TipoDia_HorSF").Equals(1)) Then
                        RetornaUltimoDiaTrabalhadoAntesDaCAT(numeroCAT, dataRetornoAfastamento, NumCap, TipoDeJornada, HorarioSemanaFixaDoTrabalhador)
                    End If

                End Using

            End If

            Using repLicFunc As New LicFunc

                sql.Clear()
                sql.AppendLine("SELECT DataIni_LF")
                sql.AppendLine("  FROM LicFunc")
                sql.AppendLine(String.Format("WHERE NumCapRH_LF = {0}", NumCap))
                ' Only the worker's leaves not linked to any CAT count; BETWEEN includes both
                ' DataIni_LF and DataRet_LF, so a date equal to either end is covered.
                sql.AppendLine("   AND NumCat_LF IS NULL")
                sql.AppendLine(String.Format("  AND {0} BETWEEN DataIni_LF And DataRet_LF", MetodosGerais.FormatarDataBD(dataRetornoAfastamento, False)))

                repLicFunc.LoadFromSqlRepository(sql.ToString())

                ' A covering leave makes the day not worked, so the walk continues from it; a
                ' working day with no leave ends the recursion here.
                If repLicFunc.RowCount > 0 Then

                    RetornaUltimoDiaTrabalhadoAntesDaCAT(numeroCAT, dataRetornoAfastamento, NumCap, TipoDeJornada, HorarioSemanaFixaDoTrabalhador)

                End If

            End Using

            ' Min covers all dates added by this call and its recursive calls, which is why the
            ' recursive return values can be ignored.
            Return iListaData.Min

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Answers whether any LicFunc row is linked to the CAT through NumCat_LF.
    ''' </summary>
    Public Function RetornaHouveAfastamento(numeroCAT As Integer) As Boolean
        Dim sql As New StringBuilder

        Try
            Using repCAT As New CAT

                sql.AppendLine("    Select 1")
                sql.AppendLine("      FROM CAT")
                sql.AppendLine("INNER JOIN LicFunc")
                sql.AppendLine("        On LicFunc.NumCat_LF = CAT.Num_cat")
                sql.AppendLine(String.Format("    WHERE Num_cat = {0}", numeroCAT))

                repCAT.LoadFromSqlRepository(sql.ToString())

                Return repCAT.RowCount > 0

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function VerificarSeNaturezaDaLesaoEstaVinculadaACAT(codLesao As String, codigoTipoTabela As Short) As Boolean

        Try
            Using repCat As New CAT

                ' Single quotes in codLesao are doubled so the code stays inside the SQL literal;
                ' the result is true when any CAT uses that injury code with the given table type.
                repCat.LoadFromSqlRepository(String.Format("Select 1 FROM CAT WHERE CodLesao_cat = '{0}' AND TipoLesao_cat = {1}", Replace(codLesao, "'", "''"), codigoTipoTabela))

                Return repCat.RowCount > 0

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads the CAT with its accident neighbourhood and street ids, their descriptions, the
    ''' street's CEP and the neighbourhood's city; the returned repository holds the loaded row for
    ''' the caller.
    ''' </summary>
    Public Function ConsultarCATLocalAcidente(numCat As Integer) As CAT

        Dim repCat As New Repositorio.CAT()

        Try

            With repCat

                .Query.AddResultColumn("Num_cat")
                .Query.AddResultColumn("NumCapRH_cat")
                .Query.AddResultColumn("NumBrrLocalAcid_cat")
                .Query.AddResultColumn("NumLogrLocalAcid_cat")
                .Query.AddResultColumn("NumEnd_cat")

                ' Inner joins to CapacitacaoRH, Logradouro and Bairro mean a CAT lacking any of
                ' these links returns no row.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.Inner)
                .Joins("CapacitacaoRH").NumCapRH_cat.JoinColumn = "Num_CapRH"

                .Joins.Add("Logradouro", JoinParameter.enumJoinType.Inner)
                .Joins("Logradouro").NumLogrLocalAcid_cat.JoinColumn = "Num_logr"
                .Joins("Logradouro").AddResultColumn("Desc_Logr")
                .Joins("Logradouro").AddResultColumn("CEP_Logr")

                .Joins.Add("Bairro", JoinParameter.enumJoinType.Inner)
                .Joins("Bairro").NumBrrLocalAcid_cat.JoinColumn = "Num_brr"
                .Joins("Bairro").AddResultColumn("Desc_brr")

                .Joins.Add("Cidades", JoinParameter.enumJoinType.Left)
                ' Cidades is joined from Bairro through NumCid_brr rather than from CAT, and as a
                ' left join, so a neighbourhood without a city still yields the row with null city
                ' columns.
                .Joins("Cidades").AddJoinCondition(.Joins("Bairro"), _Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Equal).JoinColumn = "Num_cid"
                .Joins("Cidades").AddResultColumn("Desc_cid")
                .Joins("Cidades").AddResultColumn("DescUF_cid")
                .Joins("Cidades").AddResultColumn("Num_cid")

                .Where.Num_cat.Value = numCat

                .Query.Load("AND")

            End With

            Return repCat


        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads only the worker and number of each CAT whose origin is numCatOrigem; several rows may
    ''' come back.
    ''' </summary>
    Public Function ConsultarCatPorNumCatOrigem(numCatOrigem As Integer) As CAT

        Dim repCat As New Repositorio.CAT()

        Try

            With repCat

                .Query.AddResultColumn("NumCapRH_cat")
                .Query.AddResultColumn("Num_cat")
                .Where.NumCatOrigem_cat.Value = numCatOrigem
                .Query.Load("AND")

            End With

            Return repCat


        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function ConsultarCATPorCATOrigemOrdenadoMaiorParaMenor(numCATOrigem As Integer) As CAT
        Try

            Dim repCat As New CAT

            repCat.Where.NumCatOrigem_cat.Value = numCATOrigem

            ' Descending Num_cat puts the highest-numbered CAT pointing to this origin first.
            repCat.Query.AddOrderBy("Num_cat", WhereParameter.Dir.DESC)

            repCat.Query.Load("AND")

            Return repCat

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarCATPorChave(numCat As Integer) As CAT

        Try

            Using repCat As New CAT

                ' RowCount is 0 when no CAT has this key; GravarCAT and AtualizaVinculoCAT branch
                ' on that.
                repCat.LoadByPrimaryKey(numCat)

                Return repCat

            End Using

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function VerificarSeExisteCATPorMotivoLic(numMotivo As String) As Boolean

        Dim sql As New StringBuilder
        Dim repCat As New CAT

        Try

            sql.AppendLine("SELECT 1 FROM CAT")
            ' The WHERE on LicFunc.NumMot_LF discards CAT rows without a leave, so the result is
            ' true only when some leave linked to a CAT has this reason code.
            sql.AppendLine("     LEFT JOIN LicFunc ON CAT.Num_cat = LicFunc.NumCat_LF")
            sql.AppendLine("     LEFT JOIN MotivoLic ON LicFunc.NumMot_LF = MotivoLic.NumMot_MotL")
            sql.AppendLine(String.Format("WHERE LicFunc.NumMot_LF = '{0}'", Replace(numMotivo, "'", "''")))

            repCat.LoadFromSqlRepository(sql.ToString())

            Return repCat.RowCount > 0

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function ConsultarLocalAcidentePorTipoLocal(tpLocal As Integer) As String

        Dim sql As New StringBuilder

        Try

            ' Returns query text rather than data: company establishments for one local type,
            ' third-party works with a tomador for the other, both ordered by company and work
            ' code; any other tpLocal gives an empty string.
            If tpLocal = TipoLocalEstabelecimentoEmpBrasil.Codigo Then

                Using objGerEstabEmp As New GerEstabelecimentosEmpresa()
                    sql.AppendLine(objGerEstabEmp.ConsultarEmpresasEObrasComMesmaRAIZDaEmpresaQueTenhamEstabelecimento(False))
                    sql.AppendLine("ORDER BY Codigo_emp, cod_obr")

                End Using
            ElseIf tpLocal = TipoLocalEstabelecimentoTerceiros.Codigo Then

                Using objGerObras As New GerObras()
                    sql.AppendLine(objGerObras.ConsultarObrasEEmpresasQueTenhamTomador(False))
                    sql.AppendLine("ORDER BY Codigo_emp, cod_obr")
                End Using

            End If

            Return sql.ToString

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    Public Function ConsultarEmpObraDoFuncionarioNoTempo(numCap As Integer, dataReferencia As DateTime) As CapRhEmpresa

        Try
            Dim objGerCapacitacao As New GerCapacitacao()
            ' Delegates to GerCapacitacao to find the worker's company and work assignment at
            ' dataReferencia.
            Return objGerCapacitacao.ConsultarCapRHEmpresaPorNumCapMes(numCap, dataReferencia)

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Monta a consulta de CAT origem que não possuem atreladas a elas CATs de retorno.
    ''' O método é utilizado para mostrar as CATs de origem que podem ser vinculadas as CAT de retorno
    ''' </summary>
    Public Function MontaConsultaCATOrigemNaoVinculada(numCapRH As Integer, Optional numeroCATAIgnorar As Integer = 0) As String

        ' Lists the worker's origin CATs still free to link to a return CAT, with leave dates and
        ' the accident and CAT type descriptions; the LEFT JOIN keeps CATs without a leave and
        ' repeats a CAT once per linked leave.
        Dim sql As New StringBuilder

        With sql
            .AppendLine("SELECT Num_cat, DataAcidente_Cat, LicFunc.DataIni_LF, LicFunc.DataRet_LF,")
            .AppendLine(String.Format("       {0},", MontaSqlCaseDescricaoTipoAcidente("DescTipoAcidente", "")))
            .AppendLine(String.Format("       {0}", MontaSqlCaseDescricaoTipoCAT("DescTipoCAT", "")))
            .AppendLine("FROM CAT")
            .AppendLine("         LEFT JOIN LicFunc ON CAT.Num_cat = LicFunc.NumCat_LF")
            .AppendLine("WHERE Num_cat NOT IN")
            .AppendLine("        (")
            ' The subquery collects every origin already used by one of the worker's CATs; NULL
            ' origins are filtered out so NOT IN can still match.
            .AppendLine(String.Format("           SELECT NumCatOrigem_cat FROM CAT WHERE NumCatOrigem_cat IS NOT NULL AND NumCapRH_cat = {0}", numCapRH))

            ' When editing CAT numeroCATAIgnorar, EXCEPT removes its own origin so it stays
            ' selectable and UNION adds CATs that use it as origin; the two run left to right.
            ' Example: CAT 5 and CAT 8 with origin 5, editing 8: {5} minus {5} plus {} leaves
            ' nothing, so 5 is listed.
            If numeroCATAIgnorar <> 0 Then
                .AppendLine("          EXCEPT")
                .AppendLine(String.Format("         SELECT  NumCatOrigem_cat FROM CAT WHERE Num_cat = {0} AND NumCapRH_cat = {1}", numeroCATAIgnorar, numCapRH))
                .AppendLine("         UNION")
                .AppendLine(String.Format("         SELECT Num_cat FROM CAT WHERE NumCatOrigem_cat = {0} AND NumCapRH_cat = {1}", numeroCATAIgnorar, numCapRH))
            End If

            .AppendLine("          )")
            ' Only the worker's CATs with IndObito_cat equal to 0 are listed; the edited CAT
            ' itself is excluded next.
            .AppendLine(String.Format("        AND IndObito_cat = 0 AND NumCapRH_cat = {0}", numCapRH))
            If numeroCATAIgnorar <> 0 Then
                .AppendLine(String.Format("        AND Num_cat <> {0}", numeroCATAIgnorar))
            End If

        End With

        Return sql.ToString

    End Function

    Public Function ConsultarEnderecoCATPorEmpresaObra(codEmpresa As Integer, Optional codObra As String = "") As Repositorio.Logradouro

        Dim repLogradouro As New Repositorio.Logradouro()
        Dim sql As New StringBuilder

        Try


            sql.AppendLine("Select Num_logr, Desc_Logr, Desc_brr, DescUF_cid, Desc_cid, Num_brr, CEP_Logr, CAST(CodNacao_cid AS VARCHAR) + ' ' + Descr_Nacao As Descricao_nacao")

            ' An empty codObra selects the company's address, matched to VwLogradouro by CEP and
            ' returning NumEnd_emp; otherwise the work's address is matched by CEP, work code and
            ' company, without a number column.
            If codObra = String.Empty Then
                sql.AppendLine(", NumEnd_emp")
                sql.AppendLine("FROM VwLogradouro")
                sql.AppendLine("INNER JOIN Empresas ON VwLogradouro.CEP_Logr = Empresas.CEP_emp AND Empresas.Codigo_emp = " & codEmpresa)
            Else
                sql.AppendLine("FROM VwLogradouro")
                sql.AppendLine("INNER JOIN Obras ON VwLogradouro.CEP_Logr = Obras.cep_obr AND Obras.cod_obr = '" & Replace(codObra, "'", "''") & "' AND Obras.Empresa_obr = " & codEmpresa)
            End If

            ' The left join keeps the address row even when no Nacao row matches.
            sql.AppendLine("LEFT JOIN Nacao ON Nacao.Codigo_Nacao = VwLogradouro.CodNacao_cid")

            repLogradouro.loadDefaultView(sql.ToString())

            Return repLogradouro

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function MontaInnerCATCapacitacaoRH() As String

        Dim sql As New StringBuilder

        ' The fragment assumes the outer query already names CapacitacaoRH; each worker row
        ' repeats once per CAT.
        sql.AppendLine("          INNER JOIN CAT")
        sql.AppendLine("                  ON CAT.NumCapRH_cat = CapacitacaoRH.Num_CapRH")

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Insere ou atualiza um registro de cat de acordo com a existência na tabela
    ''' </summary>
    Public Function GravarCAT(infoCAT As Repositorio.CATInfo) As ResultadoExecucao

        Dim repCAT As New Repositorio.CAT
        Dim objResultadoExecucao As New ResultadoExecucao()

        Try

            ' Sucesso starts True and is set False only for a missing infoCAT, which returns
            ' without touching the database.
            objResultadoExecucao.Sucesso = True

            If infoCAT Is Nothing Then
                objResultadoExecucao.Sucesso = False
                Return objResultadoExecucao
            End If

            ' Whether Num_cat already exists decides between insert and alter, so a new record
            ' must carry a number not yet in use.
            If ConsultarCATPorChave(infoCAT.Num_cat).RowCount = 0 Then
                InserirCAT(infoCAT)
            Else
                AlterarCAT(infoCAT)
            End If

            Return objResultadoExecucao

        Catch ex As Exception
            ' The message is added and the exception rethrown, so callers receive the exception
            ' rather than this result.
            objResultadoExecucao.AddMensagem("Erro ao gravar registro:   " & vbNewLine & ex.Message)
            Throw

        End Try

    End Function

    Private Sub InserirCAT(infoCAT As CATInfo)

        Try
            ' Each write uses its own repository instance, disposed by Using once done.
            Using repCAT As New Repositorio.CAT
                repCAT.Insert(infoCAT)
            End Using

        Catch ex As Exception
            Throw

        End Try
    End Sub

    Private Sub AlterarCAT(infoCAT As CATInfo)

        Try
            Using repCAT As New Repositorio.CAT
                repCAT.Alter(infoCAT)
            End Using
        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Altera o registro de CAT possui vínculo com o afastamento
    ''' </summary>
    ''' <param name="infoAfastamentoDepoisDaAlteracao">Informações após as alterações</param>
    ''' <param name="dataIniAnterior">Data Inicio Anterior</param>
    ''' <param name="dataRetAnterior">Data Retorno Anterior</param>
    Public Sub AtualizaVinculoCAT(infoAfastamentoDepoisDaAlteracao As Repositorio.LicFuncInfo, dataIniAnterior As String, dataRetAnterior As String)

        Try

            ' Nothing is done for a leave not linked to a CAT or whose CAT number finds no row.
            If infoAfastamentoDepoisDaAlteracao.IsColumnNull(infoAfastamentoDepoisDaAlteracao.ColumnNames().NumCat_LF) Then
                Return
            End If

            Dim repCATAntesAlteracao As CAT = ConsultarCATPorChave(infoAfastamentoDepoisDaAlteracao.NumCat_LF)

            If repCATAntesAlteracao.RowCount = 0 Then
                Return
            End If

            ' The CAT's values before the edit are read here, ahead of Alter, for the log.
            Dim infoCATantesAlteracao As CATInfo = repCATAntesAlteracao.GetInfoData()
            Dim infoCAT As Repositorio.CATInfo = PreencherInfoCATComDadosDoAfastamentoAlterado(infoAfastamentoDepoisDaAlteracao, repCATAntesAlteracao)
            ' An empty previous date, or one equal to _dataNaoAfastamentoInformada, becomes
            ' DateTime.MinValue, which PreencherInfoAfastamentoCATAntesAlteracao turns into a null
            ' column.
            Dim infoAfastamentoCATAntesAlteracao As LicFuncInfo = PreencherInfoAfastamentoCATAntesAlteracao(infoCATantesAlteracao, If(String.IsNullOrEmpty(dataIniAnterior) OrElse dataIniAnterior = _dataNaoAfastamentoInformada, DateTime.MinValue, dataIniAnterior), If(String.IsNullOrEmpty(dataRetAnterior) OrElse dataRetAnterior = _dataNaoAfastamentoInformada, DateTime.MinValue, dataRetAnterior))

            ' The CAT is saved before logging, so the log compares the old values read above with
            ' those just saved.
            repCATAntesAlteracao.Alter(infoCAT)

            GravaLogAlteracoesCAT(infoCATantesAlteracao, infoCAT, infoAfastamentoCATAntesAlteracao, infoAfastamentoDepoisDaAlteracao)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    Private Function PreencherInfoAfastamentoCATAntesAlteracao(infoCatAntesDaAlteracao As CATInfo, dataIniAnterior As DateTime, dataRetAnterior As DateTime) As LicFuncInfo

        ' Rebuilds the leave's pre-edit state from the CAT's old fields, the reverse mapping of
        ' PreencherInfoCATComDadosDoAfastamentoAlterado, plus the previous start and return dates.
        Dim infoLicFunc As New LicFuncInfo

        With infoLicFunc

            ' Each column is set null first and filled only when the source has a value, so a null
            ' source yields an explicit null rather than a default.
            .SetColumnNull("CodCID_LF")
            If Not infoCatAntesDaAlteracao.IsColumnNull("CodCID_cat") Then
                .CodCID_LF = infoCatAntesDaAlteracao.CodCID_cat
            End If

            .SetColumnNull("UFCRM_LF")
            If Not infoCatAntesDaAlteracao.IsColumnNull("UFMedico_cat") Then
                .UFCRM_LF = infoCatAntesDaAlteracao.UFMedico_cat
            End If

            .SetColumnNull("CRM_LF")
            If Not infoCatAntesDaAlteracao.IsColumnNull("CRMMedico_cat") Then
                .CRM_LF = infoCatAntesDaAlteracao.CRMMedico_cat
            End If

            .SetColumnNull("QtdeDiasAfast_LF")
            If Not infoCatAntesDaAlteracao.IsColumnNull("DurTratamento_cat") Then
                .QtdeDiasAfast_LF = infoCatAntesDaAlteracao.DurTratamento_cat
            End If

            .SetColumnNull("DataIni_LF")

            ' DateTime.MinValue stands for no date and leaves the column null.
            If dataIniAnterior <> DateTime.MinValue Then
                .DataIni_LF = dataIniAnterior
            End If

            .SetColumnNull("DataRet_LF")

            If dataRetAnterior <> DateTime.MinValue Then
                .DataRet_LF = dataRetAnterior
            End If

        End With

        Return infoLicFunc

    End Function

    Private Function PreencherInfoCATComDadosDoAfastamentoAlterado(infoAfastamentoDepoisDaAlteracao As LicFuncInfo, repDadosCAT As CAT) As CATInfo

        ' Starts from the CAT's current row and overwrites only CID, doctor's state, CRM and
        ' treatment duration from the edited leave.
        Dim infoCAT As CATInfo = repDadosCAT.GetInfoData()

        With infoCAT

            ' A null column in the leave clears the matching CAT column instead of keeping its old
            ' value.
            .SetColumnNull("CodCID_cat")
            If Not infoAfastamentoDepoisDaAlteracao.IsColumnNull("CodCID_LF") Then
                .CodCID_cat = infoAfastamentoDepoisDaAlteracao.CodCID_LF
            End If

            .SetColumnNull("UFMedico_cat")
            If Not infoAfastamentoDepoisDaAlteracao.IsColumnNull("UFCRM_LF") Then
                .UFMedico_cat = infoAfastamentoDepoisDaAlteracao.UFCRM_LF
            End If

            .SetColumnNull("CRMMedico_cat")
            If Not infoAfastamentoDepoisDaAlteracao.IsColumnNull("CRM_LF") Then
                .CRMMedico_cat = infoAfastamentoDepoisDaAlteracao.CRM_LF
            End If

            .SetColumnNull("DurTratamento_cat")
            If Not infoAfastamentoDepoisDaAlteracao.IsColumnNull("QtdeDiasAfast_LF") Then

                .DurTratamento_cat = infoAfastamentoDepoisDaAlteracao.QtdeDiasAfast_LF
            End If

        End With

        Return infoCAT

    End Function

End Class
