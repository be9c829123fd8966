' Reads and checks HR records for one employee registration ("capacitação"): whether a labour
' contract has ended before a payroll date, the employee's transfer history, a SQL text for an
' employee integration export, and the registration row itself. Most lookups fill a
' CapRHTransferencia or CapacitacaoRH entity by setting its Query, Where and Joins members and
' then calling Query.Load("AND"). ConsultaUltimaTransferenciaCagedRais instead runs hand-written
' SQL through loadDefaultView, and ConsultarFuncionariosIntegracao only returns SQL text for the
' caller to run. RetornaUltimaTransferenciaEsocialCagedRais chains two lookups, trying the eSocial
' query first and the CAGED/RAIS query only when the first finds no rows. Each method rethrows any
' exception unchanged.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerCapacitacao
    '''<summary>
    '''Valida se há contrato de trabalho com período vigente na data da folha folha
    '''</summary>
    '''<param name="numCapRh">Número da capacitação</param>
    '''<param name="dataFolha">Data da folha de pagamento a ser validada</param>
    '''<param name="origemCalculo">Origem utilizada no cálculo (Adiantamento de Salário, Pagamento de Salário e Cálculo de Especies")</param>
    Public Function ValidaTerminoContratoTrabalho(numCapRh As Integer, dataFolha As Date, origemCalculo As String) As ResultadoExecucao
        ' The result starts as a success with no messages and switches to failure only when the
        ' contract end date blocks the calculation.
        Dim resultado As New ResultadoExecucao()
        Dim InfoCapRhContrato As New CapRHContratoTrabalhoInfo
        Try

            ' The contract row comes from ConsultarCapRhContratoTrabalhoPorCodigo and replaces the
            ' empty instance created above, so the check below always reads that row.
            InfoCapRhContrato = ConsultarCapRhContratoTrabalhoPorCodigo(numCapRh).GetInfoData

            resultado.Sucesso = True
            resultado.LimparMensagem()

            ' A null end date means an open-ended contract, so the check passes. Because the test
            ' is >=, a payroll date equal to the end date also fails; for example, an end date on
            ' the 20th blocks a payroll dated the 20th and every later date, while the 19th
            ' passes.
            If Not InfoCapRhContrato.IsColumnNull(InfoCapRhContrato.ColumnNames.DtTerminoContrato_CapRhCT) AndAlso dataFolha >= InfoCapRhContrato.DtTerminoContrato_CapRhCT Then
                resultado.Sucesso = False
                ' origemCalculo is inserted into the message as given. The text ends in ": " and
                ' names no employee.
                resultado.AddMensagem("Não é permitido calcular " & origemCalculo & " no mês ou posterior a data de término do contrato de trabalho para os funcionário(s): ")
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the transfer rows for one registration, with the names of the origin and destination
    ''' companies and works added through joins. A specific sequence can be requested, or every
    ''' sequence loaded.
    ''' </summary>
    Public Function ConsultaCapTransferenciasPorCodigo(numCap As String, Optional numSequencia As Int32 = Nothing) As CapRHTransferencia
        Try
            Dim objInfo As New CapRHTransferencia
            With objInfo
                .Query.AddResultColumn(.ColumnNames.NumCapRH_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.NumSeq_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.EmpOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ObraOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.EmpDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ObraDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoTrans_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataInicio_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoAdmOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoAdmDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataTermino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.Observacao_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.UsrAlt_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataAlt_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.MatriculaOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ESocial_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.MotivoDeslig_CapRhTra)

                ' The expressions refer to the join aliases declared below (EmpOrigem, EmpDestino,
                ' ObraOrigem, ObraDestino), so an alias renamed in one place must be renamed in
                ' the other.
                .Query.AddResultExpression("EmpOrigem.Desc_emp", "Desc_EmpOri")
                .Query.AddResultExpression("EmpDestino.Desc_emp", "Desc_EmpDes")
                .Query.AddResultExpression("ObraOrigem.descr_obr", "Desc_obraOrig")
                .Query.AddResultExpression("ObraDestino.descr_obr", "Desc_obraDes")

                ' Empresas is joined twice under different aliases, once for the origin company
                ' and once for the destination company. Left joins keep a transfer row even when
                ' the matching company or work is missing, which leaves its description null.
                .Joins.Add("Empresas", "EmpOrigem", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("EmpOrigem").EmpOrigem_CapRhTra.JoinColumn = "Codigo_emp"
                .Joins.Add("Empresas", "EmpDestino", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("EmpDestino").EmpDestino_CapRhTra.JoinColumn = "Codigo_emp"
                ' A work is matched on its code and on its company (Empresa_obr), so the same work
                ' code under another company does not match.
                .Joins.Add("Obras", "ObraOrigem", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("ObraOrigem").ObraOrigem_CapRhTra.JoinColumn = "Cod_obr"
                .Joins("ObraOrigem").EmpOrigem_CapRhTra.JoinColumn = "Empresa_obr"
                .Joins.Add("Obras", "ObraDestino", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("ObraDestino").ObraDestino_CapRhTra.JoinColumn = "Cod_obr"
                .Joins("ObraDestino").EmpDestino_CapRhTra.JoinColumn = "Empresa_obr"

                ' The registration filter is set to equality and registered explicitly through
                ' AddWhereParemeter.
                .Where.NumCapRH_CapRhTra.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_CapRhTra.Value = numCap
                .Where.NumCapRH_CapRhTra.UseParameter = False
                .Query.AddWhereParemeter(.Where.NumCapRH_CapRhTra)
                ' Nothing for an Int32 is 0, so the sequence filter applies only to positive
                ' values. The default or a negative value loads every sequence of the
                ' registration.
                If numSequencia > Nothing Then
                    .Where.NumSeq_CapRhTra.Value = numSequencia
                    .Where.NumSeq_CapRhTra.UseParameter = False
                End If
                ' All conditions set on Where are combined with AND.
                .Query.Load("AND")
            End With
            Return objInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the latest transfer of the registration. Top 1 together with a descending sort on
    ''' NumSeq keeps only the highest sequence, and the returned object has no rows when the
    ''' registration has no transfers.
    ''' </summary>
    Public Function ConsultaUltimaTransferencia(numCap As Integer) As CapRHTransferencia
        Try
            Dim objinfo As New CapRHTransferencia
            With objinfo
                .Query.Top = 1
                .Query.AddResultColumn(.ColumnNames.NumCapRH_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.NumSeq_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.EmpOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ObraOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.EmpDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ObraDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.MotivoDeslig_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataInicio_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoAdmOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoAdmDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataTermino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.Observacao_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.UsrAlt_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataAlt_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.MatriculaOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ESocial_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoTrans_CapRhTra)

                .Where.NumCapRH_CapRhTra.Value = numCap
                ' The descending sort on the sequence is what makes the single row kept by Top 1
                ' the latest one.
                .Query.AddOrderBy("NumSeq_CapRhTra", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With


            Return objinfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds and returns a SELECT that lists the company's employees with personal, document,
    ''' contract, internship and salary data. The SQL is not run here. codigoEmpresa is required,
    ''' and each optional argument adds a condition only when it is not Nothing.
    ''' </summary>
    Public Function ConsultarFuncionariosIntegracao(codigoEmpresa As Int16, codigoPessoa As Int32?, codigoFuncionario As Int32?, situacao As Int16?,
                                                    matricula As String, codigoObra As String) As String
        Try
            Dim pessoa As New Pessoas
            Dim sql As New StringBuilder

            With sql
                .AppendLine("SELECT DISTINCT ")
                .AppendLine("       Codigo_emp AS CodigoEmpresa, Desc_emp AS NomeEmpresa, Empresas.CGC_emp AS CnpjEmpresa, Obra_CapRH AS CodigoObra, Obras.descr_obr AS NomeObra, Obras.CEI_obr AS CNOObra")
                .AppendLine("      ,CodPes_CapRH AS CodigoPessoa, Num_CapRH AS CodigoFuncionario, Pessoas.nome_pes AS NomeFuncionario, MatFunc_CapRh AS Matricula, Pessoas.dtnasc_pes AS DtNascimento")
                .AppendLine("      ,sexo_pf AS Sexo, Estciv_pf AS EstadoCivil, Pessoas.cpf_pes AS CPF, PisPasep_CapRh AS NIS, Registro_Doc AS RG, UF_Doc AS UFRg, OrgaoEmissor_Doc AS RGOrgaoEmissor")
                .AppendLine("      ,CartTrab_CapRh AS CTPS, SerieCT_CapRh AS SerieCTPS, UfCt_CapRh AS UFCTPS, Endereco_pend AS Endereco, Bairro_pend AS Bairro, Cidade_pend AS Municipio, UF_pend AS Estado, CEP_pend AS CEP")
                ' The correlated subquery returns one phone per person: the row with the lowest
                ' tipo_tel, with area code and number joined into one string.
                .AppendLine("      ,(SELECT TOP 1 ddd_tel + fone_tel FROM PesTel WHERE  pes_tel = Pessoas.cod_pes ORDER BY tipo_tel ASC) AS Telefone")
                .AppendLine("      ,nacion_pf AS Nacionalidade, Naturalid_pf AS Naturalidade, CodRaca_pf AS RacaCor, Pessoas.Email_pes AS Email, mae_pf AS NomeDaMae, DataEmissaoCT_CapRH AS DataEmissaoCtps")
                .AppendLine("      ,codgrau_pf AS GrauInstrucao ,dtAdimissao_CapRH AS DtAdmissao, CodCbo_Cad AS CBO, CodDep_CapRh AS CodigoDepartamento, Departamentos.Descr_cad AS NomeDepartamento")
                .AppendLine("      ,CodCargo_CapRh AS CodigoCargo, Cargos.Descr_cad AS NomeCargo, NumFunc_CapRh AS CodigoFuncao, Descricao_Func AS NomeFuncao, CodigoSind_Sind AS CodigoSindicato, pessoasSindicato.nome_pes AS NomeSindicato")
                .AppendLine("      ,ContInss_CapRh AS ContribuiINSS, CodSitF_CapRH AS Situacao, dtDemissao_CapRH AS DtDemissao, CategoriaEsocial.CodESocial_dpes AS Categoria, TipoContrato_CapRh AS TipoContrato")
                .AppendLine("      ,DtTerminoContrato_CapRhCT AS TerminoContrato, ClauAsseg_CapRhCT AS CausulaAssecuratoria, ObjetoDeterminante_CapRhCT AS ObjetoDeterminante, TipoRegTrab_CapRhCT AS RegTrabalhista")
                .AppendLine("      ,TipoRegPrev_CapRhCT AS RegPrevidencia, tpAdmissao_CapRhCT AS TipoAdmissao, IndAdmissao_CapRhCT AS IndicativoAdmissao, NatAtividade_CapRhCT AS NaturezaAtividade")
                .AppendLine("      ,InstEnsino_CapRhEst AS InstituicaoEnsino, CapRHEstagiario.cpf_pes AS CNPJInstituicaoEnsino , natEstagio_CapRhEst AS NaturezaEstagio, dtPrevTerm_CapRhEst AS TerminoEstagio, nivEstagio_CapRhEst AS NivelEstagio")
                .AppendLine("      ,MotivoContratacao_CapRhCT AS MotivoContratacao, NULL AS TipoInclusao, CpfSubstituido_CapRhCT AS CPFSubstituido,JustificativaContratacao_CapRhCT AS JustificativaContratacao")
                .AppendLine("      ,JustificativaProrrogacao_CapRhCT AS JustificativaProrrogacao, HoraTrab_CapRh AS HorasMensais, HoraTrabSem_CapRh AS HorasSemanais, TipoSal_CapRh AS TipoSalario")
                ' The salary is cast to DECIMAL(18,2), so it comes back rounded to two decimal
                ' places.
                .AppendLine("      ,CONVERT(DECIMAL(18,2), Renda_SalF) AS SalarioFuncionario, EmpresaProc_CapRh AS CodigoEmpresaPagto, ObraProc_CapRh AS CodigoObraPagto")
                .AppendLine("   FROM CapacitacaoRH")
                .AppendLine("       INNER JOIN Empresas ON CapacitacaoRH.Empresa_CapRH = Codigo_emp")
                .AppendLine("       INNER JOIN Obras ON Obras.Empresa_obr = CapacitacaoRH.Empresa_CapRH AND Obras.cod_obr = CapacitacaoRH.Obra_CapRH")
                .AppendLine("       INNER JOIN Pessoas ON CodPes_CapRH = Pessoas.cod_pes")
                .AppendLine("       INNER JOIN PesFis ON Pessoas.cod_pes = cod_pf")
                ' These INNER JOINs drop any employee who has no salary, function, union, union
                ' person or mapped work category row. An employee with several SalarioFunc rows
                ' yields one row per distinct salary, even after DISTINCT.
                .AppendLine("       INNER JOIN SalarioFunc ON Num_CapRH = NumCapRH_SalF")
                .AppendLine("       INNER JOIN Funcao ON Funcao.Num_Func = CapacitacaoRH.NumFunc_CapRh")
                .AppendLine("       INNER JOIN Sindicato ON Sindicato.CodPes_Sind = CapacitacaoRH.CodPesSind_CapRh")
                .AppendLine("       INNER JOIN Pessoas PessoasSindicato ON PessoasSindicato.cod_pes = Sindicato.CodPes_Sind ")
                ' The derived table maps each work category to its eSocial code through
                ' DeParaESocial rows of type 4. Its inner left joins keep unmapped categories, so
                ' Categoria is null for them rather than the employee being dropped.
                .AppendLine("       INNER JOIN(SELECT Codigo_Ctrab, CodESocial_dpes FROM CatTrabalho ")
                .AppendLine("                     LEFT JOIN DeParaESocial ON CodUAU_dpes = Codigo_Ctrab And Tipo_dpes = 4 ")
                .AppendLine("                     LEFT JOIN TabCodigoESocial ON TabCodigoESocial.CodESocial_tces = DeParaESocial.CodESocial_dpes And TabCodigoEsocial.Tipo_tces = Tipo_dpes) AS CategoriaEsocial ")
                .AppendLine("              ON CodCTrab_CapRH = CategoriaEsocial.Codigo_Ctrab ")
                ' The contract and internship data are left-joined, so employees without them
                ' still appear with nulls in those columns.
                .AppendLine("       LEFT JOIN CapRHContratoTrabalho ON CapRHContratoTrabalho.NumCapRH_CapRhCT = CapacitacaoRH.Num_CapRH")
                .AppendLine("       LEFT JOIN(SELECT Num_CapRhEst, InstEnsino_CapRhEst, natEstagio_CapRhEst, dtPrevTerm_CapRhEst, cpf_pes, nivEstagio_CapRhEst  FROM CapRHEstagiario")
                .AppendLine("                 INNER JOIN Pessoas ON Pessoas.cod_pes = CapRHEstagiario.instEnsino_CapRhEst) AS CapRHEstagiario ")
                .AppendLine("              ON CapRHEstagiario.Num_CapRhEst = CapacitacaoRH.Num_CapRH")
                ' The address type (0) and document type (1) are placed in the join conditions
                ' rather than in WHERE, so an employee without that address or document keeps a
                ' row with nulls.
                .AppendLine("       LEFT JOIN PesEndereco ON Pessoas.cod_pes = CodPes_pend AND Tipo_pend = 0")
                .AppendLine("       LEFT JOIN PessoasDoc ON cod_pf = CodPes_Doc AND pessoasdoc.Tipo_Doc = 1")
                .AppendLine("       LEFT JOIN Cargos ON CodCargo_CapRh = Cod_cad")
                .AppendLine("       LEFT JOIN Departamentos ON CodDep_CapRh = Departamentos.Cod_cad")
                .AppendLine("       LEFT JOIN VinculoTrab ON CodVinc_CapRh = Codigo_VincT")
                .AppendLine("       LEFT JOIN Raca ON CodRaca_pf = Codigo_Raca")

                ' The company code is a number and is interpolated directly. Funcionario_CapRH = 1
                ' limits the list to registrations flagged as employees.
                .AppendLine($"  WHERE Empresa_CapRH = {codigoEmpresa}")
                .AppendLine("     AND Funcionario_CapRH = 1 ")

                ' A text filter doubles single quotes before being wrapped in a quoted literal, so
                ' O'B becomes 'O''B'. An empty string is not Nothing, so it still adds a filter
                ' that matches only empty values.
                If Not IsNothing(codigoObra) Then
                    .AppendLine($"  AND Obra_CapRH = '{codigoObra.Replace("'", "''")}'")
                End If

                ' A nullable argument with no value counts as Nothing, so its filter is skipped. A
                ' value is interpolated as a number.
                If Not IsNothing(codigoPessoa) Then
                    .AppendLine($"  AND Pessoas.Cod_Pes = {codigoPessoa}")
                End If

                If Not IsNothing(codigoFuncionario) Then
                    .AppendLine($"  AND Num_CapRH = {codigoFuncionario}")
                End If

                If Not IsNothing(matricula) Then
                    .AppendLine($"   AND MatFunc_CapRh = '{matricula.Replace("'", "''")}'")
                End If

                If Not IsNothing(situacao) Then
                    .AppendLine($"      AND CodSitF_CapRH = {situacao}")
                End If

            End With
            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Finds the latest transfer, looking first at transfers flagged for eSocial. RowCount =
    ''' Nothing compares with 0, so the CAGED/RAIS lookup runs only when the eSocial query found no
    ''' rows. Its result is returned even when it is also empty.
    ''' </summary>
    Public Function RetornaUltimaTransferenciaEsocialCagedRais(numCap As Int32, Optional apenasSucessao As Boolean = True) As CapRHTransferencia
        Try
            Dim objinfo As New CapRHTransferencia
            objinfo = ConsultaUltimaTransferenciaEsocial(numCap, apenasSucessao)
            If objinfo.RowCount = Nothing Then
                objinfo = ConsultaUltimaTransferenciaCagedRais(numCap, apenasSucessao)
            End If

            Return objinfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a registration's transfers from newest to oldest sequence. topUm keeps only the newest
    ''' row, a positive codEmpresa limits the rows to that destination company, and apenasSucessao
    ''' keeps only succession transfers flagged for eSocial.
    ''' </summary>
    Public Function ConsultaUltimaTransferenciaEsocial(numCap As Int32, Optional apenasSucessao As Boolean = True, Optional topUm As Boolean = True, Optional codEmpresa As Int32 = Nothing) As CapRHTransferencia
        Try
            Dim objinfo As New CapRHTransferencia
            With objinfo
                If topUm Then
                    .Query.Top = 1
                End If
                .Query.AddResultColumn(.ColumnNames.NumCapRH_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.NumSeq_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.EmpOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ObraOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.EmpDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ObraDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.MotivoDeslig_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataInicio_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoAdmOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoAdmDestino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataTermino_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.Observacao_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.UsrAlt_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.DataAlt_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.MatriculaOrigem_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.ESocial_CapRhTra)
                .Query.AddResultColumn(.ColumnNames.TipoTrans_CapRhTra)

                .Where.NumCapRH_CapRhTra.Value = numCap
                .Where.NumCapRH_CapRhTra.UseParameter = False

                ' codEmpresa defaults to Nothing, which is 0, so the destination filter applies
                ' only to positive codes.
                If codEmpresa > 0 Then
                    .Where.EmpDestino_CapRhTra.Value = codEmpresa
                    .Where.EmpDestino_CapRhTra.UseParameter = False
                End If

                If apenasSucessao Then
                    ' The transfer type is compared with the hash code of
                    ' EnTipoTransferencia.Sucessao. ESocial = 1 is the complement of the
                    ' eSocial_CapRhTra = 0 condition in ConsultaUltimaTransferenciaCagedRais, so
                    ' in succession mode the two lookups return disjoint sets of transfers.
                    .Where.TipoTrans_CapRhTra.Value = EnTipoTransferencia.Sucessao.GetHashCode
                    .Where.TipoTrans_CapRhTra.UseParameter = False
                    .Where.ESocial_CapRhTra.Value = 1
                    .Where.ESocial_CapRhTra.UseParameter = False
                End If

                .Query.AddOrderBy("NumSeq_CapRhTra", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With


            Return objinfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses hand-written SQL because it must join FichaFunc. A transfer qualifies only when an
    ''' occurrence of type 3 or 4 is recorded on the same date as the transfer's start date.
    ''' </summary>
    Public Function ConsultaUltimaTransferenciaCagedRais(numCap As Int32, Optional apenasSucessao As Boolean = True)
        Try
            Dim objinfo As New CapRHTransferencia
            With objinfo
                Dim sql As New StringBuilder()

                With sql
                    ' DISTINCT collapses duplicates that arise when several FichaFunc rows match
                    ' the same transfer.
                    .AppendLine("SELECT DISTINCT CapRHTransferencia.*")
                    .AppendLine("   FROM CapRHTransferencia")
                    .AppendLine("      INNER JOIN FichaFunc ON FichaFunc.NumCapRH_FFunc = CapRHTransferencia.NumCapRH_CapRhTra")
                    .AppendLine("      AND FichaFunc.DataOcorr_FFunc = CapRHTransferencia.DataInicio_CapRhTra")
                    .AppendLine("   WHERE FichaFunc.NumTOc_FFunc IN(3,4)")
                    .AppendLine($"  AND CapRhTransferencia.NumCapRH_CapRhTra = {numCap}")

                    ' In succession mode, a transfer qualifies only if the occurrence is flagged
                    ' CAGEDRAIS = 1, the transfer is of the succession type and the transfer is
                    ' not flagged for eSocial.
                    If apenasSucessao Then
                        .AppendLine("   AND FichaFunc.CAGEDRAIS_FFunc = 1")
                        .AppendLine($"  AND CapRhTransferencia.TipoTrans_CapRhTra = {EnTipoTransferencia.Sucessao.GetHashCode}")
                        .AppendLine("   AND CapRhTransferencia.eSocial_CapRhTra = 0")
                    End If

                    ' There is no TOP, so every qualifying transfer is loaded, and the descending
                    ' sort puts the latest one first.
                    .AppendLine("   ORDER BY CapRhTransferencia.NumSeq_CapRhTra DESC")

                End With

                ' loadDefaultView runs the built SQL and fills objinfo with its rows.
                .loadDefaultView(sql.ToString)
            End With


            Return objinfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads CapacitacaoRH rows and applies each filter only when its argument differs from its
    ''' default. NumCapRH and CodPessoa must be positive to filter, and a Funcionario value of 9
    ''' means no filter on that flag. With all three at their defaults, no condition is set before
    ''' Load.
    ''' </summary>
    Public Function BuscarCapacitacaoRHPorFuncionario(NumCapRH As Integer, Optional CodPessoa As Integer = 0, Optional Funcionario As Byte = 9) As CapacitacaoRH
        Dim objInfo As New CapacitacaoRH
        Try

            With objInfo

                If NumCapRH > 0 Then
                    .Where.Num_CapRH.Operator = WhereParameter.Operand.Equal
                    .Where.Num_CapRH.Value = NumCapRH
                End If

                If CodPessoa > 0 Then
                    .Where.CodPes_CapRH.Operator = WhereParameter.Operand.Equal
                    .Where.CodPes_CapRH.Value = CodPessoa
                End If

                ' Any Funcionario value other than 9, including 0, filters for that exact flag
                ' value.
                If Funcionario <> 9 Then
                    .Where.Funcionario_CapRH.Operator = WhereParameter.Operand.Equal
                    .Where.Funcionario_CapRH.Value = Funcionario
                End If

                .Query.Load("AND")
            End With

            Return objInfo
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
