' Holds data-access helpers for employee registrations (CapacitacaoRH), transfers between
' companies (CapRHTransferencia), salary rows, internship details and eSocial-oriented queries.
' Most methods either set equality filters on a repository's Where parameters or compose raw SQL
' text, then load the result into a repository object that the caller reads by column.
' GravarDadosCapRhTransferencia drives the writes: it validates, checks permission, inserts or
' alters the transfer, closes the previous sequence, syncs the monthly company history and, for
' successions, updates the employment contract. Each Catch block only rethrows, so callers receive
' the original exception.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Returns the other registrations that carry the same MatFunc_CapRh inside any company whose
    ''' CGC_emp contains the first eight characters of the registration's own company CGC_emp. The
    ''' recordset has three columns: person, company and site.
    ''' </summary>
    Function ValidaMatriculaPorRaizDeCNPJ(ByVal infoCapRh As CapacitacaoRHInfo) As Recordset
        Dim rst As Recordset
        Dim oEmpresas As New Empresas
        Dim sSql As String
        Dim oCapacitacoesRHRep As New CapacitacaoRH

        Try

            ' The company is loaded first because its CGC_emp supplies the root used in the LIKE
            ' filter below.
            oEmpresas.LoadByPrimaryKey(infoCapRh.Empresa_CapRH)

            ' CGC_emp must hold at least eight characters or Substring throws. The first eight
            ' characters, the CNPJ root, are matched anywhere in other companies' CGC_emp, so
            ' registrations of every company sharing that root are returned.
            sSql = "    SELECT " & vbNewLine &
                   "      CodPes_CapRH," & vbNewLine &
                   "      Empresa_CapRH," & vbNewLine &
                   "      Obra_CapRH" & vbNewLine &
                   "      FROM CapacitacaoRH" & vbNewLine &
                   "INNER JOIN empresas" & vbNewLine &
                   "        ON Empresa_CapRH	=	Codigo_emp" & vbNewLine &
                   "     WHERE MatFunc_CapRh    = '" & Replace(infoCapRh.MatFunc_CapRh, "'", "''") & "'" & vbNewLine &
                   "      AND CGC_emp Like '%" & oEmpresas.CGC_emp.Substring(0, 8) & "%'"

            ' When the info already has a registration number, that row is excluded so a record
            ' being edited does not match itself. For example, editing number 15 drops row 15.
            ' With 0 or less, no exclusion is applied.
            If infoCapRh.Num_CapRH > 0 Then
                sSql &= " AND Num_CapRH <> " & infoCapRh.Num_CapRH
            End If

            ' The SQL is run through the CapacitacaoRH repository only to obtain a raw ADODB
            ' recordset; the repository's own rows are not used.
            rst = oCapacitacoesRHRep.LoadSqlRecordset(sSql)

        Catch ex As Exception
            Throw
        End Try

        Return rst
    End Function

    ''' <summary>
    ''' Searches the transfer history instead of current registrations. It returns transfers whose
    ''' origin registration number equals the given MatFunc_CapRh and whose origin company shares
    ''' the CNPJ root, each joined to its CapacitacaoRH row for the current person, company and
    ''' site.
    ''' </summary>
    Public Function ConsultaMatriculaTransferenciaPorRaizCNPJ(ByVal infoCapRh As CapacitacaoRHInfo) As Recordset
        Dim rst As Recordset
        Dim oEmpresas As New Empresas
        Dim sSql As New StringBuilder
        Dim oCapacitacoes As New CapacitacaoRH

        Try

            oEmpresas.LoadByPrimaryKey(infoCapRh.Empresa_CapRH)

            With sSql
                .AppendLine("SELECT CapRHTransferencia.*, CodPes_CapRH, Empresa_CapRH, Obra_CapRH ")
                .AppendLine("FROM   Empresas ")
                .AppendLine("       INNER JOIN CapRHTransferencia ")
                .AppendLine("            ON  Codigo_emp = EmpOrigem_CapRhTra ")
                ' Transfers recorded without an origin registration number are dropped in the
                ' join, so they never match.
                .AppendLine("            AND MatriculaOrigem_CapRhTra IS NOT NULL ")
                .AppendLine("       INNER JOIN CapacitacaoRH ")
                .AppendLine("            ON  Num_CapRH = CapRHTransferencia.NumCapRH_CapRhTra ")

                ' Single quotes are doubled so the value stays inside the SQL string literal.
                .AppendLine(String.Format("WHERE  MatriculaOrigem_CapRhTra = '{0}' ", Replace(infoCapRh.MatFunc_CapRh, "'", "''")))
                ' Same eight-character minimum and root match as in ValidaMatriculaPorRaizDeCNPJ.
                .AppendLine(String.Format("       AND CGC_emp LIKE '%{0}%'  ", oEmpresas.CGC_emp.Substring(0, 8)))
            End With

            rst = oCapacitacoes.LoadSqlRecordset(sSql.ToString())

        Catch ex As Exception
            Throw
        End Try

        Return rst
    End Function

    ''' <summary>
    ''' Builds equality filters only for the fields the caller filled in. Numeric keys count when
    ''' greater than zero, and site and registration number count when their column is not null. A
    ''' field left empty adds no condition, so filling in fewer fields widens the result.
    ''' </summary>
    Function BuscarCapacitacaoRHPorFuncionarioPorEmpObraNumCapRH(ByVal infoCapRh As CapacitacaoRHInfo) As CapacitacaoRH
        Dim rep As New CapacitacaoRH

        Try
            With rep
                If infoCapRh.Num_CapRH > 0 Then
                    .Where.Num_CapRH.Operator = WhereParameter.Operand.Igual
                    .Where.Num_CapRH.Value = infoCapRh.Num_CapRH
                End If

                If infoCapRh.CodPes_CapRH > 0 Then
                    .Where.CodPes_CapRH.Operator = WhereParameter.Operand.Igual
                    .Where.CodPes_CapRH.Value = infoCapRh.CodPes_CapRH
                End If

                If infoCapRh.Empresa_CapRH > 0 Then
                    .Where.Empresa_CapRH.Operator = WhereParameter.Operand.Igual
                    .Where.Empresa_CapRH.Value = infoCapRh.Empresa_CapRH
                End If

                If Not infoCapRh.IsColumnNull(infoCapRh.ColumnNames.Obra_CapRH) Then
                    .Where.Obra_CapRH.Operator = WhereParameter.Operand.Igual
                    .Where.Obra_CapRH.Value = infoCapRh.Obra_CapRH
                End If

                If Not infoCapRh.IsColumnNull(infoCapRh.ColumnNames.MatFunc_CapRh) Then
                    .Where.MatFunc_CapRh.Operator = WhereParameter.Operand.Igual
                    .Where.MatFunc_CapRh.Value = infoCapRh.MatFunc_CapRh
                End If

                .Query.Load()
            End With

        Catch ex As Exception
            Throw
        End Try

        Return rep
    End Function

    ''' <summary>
    ''' Computes the next salary sequence for a person in SQL as ISNULL(MAX(Num_SalF)+1,1). A person
    ''' with rows 1 to 3 gets 4, and a person with no rows gets 1.
    ''' </summary>
    Public Function RetornarProximoNumSalarioPessoa(ByVal codigoPessoa As Integer) As Integer
        Try
            Using _SalarioFunc As New SalarioFunc()
                With _SalarioFunc
                    ' The computed expression is aliased as Num_SalF, so the typed Num_SalF
                    ' property reads it after Load.
                    .Query.AddResultColumn(String.Format("ISNULL(MAX({0})+1,1)", _SalarioFunc.ColumnNames.Num_SalF), _SalarioFunc.ColumnNames.Num_SalF)
                    .Where.CodPes_SalF.Operator = WhereParameter.Operand.Igual
                    .Where.CodPes_SalF.Value = codigoPessoa
                    .Query.Load()
                    Return _SalarioFunc.Num_SalF
                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the single highest-numbered salary row for the person by ordering Num_SalF descending
    ''' with TOP 1. When the person has no salary rows, RowCount is zero.
    ''' </summary>
    Public Function RetornarUltimoSalarioFuncPessoa(ByVal codigoPessoa As Integer) As SalarioFunc
        Try
            Using _SalarioFunc As New SalarioFunc()
                With _SalarioFunc
                    .Where.CodPes_SalF.Operator = WhereParameter.Operand.Igual
                    .Where.CodPes_SalF.Value = codigoPessoa
                    .Query.Top = 1
                    .Query.AddOrderBy(SalarioFunc.ColumnNames.Num_SalF, WhereParameter.Dir.DESC)
                    .Query.Load()
                    Return _SalarioFunc
                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region " F109322 - Geração S2299 "
    ''' <summary>
    ''' Looks up the transfer by its composite key of registration and sequence. When no row exists,
    ''' Nothing yields the default Date value rather than an error.
    ''' </summary>
    Public Function ObterDataTransferenciaGeracaoS2299(ByVal numCapRh As Integer, ByVal numeroTransferencia As Integer) As Date
        Try
            Dim _capRHTransferencia As New CapRHTransferencia()
            _capRHTransferencia.LoadByPrimaryKey(numCapRh, numeroTransferencia)
            If _capRHTransferencia.RowCount = 0 Then
                Return Nothing
            Else
                Return _capRHTransferencia.DataInicio_CapRhTra
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the origin registration number of one transfer, or an empty string when the transfer
    ''' does not exist.
    ''' </summary>
    Public Function ObterMatriculaDoFuncionarioEmpresaDeOrigem(ByVal numCapRh As Integer, ByVal numeroTransferencia As Integer) As String
        Try
            Dim _capRHTransferencia As New CapRHTransferencia()
            _capRHTransferencia.LoadByPrimaryKey(numCapRh, numeroTransferencia)
            If _capRHTransferencia.RowCount > 0 Then
                ' Concatenating with "" makes a null column come back as an empty string instead
                ' of failing the String conversion.
                Return _capRHTransferencia.GetColumn("MatriculaOrigem_CapRhTra") & ""
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds the termination data for the origin side of a transfer. The separation date is the
    ''' day before the transfer starts: a start on the 10th gives the 9th. The successor is the
    ''' destination company, whose CGC_emp becomes cnpjSucessora.
    ''' </summary>
    Public Function ConsultarDadosDesligamentoTransferenciaGeracaoS2299(ByVal numCapRH As Integer, ByVal numeroTransferencia As Integer) As CapRHTransferencia
        Dim _sqlCapRhTransferencia As New StringBuilder
        Dim _capRHTransferencia As New CapRHTransferencia()
        Try
            With _sqlCapRhTransferencia
                .AppendLine("    SELECT ct.MotivoDeslig_CapRhTra AS mtvDeslig, ")
                .AppendLine("           DATEADD(DAY, -1, ct.DataInicio_CapRhTra)   AS dtDeslig, ")
                .AppendLine("           e.CGC_emp AS cnpjSucessora, ")
                ' The inscription type depends only on the length of CGC_emp: exactly 14
                ' characters selects the first code, and any other length selects the second.
                .AppendLine(String.Format("       CASE WHEN LEN(CGC_emp) = {0} THEN {1} ELSE {2} END AS tpInscSuc, ", 14, 1, 2))
                ' indPagtoAPI and pensAlim are constants, not read from the database. GetHashCode
                ' on an enum returns its underlying integer, which is written into the SQL.
                .AppendLine(String.Format("       '{0}'  AS indPagtoAPI,   ", GerSimNao.SimNao.Nao))
                .AppendLine(String.Format("        {0} AS pensAlim", GerCalculoRescisao.EnIndicativoPensaoAlimenticia.NaoExiste.GetHashCode))
                .AppendLine("      FROM  CapRHTransferencia        AS ct ")
                .AppendLine("INNER JOIN Empresas                   AS e  ")
                .AppendLine("        ON ct.EmpDestino_CapRhTra = e.Codigo_emp")
                .AppendLine(String.Format("    WHERE ct.NumCapRH_CapRhTra   = {0}", numCapRH))
                .AppendLine(String.Format("      AND ct.NumSeq_CapRhTra     = {0}", numeroTransferencia))
            End With
            ' Aliased columns such as mtvDeslig and dtDeslig are not the table's own columns, so
            ' callers read them by these alias names.
            _capRHTransferencia.LoadFromSqlRepository(_sqlCapRhTransferencia.ToString)

            Return _capRHTransferencia

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region " F113540 - Consulta para geração ESocial S2200 "
    ''' <summary>
    ''' Returns contract and salary details for a registration only when its worker category maps to
    ''' an eSocial code from 700 up to, but not including, 800. A registration outside that range,
    ''' or with no mapping at all, comes back with no rows.
    ''' </summary>
    Public Function ConsultaDadosTrabalhadorSemVinculoInfoComplementares(ByVal numeroCapacitacao As Integer) As CapacitacaoRH
        Try
            Dim _capacitacao As New CapacitacaoRH()
            Dim _sql As New StringBuilder

            With _sql
                .AppendLine("     SELECT CapacitacaoRH.Num_CapRH, CapacitacaoRH.DataOpcFgts_CapRh, ")
                .AppendLine("            Cargos.Descr_Cad, Cargos.CodCbo_Cad, Funcao.Descricao_Func, Funcao.CodCbo_Func, ")
                .AppendLine("            CONVERT(NUMERIC(18,2), SalarioFunc.Renda_SalF) AS Renda_SalF, ")
                ' An empty variable-salary description is turned into NULL, so callers see no
                ' value rather than a blank one.
                .AppendLine("            CASE DescSalarioVariavel_CapRhCT WHEN '' THEN NULL ELSE DescSalarioVariavel_CapRhCT END AS DescSalarioVariavel_CapRhCT, ")
                ' For a monthly salary type whose salary is zero or null, the unit is forced to
                ' the NaoAplicavel code. Every other case uses the unit from the salary-type
                ' subquery.
                .AppendLine(String.Format("           (CASE WHEN TipoSalario.TipoSal = {0} THEN (CASE WHEN SalarioFunc.Renda_SalF = 0 OR SalarioFunc.Renda_SalF IS NULL THEN {1} ELSE TipoSalario.UnidSal END) ELSE TipoSalario.UnidSal END ) AS  UnidSalFunc ", enumTipoSal.Mensal.GetHashCode(), GerCapacitacao.EnTipoSalarioESocial.NaoAplicavel.GetHashCode))
                .AppendLine("      FROM CapacitacaoRH  ")
                .AppendLine(" LEFT JOIN SalarioFunc")
                .AppendLine("        ON CapacitacaoRH.CodPes_Caprh = SalarioFunc.CodPes_SalF")
                .AppendLine("       AND CapacitacaoRH.Num_CapRH    = SalarioFunc.NumCapRH_SalF  ")
                .AppendLine(" LEFT JOIN DeParaESocial DPCatTrab")
                .AppendLine(String.Format("       ON DPCatTrab.Tipo_dpes = {0}", New EnumCodigoReferencia().CategoriaTrabalhador.Codigo))
                .AppendLine("       AND DPCatTrab.CodUAU_dpes = CapacitacaoRH.CodCTrab_CapRH  ")
                ' QueryTipoSalarioESocial supplies a derived table whose TipoSal and UnidSal
                ' columns are joined here by the registration's salary type.
                .AppendLine(String.Format("LEFT JOIN  ({0}) AS TipoSalario", QueryTipoSalarioESocial()))
                .AppendLine("        ON CapacitacaoRH.TipoSal_CapRh = TipoSalario.TipoSal  ")
                .AppendLine(" LEFT JOIN CapRHContratoTrabalho")
                .AppendLine("        ON CapRHContratoTrabalho.NumCapRH_CapRhCT = CapacitacaoRH.Num_CapRH  ")
                .AppendLine(" LEFT JOIN Cargos")
                .AppendLine("        ON CapacitacaoRH.CodCargo_CapRH = Cargos.Cod_Cad ")
                .AppendLine(" LEFT JOIN Funcao")
                .AppendLine("        ON CapacitacaoRH.NumFunc_CapRH = Funcao.Num_Func ")
                .AppendLine(String.Format("    WHERE CapacitacaoRH.Num_CapRH = {0} ", numeroCapacitacao))
                ' This condition on the left-joined DeParaESocial alias discards rows with no
                ' category mapping, because a null code fails both comparisons.
                .AppendLine("       AND DPCatTrab.CodESocial_dpes >= 700 And DPCatTrab.CodESocial_dpes < 800")

            End With

            _capacitacao.LoadFromSqlRepository(_sql.ToString)

            Return _capacitacao
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    'F130236
    Public Function ConsultarDadosEstagio(ByVal numeroCapacitacao As Integer) As CapRHEstagiario
        ' Reads internship data together with the teaching institution, which is a Pessoas row,
        ' and its principal address. natEstagio becomes 'N' for the Remunerado nature and 'O'
        ' otherwise. When the institution's city belongs to the nation whose eSocial code matches
        ' Brasil, only the CPF is returned and the name and address are nulled. Otherwise the CPF
        ' is nulled and the name and address are filled. With no principal address, Nacao is null,
        ' so no CASE matches: the CPF is null and the name is returned.
        Try

            Dim _dadosEstagio As New CapRHEstagiario
            Dim _sql As New StringBuilder()

            With _sql
                .AppendLine(String.Format("   SELECT CASE CapRHEstagiario.natEstagio_CapRhEst WHEN {0} THEN 'N' ELSE 'O' END natEstagio, ", GerEstagio.enumNatureza.Remunerado.GetHashCode()))
                .AppendLine("	        CapRHEstagiario.nivEstagio_CapRhEst, ")
                .AppendLine("	        CapRHEstagiario.AreaAtuacao_CapRhEst,")
                .AppendLine("	        CapRHEstagiario.nrApol_CapRhEst, ")
                .AppendLine("	        CapRHEstagiario.dtPrevTerm_CapRhEst, ")
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN IE.cpf_pes ELSE NULL END AS cpf_pes,", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN NULL ELSE IE.nome_pes END AS nome_pes, ", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN NULL ELSE IE_End.Endereco_pend END AS Endereco_pend,", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN NULL ELSE IE_End.NumLogr_pend END AS NumLogr_pend, ", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN NULL ELSE IE_End.Bairro_pend END AS Bairro_pend,", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN NULL ELSE IE_End.CEP_pend END AS CEP_pend, ", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN NULL ELSE IE_End.NumCid_pend END AS NumCid_pend, ", GerNacao.enumNacao.Brasil.GetHashCode))
                ' The municipality code is also nulled when the city has an empty IBGE code, not
                ' only for the Brasil case.
                .AppendLine(String.Format("	        CASE WHEN (CodIBGE_cid = '' OR Nacao.ESocial_Nacao = '{0}') THEN NULL ELSE CodIBGE_cid END AS codMunic,  ", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine(String.Format("	        CASE Nacao.ESocial_Nacao WHEN '{0}' THEN NULL ELSE IE_End.UF_pend END AS UF_pend", GerNacao.enumNacao.Brasil.GetHashCode))
                .AppendLine("      FROM CapRHEstagiario")
                .AppendLine("INNER JOIN Pessoas As IE")
                .AppendLine("        ON IE.cod_pes = CapRHEstagiario.instEnsino_CapRhEst ")
                .AppendLine(" LEFT JOIN PesEndereco AS IE_End")
                .AppendLine("        ON IE_End.CodPes_pend = IE.cod_pes")
                ' Only the principal address is joined, so other address types never feed the
                ' address columns.
                .AppendLine(String.Format("      AND IE_End.Tipo_pend = {0}", PesEndereco.TipoEndereco.Principal.GetHashCode))
                .AppendLine(" LEFT JOIN Cidades")
                .AppendLine("        ON Num_cid = IE_End.NumCid_pend ")
                .AppendLine(" LEFT JOIN Nacao")
                .AppendLine("        ON Nacao.Codigo_Nacao = Cidades.CodNacao_cid ")
                .AppendLine(" LEFT JOIN Logradouro")
                .AppendLine("        ON Num_logr = IE_End.NumLogr_pend ")
                .AppendLine(String.Format("    WHERE Num_CapRhEst = {0} ", numeroCapacitacao))
            End With

            _dadosEstagio.LoadFromSqlRepository(_sql.ToString)

            Return _dadosEstagio

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every transfer of the registration whose start date lies in the range. SQL BETWEEN
    ''' includes both ends, so starts on dataInicial or dataFinal are returned. Unlike most methods
    ''' here, it has no Try block.
    ''' </summary>
    Public Function ConsultarTranferenciaFuncionarioEntreDatas(ByVal NumCapRh As Integer, ByVal dataInicial As Date, ByVal dataFinal As Date) As CapRHTransferencia
        Dim _tabCapRHTransferencia As CapRHTransferencia
        _tabCapRHTransferencia = New CapRHTransferencia
        _tabCapRHTransferencia.Where.NumCapRH_CapRhTra.Value = NumCapRh
        _tabCapRHTransferencia.Where.DataInicio_CapRhTra.BetweenBeginValue = dataInicial
        _tabCapRHTransferencia.Where.DataInicio_CapRhTra.BetweenEndValue = dataFinal
        _tabCapRHTransferencia.Where.DataInicio_CapRhTra.Operator = WhereParameter.Operand.Between
        _tabCapRHTransferencia.Query.Load()
        Return _tabCapRHTransferencia
    End Function

    ''' <summary>
    ''' Inserts the transfer through a short-lived repository that the Using block disposes once
    ''' Insert returns.
    ''' </summary>
    Private Sub InserirCapRHTransferencia(ByVal oTrasferenciaInfo As CapRHTransferenciaInfo)
        Try

            Using repCapRHTransf As New CapRHTransferencia
                repCapRHTransf.Insert(oTrasferenciaInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves one transfer. The same sequence number decides between insert and alter, and an insert
    ''' also closes the previous sequence. The monthly company history is then aligned to the
    ''' destination. The returned result carries validation or permission messages when it fails.
    ''' </summary>
    Public Function GravarDadosCapRhTransferencia(ByVal oTransferenciaInfo As CapRHTransferenciaInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Try

            Dim oTransferenciaRep As New CapRHTransferencia
            Dim oUltimaTransferencia As New CapRHTransferenciaInfo
            Dim oCapacitacao As New CapRHContratoTrabalhoInfo
            Dim oResultadoExecucao As New ResultadoExecucao
            Dim oValidaPermissao As New Seguranca.ValidadePermissao
            Dim _gerPermissoes As New GerPermissoes()

            ' Audit fields are stamped before validation, so the info object carries the user and
            ' time on every path that writes.
            oTransferenciaInfo.UsrAlt_CapRhTra = usuarioLogado
            oTransferenciaInfo.DataAlt_CapRhTra = Date.Now

            ' When validation fails, nothing is read or written and its result, with its messages,
            ' is returned as is.
            oResultadoExecucao = ValidaInfoCapRHTransferencia(oTransferenciaInfo)

            If oResultadoExecucao.Sucesso Then

                ' Whether the registration and sequence pair already exists decides both the
                ' permission checked (inclusion or alteration) and whether the row is inserted or
                ' altered.
                oTransferenciaRep = ConsultaCapTransferenciasPorCodigo(oTransferenciaInfo.NumCapRH_CapRhTra, oTransferenciaInfo.NumSeq_CapRhTra)

                oValidaPermissao = _gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAREG", IIf(oTransferenciaRep.RowCount = 0, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))

                If oValidaPermissao.TemPermissao Then

                    If oTransferenciaRep.RowCount = 0 Then
                        InserirCapRHTransferencia(oTransferenciaInfo)
                        ' Only on insert, the previous sequence is closed the day before the new
                        ' one starts. Inserting sequence 3 starting on the 15th sets sequence 2's
                        ' DataTermino_CapRhTra to the 14th. Sequence 1 has no predecessor.
                        If oTransferenciaInfo.NumSeq_CapRhTra > 1 Then
                            oUltimaTransferencia = ConsultaCapTransferenciasPorCodigo(oTransferenciaInfo.NumCapRH_CapRhTra, oTransferenciaInfo.NumSeq_CapRhTra - 1).GetInfoData
                            oUltimaTransferencia.DataTermino_CapRhTra = oTransferenciaInfo.DataInicio_CapRhTra.AddDays(-1)
                            AlterarCapRHTransferencia(oUltimaTransferencia)
                        End If
                    Else
                        AlterarCapRHTransferencia(oTransferenciaInfo)
                    End If

                    ' Company history is keyed by month, so the transfer start is moved to the
                    ' first day of its month before the rows from that month onward are altered.
                    AlterarCapRHEmpresaComDataMaiorOuIgual(oTransferenciaInfo.NumCapRH_CapRhTra, oTransferenciaInfo.EmpDestino_CapRhTra, oTransferenciaInfo.ObraDestino_CapRhTra, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oTransferenciaInfo.DataInicio_CapRhTra))

                    ' When no history row exists for that month, destination company and
                    ' registration, one is inserted with the destination site, so the month is
                    ' always represented.
                    Using oCapRhEmpresa As New CapRhEmpresa
                        oCapRhEmpresa.LoadByPrimaryKey(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oTransferenciaInfo.DataInicio_CapRhTra), oTransferenciaInfo.EmpDestino_CapRhTra, oTransferenciaInfo.NumCapRH_CapRhTra)
                        If oCapRhEmpresa.RowCount = 0 Then
                            InserirCapRHEmpresaInformandoEmpresaObra(oTransferenciaInfo.NumCapRH_CapRhTra, oTransferenciaInfo.EmpDestino_CapRhTra, oTransferenciaInfo.ObraDestino_CapRhTra, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oTransferenciaInfo.DataInicio_CapRhTra))
                        End If
                    End Using

                Else
                    ' Without permission, nothing is written, and the permission message is
                    ' returned.
                    oResultadoExecucao.Sucesso = False
                    oResultadoExecucao.AddMensagem(oValidaPermissao.MensValidacao)
                End If

                'Atualizar tipo de admissao na capacitacao
                If oResultadoExecucao.Sucesso And oTransferenciaInfo.TipoTrans_CapRhTra = EnTipoTransferencia.Sucessao Then

                    ' For a succession that was saved, the contract's admission type is replaced
                    ' by the transfer's destination admission type. The contract save's result
                    ' then replaces the whole result, so its success and messages are what the
                    ' caller receives.
                    oCapacitacao = ConsultarCapRhContratoTrabalhoPorCodigo(oTransferenciaInfo.NumCapRH_CapRhTra).GetInfoData()
                    oCapacitacao.TpAdmissao_CapRhCT = oTransferenciaInfo.TipoAdmDestino_CapRhTra
                    oResultadoExecucao = GravarDadosContratoTrabalho(oCapacitacao, usuarioLogado)

                End If
            End If

            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates an existing transfer row through a repository that the Using block disposes after
    ''' Alter. It is also used to set the previous sequence's end date.
    ''' </summary>
    Private Sub AlterarCapRHTransferencia(ByVal oTrasferenciaInfo As CapRHTransferenciaInfo)
        Try

            Using repCapRHTransf As New CapRHTransferencia
                repCapRHTransf.Alter(oTrasferenciaInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
