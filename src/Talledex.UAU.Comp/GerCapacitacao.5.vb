' Builds SQL text for worker records (CapacitacaoRH), their company and payroll-month rows
' (CapRhEmpresa), leaves and eSocial category mappings. Each query is loaded into a repository
' object and returned to the caller. Two lookups rebuild a worker's registration or admission type
' as it stood at a given date by walking transfer records from newest to oldest. The save routines
' stamp the change date, and sometimes the user, before choosing between insert and alter. For
' workers, the caller chooses; for evidence and interns, the choice depends on whether a matching
' row already exists. The remaining methods run direct UPDATE statements or check a proposed
' validity start date against the open job-history row.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerCapacitacao
    ''' <summary>
    '''     carrega um objeto da classe CapacitacaoRH com os dados do Capacitacao de acordo com seguintes regras:
    '''     - Pessoas com Funcionário = Sim e Demitido = Não.
    '''	    - Funcionários dependentes com Funcionário = Sim e Demitido = Não.
    ''' </summary>
    ''' <param name="CodigoPessoa">Código da pessoa</param>
    Public Function ConsultarCapRHPeloCodPesEresponsavelSemOsDemitidos(CodigoPessoa As Integer) As CapacitacaoRH
        Dim objCapRH As New CapacitacaoRH
        Try
            Dim strSQL As New Text.StringBuilder
            With strSQL
                ' First branch: the person's own worker row, kept only while flagged as an
                ' employee and with no dismissal date.
                .AppendLine("SELECT * FROM CapacitacaoRH")
                .AppendLine(String.Format("WHERE CodPes_CapRH = {0}", CodigoPessoa))
                .AppendLine("   AND Funcionario_CapRH = 1")
                .AppendLine("   AND dtDemissao_CapRH IS NULL")
                ' UNION, not UNION ALL, so a row matched by both branches comes back once.
                .AppendLine("UNION")
                .AppendLine("SELECT * FROM CapacitacaoRH")
                ' Second branch: the workers listed in Dependente whose dependent record
                ' (CodDepCad_Dep) is this person, filtered by the same employee and not-dismissed
                ' rules.
                .AppendLine(" WHERE CodPes_CapRH IN(SELECT CodFunc_Dep")
                .AppendLine("                         FROM Dependente")
                .AppendLine("                        INNER JOIN Pessoas ON CodDepCad_Dep = cod_pes")
                .AppendLine(String.Format("                       WHERE cod_pes = {0})", CodigoPessoa))
                .AppendLine("  AND Funcionario_CapRH = 1")
                .AppendLine("  AND dtDemissao_CapRH IS NULL")
            End With

            ' When neither branch matches, the object is returned with no rows rather than
            ' Nothing.
            objCapRH.loadDefaultView(strSQL.ToString())

            Return objCapRH

        Catch ex As System.Exception
            Throw

        End Try
    End Function

    Public Function RetornaObraAfatamentoTemporario(empresa As Integer, funcionario As Integer, mesReferencia As String) As CapRhEmpresa

        Dim objCapRHEmp As New CapRhEmpresa()

        Dim strSQL = New Text.StringBuilder()

        ' The reference month is reduced to its first day and written month-first for the SQL
        ' literal below. Any date in March 2024 becomes "03/01/2024".
        Dim dtReferencia As Object = Format(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(mesReferencia)), "MM/dd/yyyy")

        With strSQL
            .AppendLine("SELECT CapRhEmpLic.* ")
            .AppendLine("FROM   CapRhEmpresa")
            .AppendLine("       INNER JOIN LicFunc ON  LicFunc.NumCapRH_LF = CapRhEmpresa.NumCapRh_CapEmp")
            .AppendLine("       INNER JOIN (")
            .AppendLine("                SELECT *")
            .AppendLine("                FROM   CapRhEmpresa")
            .AppendLine("            ) AS CapRhEmpLic ON  CapRhEmpLic.NumCapRh_CapEmp = CapRhEmpresa.NumCapRh_CapEmp")
            ' DATEADD(MONTH, DATEDIFF(MONTH, 0, x), 0) truncates x to the first of its month. The
            ' self-join therefore picks the worker's payroll row for the month the leave began. A
            ' leave starting 2024-02-20 matches the 2024-02-01 row.
            .AppendLine("            AND CapRhEmpLic.DataFolha_CapEmp = DATEADD(MONTH ,DATEDIFF(MONTH ,0 ,LicFunc.DataIni_LF) ,0)")
            .AppendLine(String.Format("WHERE  CapRhEmpresa.NumCapRh_CapEmp = {0}", funcionario))
            ' The company filter applies to the leave-start row (CapRhEmpLic), not to the
            ' reference-month row.
            .AppendLine(String.Format("       AND CapRhEmpLic.Empresa_CapEmp	 = {0}", empresa))
            .AppendLine(String.Format("       AND CapRhEmpresa.DataFolha_CapEmp = '{0}'", dtReferencia))
            ' Keeps leaves whose span covers the reference month. The span runs from the first day
            ' of the start month to the last day of the return month, because day -1 after adding
            ' diff+1 months is the day before the next month begins. A leave from 2024-02-20 to
            ' 2024-04-10 spans 2024-02-01..2024-04-30, so a March reference returns the February
            ' row. With no return date, the span ends in the reference month.
            .AppendLine(String.Format("       AND CapRhEmpresa.DataFolha_CapEmp BETWEEN DATEADD(MONTH, DATEDIFF(MONTH, 0, LicFunc.DataIni_LF), 0) AND DATEADD(MONTH, DATEDIFF(MONTH, 0, ISNULL(LicFunc.DataRet_LF,  '{0}'))+1, -1)", dtReferencia))

        End With

        ' One row comes back for each qualifying leave, so several overlapping leaves produce
        ' several rows.
        objCapRHEmp.loadDefaultView(strSQL.ToString())

        Return objCapRHEmp

    End Function

    ''' <summary>
    ''' Consulta os estagiários cujo tipo de estágio contempla pagamento de verba.
    ''' </summary>
    ''' <param name="numCapRh">Identificador único do trabalhador.</param>
    ''' <returns>Entidade da tabela CapRHEstagiario</returns>
    Public Function ConsultarDadosTrabalhadorSemVinculoGeracaoS2399(numCapRh As Integer, somenteCategoriaQueGeraVerbas As Boolean) As CapRHEstagiario
        Try
            Dim objEstagiario As New CapRHEstagiario
            Dim sql = New System.Text.StringBuilder
            With sql
                ' dtTerm prefers the contract's end date and falls back to the worker's dismissal
                ' date when the contract has none.
                .AppendLine("     SELECT CASE WHEN CRT.DtTerminoContrato_CapRhCT IS NULL THEN CapacitacaoRH.dtDemissao_CapRH ELSE CRT.DtTerminoContrato_CapRhCT END As dtTerm ")
                ' The leaving reason is only exposed for the category whose eSocial code equals
                ' DiretorComFGTS. For every other category it is NULL.
                .AppendLine(String.Format("      , CASE WHEN DeParaESocial.CodESocial_dpes = {0} THEN MtvDesligTSV_CapRhCT ELSE NULL END As mtvDesligTSV ", CInt(EnCategoriaTrabalhador.DiretorComFGTS)))
                .AppendLine("       FROM  CapacitacaoRH ")
                .AppendLine(" INNER JOIN CapRHContratoTrabalho As CRT ")
                .AppendLine("         ON CRT.NumCapRH_CapRhCT = CapacitacaoRH.Num_CapRH ")
                .AppendLine(" INNER JOIN DeParaESocial ")
                .AppendLine("         ON DeParaESocial.CodUAU_dpes = CapacitacaoRH.CodCTrab_CapRH  ")
                ' Restricts the mapping join to worker-category entries, so the worker's category
                ' code is matched only against that mapping type.
                .AppendLine(String.Format("       AND DeParaESocial.Tipo_dpes = {0}", (New EnumCodigoReferencia).CategoriaTrabalhador.Codigo))
                ' With the flag set, the join admits only that one category, and a worker of any
                ' other category yields no row at all.
                If somenteCategoriaQueGeraVerbas Then
                    .AppendLine(String.Format("       AND DeParaESocial.CodESocial_dpes = '{0}'", CInt(EnCategoriaTrabalhador.DiretorComFGTS)))
                End If
                .AppendLine(String.Format("     WHERE Num_CapRH = {0} ", numCapRh))
            End With

            ' The result carries only the two computed columns, dtTerm and mtvDesligTSV, and at
            ' most the rows for this one worker.
            objEstagiario.LoadFromSqlRepository(sql.ToString)
            Return objEstagiario

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns an INNER JOIN fragment to be appended to a query that already has CapacitacaoRH in
    ''' its FROM clause.
    ''' </summary>
    Public Function RetornarSQLJoinBuscaFuncionarioNoTempoPelaEmpresaRaiz(codigoEmpresa As Integer, Optional nomeCampoBuscaData As String = "", Optional dataReferencia As Date? = Nothing)
        Dim sql = New Text.StringBuilder
        ' With neither a column name nor a date, an empty string is returned, so the caller's
        ' query gets no join.
        If String.IsNullOrEmpty(nomeCampoBuscaData) AndAlso IsNothing(dataReferencia) Then
            Return String.Empty
        End If

        ' A column name takes precedence over the date. The date is only turned into a database
        ' literal when no column name is given.
        Dim nomeCampoData = If(String.IsNullOrEmpty(nomeCampoBuscaData), FormatarDataBD(dataReferencia, False), nomeCampoBuscaData)

        With sql
            .AppendLine("INNER JOIN (")
            ' EmpRaiz lists every payroll row of every company whose CGC_emp shares its first
            ' eight characters with company codigoEmpresa. Each row keeps the columns of the
            ' company matched by code.
            .AppendLine("				SELECT Empresas.Desc_emp, Empresas.codigo_emp, Empresas.CGC_emp, EmpFunc.DataFolha_CapEmp, EmpFunc.Obra_CapEmp, EmpFunc.NumCapRh_CapEmp")
            .AppendLine("				  FROM Empresas")
            .AppendLine("				INNER JOIN (")
            .AppendLine("								SELECT CapRhEmpresa.*, Empresas.CGC_emp FROM CapRhEmpresa ")
            .AppendLine("										  INNER JOIN Empresas ON ")
            .AppendLine("											CapRhEmpresa.Empresa_CapEmp = Empresas.codigo_emp")
            .AppendLine("											   )AS EmpFunc")
            .AppendLine("								ON SUBSTRING(EmpFunc.CGC_emp,1,8) = SUBSTRING(Empresas.CGC_emp,1,8)	")
            .AppendLine(String.Format("				WHERE Codigo_emp = {0}", codigoEmpresa))
            .AppendLine("            ) AS EmpRaiz")
            ' Picks the payroll month to join. If the worker's latest payroll month is before the
            ' reference month, that latest month is used; otherwise the reference month's first
            ' day is used. Example: latest 2023-12-01 with reference 2024-03-15 joins December.
            ' With a latest of 2024-05-01, it joins 2024-03-01, and a worker with no row for that
            ' month drops out of the inner join.
            .AppendLine("        ON EmpRaiz.DataFolha_CapEmp = CASE WHEN (SELECT MAX(DataFolha_CapEmp) AS DataFolha_CapEmp")
            .AppendLine("                                                       FROM CapRhEmpresa")
            .AppendLine(String.Format("                                                     WHERE NumCapRh_CapEmp = EmpRaiz.NumCapRh_CapEmp) < {0}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes(nomeCampoData, False)))
            .AppendLine("                                               THEN (SELECT MAX(DataFolha_CapEmp) AS DataFolha_CapEmp")
            .AppendLine("                                                       FROM CapRhEmpresa")
            .AppendLine("                                                      WHERE NumCapRh_CapEmp = EmpRaiz.NumCapRh_CapEmp)")
            .AppendLine(String.Format("                                         ELSE {0}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes(nomeCampoData, False)))
            .AppendLine("                                          END ")
            ' Correlates the chosen payroll row with the outer query's worker.
            .AppendLine("       AND EmpRaiz.NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH")

        End With

        Return sql.ToString

    End Function

    Public Function RetornarMatriculaNoTempo(capacitacao As Integer, mesReferencia As Date) As String
        Try

            Dim objCapacitacao As New CapacitacaoRH
            Dim objTransferencia As New CapRHTransferencia
            Dim lstCapRHTransferencia As New List(Of CapRHTransferenciaInfo)
            ' An unknown worker number returns Nothing rather than an empty string.
            objCapacitacao.LoadByPrimaryKey(capacitacao)

            If objCapacitacao.RowCount = 0 Then
                Return Nothing
            End If

            Dim matricula As String = objCapacitacao.GetColumn("MatFunc_CapRh")

            ' A Date compared with Nothing means the default date, which is treated as "no
            ' reference" and returns the current registration.
            If mesReferencia = Nothing Then
                Return matricula
            End If

            objTransferencia.LoadByNumCapRH(capacitacao, True, True)
            If objTransferencia.RowCount = 0 Then
                Return matricula
            End If

            lstCapRHTransferencia = objTransferencia.ToList(Of CapRHTransferenciaInfo)()
            ' A transfer stores the registration held before it. Newest first, the loop ends on the
            ' earliest transfer starting after mesReferencia, whose origin registration was valid
            ' at that date; with none, the current registration is kept.
            lstCapRHTransferencia.OrderByDescending(Function(i) i.DataInicio_CapRhTra).ToList().
                ForEach(
                Sub(transferencia)
                    ' Example: transfers on 2023-05-01 (origin A) and 2024-02-01 (origin B),
                    ' current C. A reference of 2023-01-01 ends on A, 2023-08-01 gives B, and
                    ' 2024-03-01 keeps C.
                    If transferencia.DataInicio_CapRhTra > mesReferencia Then
                        matricula = transferencia.MatriculaOrigem_CapRhTra
                    End If
                End Sub)

            Return matricula


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornarTipoAdmissaoNoTempo(capacitacao As Integer, mesReferencia As Date) As Integer
        Dim admissao As Integer

        Try

            Dim objTransferencia As New CapRHTransferencia
            Dim objCapRHContratoTrabalho As New CapRHContratoTrabalho
            Dim lstCapRHTransferencia As New List(Of CapRHTransferenciaInfo)

            ' The contract row is loaded by the same worker number that is passed in as
            ' capacitacao.
            objCapRHContratoTrabalho.LoadByPrimaryKey(capacitacao)
            ' A missing contract or an empty admission type returns 0 before any transfer is
            ' consulted, even when a reference date is given.
            If objCapRHContratoTrabalho.RowCount = 0 Then Return 0
            If objCapRHContratoTrabalho.IsColumnNull("tpAdmissao_CapRhCT") Then Return 0
            admissao = objCapRHContratoTrabalho.GetColumn("tpAdmissao_CapRhCT")

            If mesReferencia = Nothing Then
                Return admissao
            End If

            objTransferencia.LoadByNumCapRH(capacitacao, True, True)
            If objTransferencia.RowCount = 0 Then
                Return admissao
            End If

            lstCapRHTransferencia = objTransferencia.ToList(Of CapRHTransferenciaInfo)()

            ' Same rule as the registration lookup: the origin admission type of the earliest
            ' transfer starting after mesReferencia is kept.
            lstCapRHTransferencia.OrderByDescending(Function(i) i.DataInicio_CapRhTra).ToList().
                ForEach(
                Sub(transferencia)
                    If transferencia.DataInicio_CapRhTra > mesReferencia Then
                        admissao = transferencia.TipoAdmOrigem_CapRhTra
                    End If
                End Sub)

            Return admissao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub GravarEvidencia(oEvidenciaInfo As EvidenciaInfo, strUsrLogado As String)
        Try

            ' Date and user are stamped before the existence check, so both the update and the
            ' insert paths record them.
            oEvidenciaInfo.DataAlt_Ev = Date.Now
            oEvidenciaInfo.UsrAlt_Ev = strUsrLogado
            ' An evidence row is identified by the worker number together with the capacitation
            ' type. If that pair exists, it is altered; otherwise a new row is inserted.
            If Me.ExisteEvidencia(oEvidenciaInfo.NumCapRH_Ev, oEvidenciaInfo.NumTipCapaci_Ev) Then
                Me.AlterarEvidencia(oEvidenciaInfo)
            Else
                Me.InserirEvidencia(oEvidenciaInfo)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Function GravaCapRHEstagiario(oCapRHEstagiarioInfo As CapRHEstagiarioInfo, strUsrLogado As String) As ResultadoExecucao
        Try
            oCapRHEstagiarioInfo.DataAlt_CapRhEst = Date.Now
            oCapRHEstagiarioInfo.UsrAlt_CapRhEst = strUsrLogado

            If oCapRHEstagiarioInfo.IsColumnNull(oCapRHEstagiarioInfo.ColumnNames.AreaAtuacao_CapRhEst) Then
                oCapRHEstagiarioInfo.SetColumnNull(oCapRHEstagiarioInfo.ColumnNames.AreaAtuacao_CapRhEst)
            End If
            If oCapRHEstagiarioInfo.IsColumnNull(oCapRHEstagiarioInfo.ColumnNames.NrApol_CapRhEst) Then
                oCapRHEstagiarioInfo.SetColumnNull(oCapRHEstagiarioInfo.ColumnNames.NrApol_CapRhEst)
            End If

            Dim ue As New ResultadoExecucao
            ' Sucesso only turns True after the write. Any failure is rethrown rather than
            ' returned, so a result that reaches the caller always reports success.
            ue.Sucesso = False

            Using oCapRHEstagiario As New CapRHEstagiario
                ' Existence is decided by the intern row's own key, Num_CapRhEst. An existing key
                ' is altered, and anything else is inserted with that key.
                oCapRHEstagiario.LoadByPrimaryKey(oCapRHEstagiarioInfo.Num_CapRhEst)
                If oCapRHEstagiario.RowCount > 0 Then
                    oCapRHEstagiario.Alter(oCapRHEstagiarioInfo)
                Else
                    oCapRHEstagiario.Insert(oCapRHEstagiarioInfo)
                End If
            End Using

            ue.Sucesso = True

            Return ue

        Catch ex As System.Exception
            Throw
        End Try
    End Function

    Public Function GravarCapacitacao(oCapacitacaoInfo As CapacitacaoRHInfo, Optional ByVal blnNovaCapacitacao As Boolean = False) As Integer
        Try

            oCapacitacaoInfo.DataAlt_CapRh = Date.Now()
            ' A new worker gets the highest existing number plus one before the insert. On alter,
            ' the number supplied by the caller is kept, and either way it is what the method
            ' returns.
            If blnNovaCapacitacao Then
                oCapacitacaoInfo.Num_CapRH = Me.MaxNumCap() + 1
                Me.InserirCapacitacao(oCapacitacaoInfo)
            Else
                Me.AlterarCapacitacao(oCapacitacaoInfo)
            End If

            Return oCapacitacaoInfo.Num_CapRH

        Catch ex As System.Exception
            Throw
        End Try
    End Function

    Private Sub InserirEvidencia(oEvidenciaInfo As EvidenciaInfo)
        Try
            Dim oEvidencia As New Evidencia
            oEvidencia.Insert(oEvidenciaInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub InserirCapacitacao(oCapacitacao As CapacitacaoRHInfo)
        Try
            Dim objCapacitacao As New CapacitacaoRH
            objCapacitacao.Insert(oCapacitacao)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Sub InserirSalarioFunc(oSalario As SalarioFuncInfo)
        Try

            ' The salary number is always reassigned per person (CodPes_SalF), so any Num_SalF
            ' already set on oSalario is overwritten.
            oSalario.Num_SalF = Me.RetornarProximoNumSalarioPessoa(oSalario.CodPes_SalF)

            Dim objSalarioFunc As New SalarioFunc()
            objSalarioFunc.Insert(oSalario)
        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    Private Sub AlterarEvidencia(oEvidenciaInfo As EvidenciaInfo)
        Try
            Dim oEvidencia As New Evidencia
            oEvidencia.Alter(oEvidenciaInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarCapacitacao(oCapacitacao As CapacitacaoRHInfo)
        Try
            Using objCapacitacao As New CapacitacaoRH
                objCapacitacao.Alter(oCapacitacao)
            End Using
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarSalarioFunc(oSalario As SalarioFuncInfo)
        Try
            Using objSalarioFunc As New SalarioFunc
                objSalarioFunc.Alter(oSalario)
            End Using
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarIndicativoCalculoCapacitacaoRh(numCapRh As Integer, indicativoCalculo As Integer)
        Try
            Dim objCapacitacaoRh = New CapacitacaoRH
            ' Both values are integers concatenated into the statement. Only the single worker row
            ' Num_CapRH is updated.
            Dim sql = String.Concat("UPDATE CapacitacaoRH SET IndicaCalculoIRRF_CapRh = ", indicativoCalculo, " WHERE Num_CapRH = ", numCapRh)
            objCapacitacaoRh.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarValorAdiantamentoDecimoTerceiroCapacitacaoRh(numCapRh As Integer, valDecTercAc As Double)

        Try

            Dim objCapacitacaoRh = New CapacitacaoRH
            ' InvariantCulture forces a dot as the decimal separator. 1234.5 is written as
            ' "1234.5", not "1234,5", which would split into two SQL values under a comma-decimal
            ' culture.
            Dim sql = String.Concat("UPDATE CapacitacaoRH SET ValDecTercAc_CapRh = ", valDecTercAc.ToString(Globalization.CultureInfo.InvariantCulture), " WHERE Num_CapRH = ", numCapRh)
            objCapacitacaoRh.ExecuteSql(sql)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    Public Function ValidaInicioVigencia(dtInicioVigencia As Date, intNumCapRH As Integer, Optional blnAltCargo As Boolean = False) As ResultadoExecucao
        Try
            Dim Mensagens As New ResultadoExecucao
            Dim objHistCar As New HistCargos
            Mensagens.Sucesso = True

            With objHistCar

                'Retorna a data de inicio de vigência mais recente do funcionário
                .Query.AddResultColumn("DataInicio_HCar")
                ' An open history row (DataFim_HCar null) is the worker's current validity period,
                ' and its start date is the one compared below.
                .Where.NumCapRH_HCar.Value = intNumCapRH
                .Where.DataFim_HCar.Operator = WhereParameter.Operand.IsNull
                .Query.Load()


                ' With no open period, any date is accepted and reported with the "Alterou"
                ' message.
                If .DefaultView.RecordCount > 0 Then
                    'se o novos inicio de vigencia for diferetente da data de inicio de vigencia mais recente do funcionarios
                    'emitido a critica:
                    If dtInicioVigencia <> .DefaultView.Fields("DataInicio_HCar").Value Then
                        'a data de inicio de vigência não pode ser menor que data de início da vigência anterior
                        If dtInicioVigencia < .DefaultView.Fields("DataInicio_HCar").Value Then
                            ' Day and month are zero-padded by hand, so 5 March 2024 prints as
                            ' "05/03/2024". The previous date is shown using the default
                            ' date-to-string conversion.
                            Mensagens.AddMensagem("A data de início de vigência (" & IIf(dtInicioVigencia.Day > 9, "", "0") & dtInicioVigencia.Day & "/" & IIf(dtInicioVigencia.Month > 9, "", "0") & dtInicioVigencia.Month & "/" & dtInicioVigencia.Year & ") não pode ser menor" & vbCrLf & " que a data de início da vigência anterior (" & .DefaultView.Fields("DataInicio_HCar").Value & ").")
                            Mensagens.Sucesso = False
                        Else
                            Mensagens.AddMensagem("Alterou")
                            Mensagens.Sucesso = True
                        End If

                    Else
                        ' An equal date only fails when a job change is being recorded. Otherwise
                        ' Sucesso stays True and no message is added.
                        If blnAltCargo = True Then
                            Mensagens.AddMensagem("A data de início de vigência (" & IIf(dtInicioVigencia.Day > 9, "", "0") & dtInicioVigencia.Day & "/" & IIf(dtInicioVigencia.Month > 9, "", "0") & dtInicioVigencia.Month & "/" & dtInicioVigencia.Year & ") não pode ser igual" & vbCrLf & " a data de início da vigência anterior (" & .DefaultView.Fields("DataInicio_HCar").Value & ").")
                            Mensagens.Sucesso = False
                        End If


                    End If

                Else
                    Mensagens.AddMensagem("Alterou")
                    Mensagens.Sucesso = True

                End If


            End With

            Return Mensagens


        Catch ex As System.Exception
            Throw
        End Try
    End Function


End Class
