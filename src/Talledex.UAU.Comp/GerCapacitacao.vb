' Reads capacitation (CapacitacaoRH) records and related employee, internship, training and
' evidence data from the database. There are two query styles. Entity objects from the DAL have
' their Where, Query and Joins filled in and are then run with Load("AND"), and the filled object
' is returned. Other methods build raw SQL in a StringBuilder, which is either run through
' LoadSqlRecordset or returned as text for the caller to execute (QueryFuncionario). The methods
' do not depend on each other's state, and each Try block only rethrows the exception unchanged.
' Several methods take a flag that, when False, produces an always-false condition, giving an
' empty result that still has the expected columns.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
<Microsoft.VisualBasic.ComClass()>
Partial Public Class GerCapacitacao

    ''' <summary>
    ''' 12/30/1899 is the OLE Automation zero date, which classic VB code uses as the "empty"
    ''' DateTime value.
    ''' </summary>
    Dim vbDtMinDate As DateTime = #12/30/1899#
    Dim ListSalarioFuncionario As List(Of SalarioFuncionarioDTO)

    ''' <summary>
    ''' Maps a grid column name to the name of the enum that describes its values. For example,
    ''' "TipoTrans_CapRhTra" gives "EnTipoTransferencia". Any unmapped name gives String.Empty, so
    ''' callers can test for empty to mean "no enum".
    ''' </summary>
    Public Function RetornarNomeEnumColuna(ByVal nomeColuna As String)

        Select Case nomeColuna

            Case "TpAdmissao_CapRhCT"
                Return "EnTipoAdmissao"
            Case "IndicaCalculoIRRF_CapRh"
                Return "EnTipoDescontoIRRF"
            Case "TipoTrans_CapRhTra"
                Return "EnTipoTransferencia"
            Case Else
                Return String.Empty

        End Select

    End Function

    ''' <summary>
    ''' The codes are returned as one comma-and-space separated string rather than a list, so a
    ''' caller that needs individual codes has to split and trim it.
    ''' </summary>
    Public ReadOnly Property CategoriaESocial_TSVE As String
        Get
            Return "201, 202, 305, 308, 401, 410, 701, 711, 712, 721, 722, 723, 731, 734, 738, 741, 751, 761, 771, 781, 901, 902, 903, 904, 905"
        End Get
    End Property

    ''' <summary>
    ''' When numcaprh is zero or negative, no Where value is set and Load runs without a key filter,
    ''' so the object is loaded with every CapacitacaoRH row instead of none.
    ''' </summary>
    Public Function ConsultarCapacitacaoRHPelaChave(ByVal numcaprh As Integer) As CapacitacaoRH
        Try
            Dim obj As New CapacitacaoRH
            With obj
                If numcaprh > 0 Then
                    .Where.Num_CapRH.Value = numcaprh
                End If

                .Query.Load("AND")
            End With
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' numCapRh is a comma-separated list of keys, such as "10,11,12", and is used with the In
    ''' operator. An empty string skips the filter and loads all rows.
    ''' </summary>
    Public Function ConsultarCapacitacaoRHPelaChave_Varios(ByVal numCapRh As String) As CapacitacaoRH
        Try
            Dim obj As New CapacitacaoRH
            With obj
                If numCapRh <> "" Then
                    ' The operator has to be switched to In before the value is assigned; with the
                    ' default operator, a string like "10,11" would be compared as a single value.
                    .Where.Num_CapRH.Operator = WhereParameter.Operand.In
                    .Where.Num_CapRH.Value = numCapRh
                End If

                .Query.Load("AND")
            End With
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text and does not execute it. The result is at most one row describing the
    ''' employee of one capacitation, taken from one payroll month of the company/site link.
    ''' </summary>
    Public Function QueryFuncionario(numeroCapacitacao As Integer,
                                     Optional mesReferencia As DateTime? = Nothing) As String
        Dim query As New System.Text.StringBuilder

        With query
            .AppendLine(" ")
            ' TOP 1 together with the final ORDER BY MesFolha DESC picks the most recent payroll
            ' month when no month is given. When several rows share a month, which one comes back
            ' is not determined.
            .AppendLine("SELECT TOP 1 * FROM ( ")
            .AppendLine("		SELECT CapacitacaoRH.Num_CapRH			AS NumeroCapacitacao,  ")
            .AppendLine("			   Pessoas.cod_pes					AS CodigoPessoa,  ")
            .AppendLine("			   Pessoas.nome_pes					AS NomeFuncionario,  ")
            .AppendLine("			   Pessoas.cpf_pes					AS CpfFuncionario,  ")
            .AppendLine("			   CapacitacaoRH.MatFunc_CapRh		AS Matricula,  ")
            .AppendLine("			   CapacitacaoRH.CodCTrab_CapRH		AS Categoria,  ")
            .AppendLine("			   DeParaESocial.CodESocial_dpes	AS CategoriaESocial,  ")
            .AppendLine("			   Empresas.Codigo_emp				AS CodigoEmpresa,  ")
            .AppendLine("			   Empresas.Desc_emp				AS NomeEmpresa,  ")
            .AppendLine("			   CapacitacaoRH.dtAdimissao_CapRH	AS DataAdmissao,  ")
            .AppendLine("			   Pessoas.dtnasc_pes				AS DataNascimento, ")
            .AppendLine("			   Obras.cod_obr					AS CodigoObra, ")
            .AppendLine("			   Obras.descr_obr					AS DescricaoObra, ")
            .AppendLine("			   CapRhEmpresa.DataFolha_CapEmp	AS MesFolha, ")
            .AppendLine("			   Estagiario_CapRH	                AS Estagiario, ")
            .AppendLine("			   MatriculaTSVE_CapRhCT	        AS EnviaMatriculaTSVE ")
            .AppendLine("		FROM   CapacitacaoRH  ")
            .AppendLine("			   INNER JOIN ( ")
            ' The company/site rows come from SQL built by
            ' RetornarConsultaCapRHEmpresaGeracaoEvento and embedded as a derived table. The join
            ' below depends on that text exposing NumCapRh_CapEmp, Empresa_CapEmp, Obra_CapEmp and
            ' DataFolha_CapEmp.
            .AppendLine(String.Format("{0}", New GerCapacitacao().RetornarConsultaCapRHEmpresaGeracaoEvento(
                                      True, True, True, False)))
            .AppendLine("			   ) AS CapRhEmpresa ")
            .AppendLine("			   ON  NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH ")
            .AppendLine("			   INNER JOIN Pessoas				ON  cod_pes = CapacitacaoRH.CodPes_CapRH  ")
            .AppendLine("			   INNER JOIN Empresas				ON  Empresa_CapEmp = Empresas.Codigo_emp ")
            .AppendLine("			   INNER JOIN Obras					ON  Obra_CapEmp = Obras.cod_obr ")
            .AppendLine("			   INNER JOIN CapRHContratoTrabalho	ON  CapacitacaoRH.Num_CapRH = CapRHContratoTrabalho.NumCapRH_CapRhCT ")

            ' This is a LEFT JOIN with the Tipo_dpes filter inside the ON clause, so a category
            ' with no eSocial mapping still returns the employee row with a NULL CategoriaESocial.
            ' Moving the Tipo_dpes test into WHERE would drop such rows.
            .AppendLine(String.Format("			   LEFT JOIN  DeParaESocial			ON  CodCTrab_CapRH = CodUAU_dpes  AND Tipo_dpes = {0}  ", New EnumCodigoReferencia().CategoriaTrabalhador.Codigo))

            .AppendLine(String.Format("		WHERE  Num_CapRH = {0}  ", numeroCapacitacao))
            .AppendLine(") AS TabFunc ")

            ' A Nothing or DateTime.MinValue month means "latest month". Any other date is first
            ' moved to the first day of its month, so a date falling mid-month still matches
            ' MesFolha, which is compared as a month start.
            If Not IsNothing(mesReferencia) AndAlso mesReferencia <> DateTime.MinValue Then
                .AppendLine(String.Format("WHERE TabFunc.MesFolha = {0} ",
                                          FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes,
                                                                             mesReferencia.Value), False)))
            End If

            .AppendLine("ORDER BY TabFunc.MesFolha DESC ")

        End With

        Return query.ToString

    End Function

    ''' <summary>
    ''' Each argument adds its filter only when it is meaningful: a key or company of 0 or less, or
    ''' an empty site code, leaves that column unfiltered. As a result, calling with (0, 0, "")
    ''' loads every row.
    ''' </summary>
    Public Function ConsultarCapacitacaoRHPelaEmpObra(ByVal numcaprh As Integer, ByVal codEmpresa As Integer, ByVal codObra As String, Optional ByVal desconsideraDemitidos As Boolean = False) As CapacitacaoRH
        Try
            Dim obj As New CapacitacaoRH
            With obj
                If numcaprh > 0 Then
                    .Where.Num_CapRH.Value = numcaprh
                End If
                If codEmpresa > 0 Then
                    .Where.Empresa_CapRH.Value = codEmpresa
                End If
                If Not String.IsNullOrEmpty(codObra) Then
                    .Where.Obra_CapRH.Value = codObra
                End If
                ' With the flag set, rows whose CodSitF_CapRH equals 1 are excluded through a
                ' "different from" comparison. Rows with other status codes are kept.
                If desconsideraDemitidos Then
                    .Where.CodSitF_CapRH.Operator = WhereParameter.Operand.Different
                    .Where.CodSitF_CapRH.Value = 1
                End If
                .Query.Load("AND")
            End With
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' situacao selects the dismissal-date filter and status selects the person's active flag. When
    ''' retornarDadosConsulta is False, the query returns the entity's structure with no rows.
    ''' </summary>
    Public Function ConsultarCapacitacoesFuncionarios(ByVal situacao As Integer, ByVal status As Integer, Optional ByVal retornarDadosConsulta As Boolean = True) As CapacitacaoRH
        Try
            Dim objRh As New CapacitacaoRH
            Dim objPessoas As New Pessoas
            Dim objPesSGQ As New PesSGQ

            With objRh

                If retornarDadosConsulta Then

                    .Query.AddResultColumn("CodCargo_CapRh")
                    .Query.AddResultColumn("Num_CapRH")
                    .Query.AddResultColumn("Cod_pes")
                    .Query.AddResultColumn("Nome_pes")
                    .Query.AddResultColumn("DtAdimissao_CapRH")
                    .Query.AddResultColumn("DtDemissao_CapRH")
                    .Query.AddResultColumn("MotivoDemi_CapRH")
                    .Query.AddResultColumn("Curr_CapRH")
                    .Query.AddResultColumn("Descr_cad")
                    ' Atributos_cad is a constant empty column that is filled in later. Because it
                    ' is a literal, it is left out of the GROUP BY below.
                    .Query.AddResultColumn("''", "Atributos_cad")
                    .Query.AddResultColumn("Anexos_CapRH")
                    .Query.AddResultColumn("Funcionario_CapRH")
                    .Query.AddResultColumn("DataAlt_CapRh")
                    .Query.AddResultColumn("UsrAlt_CapRh")
                    .Query.AddResultColumn("AtInat_pes")

                    .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                    .Joins("Pessoas").CodPes_CapRH.JoinColumn = "Cod_pes"

                    ' PesSGQ is joined to the Pessoas join on Cod_pes = CodPessoas_pes. The
                    ' Funcionario_Pes = 1 condition added below is applied in WHERE, so only
                    ' persons with a PesSGQ row flagged 1 remain.
                    .Joins.Add("PesSGQ", JoinParameter.enumJoinType.Left)
                    .Joins("PesSGQ").AddJoinCondition(
                        .Joins("Pessoas"), _Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "CodPessoas_pes"

                    ' The RIGHT join to Cargos links CodCargo_CapRh to Cod_cad.
                    .Joins.Add("Cargos", JoinParameter.enumJoinType.Right)

                    .Joins("Cargos").CodCargo_CapRh.JoinColumn = "Cod_cad"

                    objPesSGQ.Where.Funcionario_Pes.Value = 1
                    .Query.AddWhereParemeter(objPesSGQ.Where.Funcionario_Pes)

                    Select Case situacao

                        Case enumSituacaoFunc.todos

                        Case enumSituacaoFunc.Demitido

                            .Where.DtDemissao_CapRH.Operator = WhereParameter.Operand.NotNullable
                            .Query.AddWhereParemeter(.Where.DtDemissao_CapRH)
                        Case Else

                            .Where.DtDemissao_CapRH.Operator = WhereParameter.Operand.IsNull
                            .Query.AddWhereParemeter(.Where.DtDemissao_CapRH)

                    End Select


                    If status <> enumSituacaoFunc.todos Then
                        objPessoas.Where.AtInat_pes.Value = status
                        .Query.AddWhereParemeter(objPessoas.Where.AtInat_pes)
                    End If

                    ' The GROUP BY lists every selected column except the literal, so it only
                    ' collapses identical rows, such as duplicates produced by the joins, and
                    ' works as a DISTINCT.
                    .Query.AddGroupBy("CodCargo_CapRh")
                    .Query.AddGroupBy("Num_CapRH")
                    .Query.AddGroupBy("Cod_pes")
                    .Query.AddGroupBy("Nome_pes")
                    .Query.AddGroupBy("DtAdimissao_CapRH")
                    .Query.AddGroupBy("DtDemissao_CapRH")
                    .Query.AddGroupBy("MotivoDemi_CapRH")
                    .Query.AddGroupBy("Curr_CapRH")
                    .Query.AddGroupBy("Descr_cad")

                    .Query.AddGroupBy("Anexos_CapRH")
                    .Query.AddGroupBy("Funcionario_CapRH")
                    .Query.AddGroupBy("DataAlt_CapRh")
                    .Query.AddGroupBy("UsrAlt_CapRh")
                    .Query.AddGroupBy("AtInat_pes")

                    .Query.AddOrderBy("Cod_pes", WhereParameter.Dir.ASC)

                Else
                    ' This adds the condition 1 = 2, which is never true, so Load returns the
                    ' structure with no rows.
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "1", SqlDbType.Int, WhereParameter.Operand.Equal,
                                             2)
                End If

                .Query.Load("AND")

            End With

            Return objRh

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The left join matches InstEnsino_CapRhEst to Cod_pes, so Nome_pes is the name of the
    ''' teaching institution registered as a person. It is NULL when the institution is missing or
    ''' has no match.
    ''' </summary>
    Public Function ConsultarCapRHEstagiario(ByVal numCapRH As Integer) As CapRHEstagiario
        Try

            Dim objCapRhEstagiario As New CapRHEstagiario
            With objCapRhEstagiario
                .Query.AddResultColumn("Num_CapRhEst")
                .Query.AddResultColumn("NatEstagio_CapRhEst")
                .Query.AddResultColumn("NivEstagio_CapRhEst")
                .Query.AddResultColumn("AreaAtuacao_CapRhEst")
                .Query.AddResultColumn("NrApol_CapRhEst")
                .Query.AddResultColumn("DtPrevTerm_CapRhEst")
                .Query.AddResultColumn("InstEnsino_CapRhEst")
                .Query.AddResultColumn("DataAlt_CapRhEst")
                .Query.AddResultColumn("UsrAlt_CapRhEst")
                .Query.AddResultColumn("Nome_pes")

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").InstEnsino_CapRhEst.JoinColumn = "Cod_pes"

                .Where.Num_CapRhEst.Value = numCapRH
                .Query.Load("AND")

            End With

            Return objCapRhEstagiario
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the training types that concern one capacitation together with any recorded evidence.
    ''' When retornar is False, it returns an empty TipoCapacitacao recordset.
    ''' </summary>
    Public Function ConsultarCapacitacoesEvidencias(ByVal numCapRH As Integer, Optional ByVal retornar As Boolean = True) As UAUrecordset
        Try
            Dim obj As New TipoCapacitacao
            Dim str As New Text.StringBuilder
            If retornar Then
                str.Append("SELECT DISTINCT * ")
                str.Append("FROM (")
                ' First branch: training types that already have an evidence for this
                ' capacitation. The WHERE on Evidencia.NumCapRH_Ev removes types without evidence
                ' even though the join is a LEFT JOIN. DISTINCT is needed because the
                ' CapacitacaoEnvolvida join can repeat a type once per cargo.
                str.Append("     (SELECT DISTINCT Num_TipCapaci,Descri_TipCapaci,Evidencia_Ev,UsrAlt_Ev,DataAlt_Ev")
                str.Append("                 FROM TipoCapacitacao")
                str.Append("            LEFT JOIN CapacitacaoEnvolvida ON CapacitacaoEnvolvida.NumTipCapaci_CapaciEnv = TipoCapacitacao.Num_TipCapaci")
                str.Append("            LEFT JOIN Evidencia ON TipoCapacitacao.Num_TipCapaci = Evidencia.NumTipCapaci_Ev")
                str.Append(String.Format("                WHERE Evidencia.NumCapRH_Ev = {0})", numCapRH))
                ' UNION removes rows that both branches return, so a type that is required and
                ' also has evidence is listed once.
                str.Append("     UNION")
                ' Second branch: training types required by the employee's cargo through
                ' CapacitacaoEnvolvida. Evidence is left-joined on both the capacitation and the
                ' type, so a required type with no evidence still appears with NULL evidence
                ' columns.
                str.Append("              (SELECT Num_TipCapaci,Descri_TipCapaci,Evidencia_Ev,UsrAlt_Ev,DataAlt_Ev")
                str.Append("                 FROM CapacitacaoRH")
                str.Append("           INNER JOIN Cargos ON  Cod_Cad = CapacitacaoRH.CodCargo_CapRH")
                str.Append("           INNER JOIN CapacitacaoEnvolvida ON  CapacitacaoEnvolvida.CodCargo_CapaciEnv = Cargos.Cod_Cad")
                str.Append("           INNER JOIN TipoCapacitacao ON  TipoCapacitacao.Num_TipCapaci = CapacitacaoEnvolvida.NumTipCapaci_CapaciEnv")
                str.Append("            LEFT JOIN Evidencia ON  Evidencia.NumCapRH_Ev = CapacitacaoRH.Num_CapRH")
                str.Append("                  AND Evidencia.NumTipCapaci_Ev = TipoCapacitacao.Num_TipCapaci")
                str.Append(String.Format("               WHERE Num_CapRH = {0})", numCapRH))
                str.Append("     ) AS Tab ")
                str.Append("ORDER BY Num_TipCapaci")
            Else
                str.Append("SELECT * FROM TipoCapacitacao WHERE 1=2")
            End If
            Return obj.LoadSqlRecordset(str.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the trainings a person took part in and the trainings they taught, each labelled in
    ''' the Status column. When retornar is False, it returns an empty TipoTreinamento recordset.
    ''' </summary>
    Public Function ConsultarTreinamentosFuncionario(codPes As Integer,
                                                     Optional ByVal retornar As Boolean = True) _
                                                     As UAUrecordset
        Try

            Dim str As New System.Text.StringBuilder
            Dim objTipoTreinamento As New TipoTreinamento

            If retornar Then

                str.Append("SELECT * FROM ( ")
                ' Participant branch: the person must appear in EnvolvidosTreinamento with
                ' Obs_treina = '1'. The INNER JOIN to InstrutorTreinamento drops trainings that
                ' have no instructor, and a training with two instructors produces two rows.
                str.Append("(        SELECT SolicitarTreinamento.Num_SolTre, RegistroTreinamento.emp_RegTre, Anexos_SolTre, Descri_TipTre, CargaHor_InstTr, ")
                str.Append(String.Format("                DtInicio_RegTre, DtFim_RegTre, Local_SolTre, Assunto_SolTre, nome_pes, '{0}' AS Status ", "2 - Participante"))
                str.Append("           FROM SolicitarTreinamento ")
                str.Append("      LEFT JOIN TipoTreinamento")
                str.Append("             ON TipoTreinamento.Num_TipTre = SolicitarTreinamento.NumTipTre_SolTre ")
                str.Append("     INNER JOIN RegistroTreinamento")
                str.Append("             ON SolicitarTreinamento.Num_SolTre = RegistroTreinamento.NumSol_RegTre ")
                str.Append("            AND SolicitarTreinamento.emp_SolTre = RegistroTreinamento.emp_RegTre ")
                str.Append("     INNER JOIN InstrutorTreinamento")
                str.Append("             ON InstrutorTreinamento.Emp_InstTr  = RegistroTreinamento.emp_RegTre ")
                str.Append("            AND InstrutorTreinamento.NumSol_InstTr = RegistroTreinamento.NumSol_RegTre ")
                str.Append("LEFT OUTER JOIN EnvolvidosTreinamento")
                str.Append("             ON SolicitarTreinamento.Num_SolTre = EnvolvidosTreinamento.Numero_Treina ")
                str.Append("            AND SolicitarTreinamento.emp_SolTre = EnvolvidosTreinamento.emp_Treina ")
                str.Append("      LEFT JOIN Pessoas")
                str.Append("             ON Pessoas.cod_pes  = InstrutorTreinamento.CodPes_InstTr ")
                ' In both branches nome_pes comes from the instructor join, so it is the
                ' instructor's name and not the name of codPes.
                str.Append(String.Format("         WHERE EnvolvidosTreinamento.CodigoPes_Treina = {0}", codPes))
                str.Append(String.Format("           AND EnvolvidosTreinamento.Obs_treina = '{0}') ", "1"))
                str.Append(" UNION ")
                str.Append("(        SELECT SolicitarTreinamento.Num_SolTre, RegistroTreinamento.emp_RegTre, Anexos_SolTre, Descri_TipTre, CargaHor_InstTr, ")
                ' Instructor branch: selects trainings where codPes is the instructor. The Status
                ' literal differs between the branches, so UNION keeps both rows when the same
                ' person is a participant and an instructor of one training.
                str.Append(String.Format("               DtInicio_RegTre, DtFim_RegTre, Local_SolTre, Assunto_SolTre, nome_pes, '{0}' AS Status ", "1 - Instrutor"))
                str.Append("           FROM SolicitarTreinamento ")
                str.Append("      LEFT JOIN TipoTreinamento")
                str.Append("             ON TipoTreinamento.Num_TipTre = SolicitarTreinamento.NumTipTre_SolTre ")
                str.Append("     INNER JOIN RegistroTreinamento")
                str.Append("             ON SolicitarTreinamento.Num_SolTre = RegistroTreinamento.NumSol_RegTre ")
                str.Append("            AND SolicitarTreinamento.emp_SolTre = RegistroTreinamento.emp_RegTre ")
                str.Append("     INNER JOIN InstrutorTreinamento")
                str.Append("             ON InstrutorTreinamento.Emp_InstTr  = RegistroTreinamento.emp_RegTre ")
                str.Append("            AND InstrutorTreinamento.NumSol_InstTr = RegistroTreinamento.NumSol_RegTre ")
                str.Append("      LEFT JOIN Pessoas")
                str.Append("             ON Pessoas.cod_pes  = InstrutorTreinamento.CodPes_InstTr ")
                str.Append(String.Format("          WHERE InstrutorTreinamento.CodPes_InstTr = {0})", codPes))
                str.Append(") as Tab")
            Else
                str.Append("SELECT * FROM TipoTreinamento WHERE 1=2")
            End If

            Return objTipoTreinamento.LoadSqlRecordset(str.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when at least one Evidencia row exists for the given capacitation and training
    ''' type. Only the two key columns are selected, which is enough for the RowCount test.
    ''' </summary>
    Private Function ExisteEvidencia(intNumCapRH As Integer, intNumTipCapaci As Integer) As Boolean
        Try
            Dim objEv As New Evidencia

            With objEv
                .Query.AddResultColumn("NumCapRH_Ev")
                .Query.AddResultColumn("NumTipCapaci_Ev")

                .Where.NumCapRH_Ev.Value = intNumCapRH
                .Query.AddWhereParemeter(.Where.NumCapRH_Ev)

                .Where.NumTipCapaci_Ev.Value = intNumTipCapaci
                .Query.AddWhereParemeter(.Where.NumTipCapaci_Ev)

                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
