' Exposes company-related operations as one COM-visible manager: company records, their HR month
' settings, third parties linked to HR, fiscal and tax lookups, and the capa de venda
' configuration. Each method builds its own fresh repository object, then either configures it
' through the DAL builder (Query, Where, Joins, Load) or hands it a finished SQL string through
' LoadSqlRecordset or loadDefaultView. It returns the loaded repository, a Recordset, or a value
' read from the first row. The only state an instance holds is the disposal flag, so calls can
' come in any order. The month checks all read the same EmpRH row through ConsultaEmpRH.
Option Explicit On

Imports Talledex.UAU.Repositorio.Empresas
Imports Talledex.UAU.Repositorio.EmpresasInfo
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.ConfigCapVendaEmpresa
Imports Talledex.UAU.Utils

''' <summary>
''' ComClass publishes the public members to COM clients through the implicit parameterless
''' constructor. Since no query state survives between calls, a single instance can be reused for
''' unrelated requests.
''' </summary>
<ComClass()>
Public Class GerEmpresas
    Implements IDisposable

#Region "Empresas"

    ''' <summary>
    ''' Returns True on every path that completes. A repository failure is rethrown instead of being
    ''' turned into False, so callers should watch for exceptions rather than for the return value.
    ''' </summary>
    Public Function InserirEmpresas(Info As EmpresasInfo) As Boolean

        Try

            Dim bus As New Empresas
            bus.Insert(Info)
            Return True


        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace. Every Try
            ' block in this class does the same, apart from RetornaMesAbertoStr.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same contract as InserirEmpresas: True when Alter returns, and an exception otherwise.
    ''' </summary>
    Public Function AtualizarEmpresas(Info As EmpresasInfo) As Boolean

        Try

            Dim bus As New Empresas
            bus.Alter(Info)
            Return True


        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Deletes by the Short company key. The Integer-keyed methods below take wider values, so a
    ''' caller converting between them must keep the code within the Short range.
    ''' </summary>
    Public Function ExcluirEmpresas(Codigo_emp As Short) As Boolean

        Try
            Dim bus As New Empresas
            bus.Delete(Codigo_emp)
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The repository comes back whether or not the key exists. Callers must check RowCount before
    ''' reading columns, as BuscarDescrDaEmpresa does.
    ''' </summary>
    Public Function ConsultarEmpresaChave(Codigo_emp As Short) As Empresas

        Try
            Dim bus As New Empresas
            bus.LoadByPrimaryKey(Codigo_emp)
            ConsultarEmpresaChave = bus

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one company with an explicit column list plus three city codes. The aliases in the
    ''' result (CodIBGE_cid, Prestador_CodMunicipio_NfEnd, Prestador_CodSIAF_NfEnd) are the names
    ''' consumers read, so renaming them changes the recordset contract.
    ''' </summary>
    Public Function ConsultarEmpresa(Codigo_emp As Integer) As UAUADODB.Recordset
        Dim bus As New Empresas

        Try

            bus.Query.AddResultColumn(Empresas.ColumnNames.Codigo_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.CGC_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.TipoInsc_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.IE_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.InscrMunic_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.Endereco_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.NumEnd_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.Setor_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.Cidade_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.UF_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.CEP_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.NumCid_emp)

            ' AddResultExpression writes the table-qualified Cidades column under the alias given.
            ' The two Prestador aliases differ from their source column names.
            bus.Query.AddResultExpression("Cidades.CodIBGE_cid", "CodIBGE_cid")
            bus.Query.AddResultExpression("Cidades.CodMunicipio_cid", "Prestador_CodMunicipio_NfEnd")
            bus.Query.AddResultExpression("Cidades.CodSIAF_cid", "Prestador_CodSIAF_NfEnd")

            bus.Query.AddResultColumn(Empresas.ColumnNames.InsNIRE_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.DDDFone_Emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.Fone_emp)
            bus.Query.AddResultColumn(Empresas.ColumnNames.Email_emp)

            ' A left join, so a company whose NumCid_emp matches no city still returns, with the
            ' three city columns null.
            bus.Joins.Add(Cidades.Schema.Name, DAL.JoinParameter.enumJoinType.LeftJoin)
            bus.Joins(Cidades.Schema.Name).NumCid_emp.JoinColumn = Cidades.ColumnNames.Num_cid
            bus.Where.Codigo_emp.Value = Codigo_emp
            bus.Query.Load()

            ' DefaultView is returned as the Recordset, so the caller gets the rows as already
            ' loaded by Query.Load.
            ConsultarEmpresa = bus.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds every company whose CGC_emp contains the first eight characters (the CNPJ root) of the
    ''' given company's CNPJ. The given company is itself included in the result.
    ''' </summary>
    Public Function ConsultaEmpresaPorRaizCNPJ(empresa As Integer) As UAUADODB.Recordset

        Try
            Dim EmpresaPrincipal As New Empresas
            Dim busEmpresas As New Empresas
            EmpresaPrincipal.LoadByPrimaryKey(empresa)
            ' Substring(0, 8) throws ArgumentOutOfRangeException when the stored CNPJ has fewer
            ' than eight characters. For example, a root of 11111111 turns into the pattern
            ' '%11111111%'.
            Dim CNPJRaiz As String = "SELECT empresas.Codigo_emp FROM empresas WHERE CGC_emp like '%" & EmpresaPrincipal.CGC_emp.Substring(0, 8) & "%'"
            Dim strSQlWhere As String = CNPJRaiz
            Return busEmpresas.LoadSqlRecordset(strSQlWhere, Nothing)
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns the codes of other companies holding exactly the same CGC_emp as the given one, with
    ''' the company itself left out by the Codigo_emp &lt;&gt; filter.
    ''' </summary>
    Public Function ConsultaEmpresaPorCNPJ(empresa As Integer) As UAUADODB.Recordset

        Try
            Dim EmpresaPrincipal As New Empresas
            Dim busEmpresas As New Empresas

            EmpresaPrincipal.LoadByPrimaryKey(empresa)
            Dim strSQl As String = "SELECT Codigo_emp FROM empresas WHERE CGC_emp = '" & EmpresaPrincipal.CGC_emp & "' " &
                                                                      "  AND Codigo_emp <> " & empresa
            Dim strSQlWhere As String = strSQl
            Return busEmpresas.LoadSqlRecordset(strSQlWhere, Nothing)
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Loads every company whose CGC_emp equals the given text. Several rows are possible, and the
    ''' repository's current row is the first of them.
    ''' </summary>
    Public Function ConsultarEmpresaPorCNPJ(CNPJ As String) As Empresas

        Try
            Dim bus As New Empresas
            bus.Where.CGC_emp.Value = CNPJ
            bus.Query.Load()
            ConsultarEmpresaPorCNPJ = bus

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Both Where values are set on the same query, so the result is empty (RowCount 0) when the
    ''' code exists but holds a different CNPJ.
    ''' </summary>
    Public Function ConsultarEmpresaPorCNPJeChave(CNPJ As String, empresa As Integer) As Empresas

        Try
            Dim bus As New Empresas
            bus.Where.CGC_emp.Value = CNPJ
            bus.Where.Codigo_emp.Value = empresa
            bus.Query.Load()
            ConsultarEmpresaPorCNPJeChave = bus

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike ConsultaEmpresaPorCNPJ, the CNPJ comes from the caller. Single quotes are doubled so
    ''' they stay inside the SQL literal. busEmpresa is never used; EmpresaPrincipal runs the query.
    ''' </summary>
    Public Function ConsultaCNPJOutrasEmpresas(cnpj As String, empresa As Integer) As UAUADODB.Recordset

        Try
            Dim busEmpresa As New Empresas
            Dim EmpresaPrincipal As New Empresas

            Dim strSQl As String = "SELECT empresas.Codigo_emp FROM empresas WHERE CGC_emp = '" & Replace(cnpj, "'", "''") & "'"
            ' The exclusion is added only for empresa > 0. With 0 or a negative code, every
            ' company with that CNPJ is returned, including any that matches the caller's own
            ' record.
            If empresa > 0 Then strSQl += "   AND Codigo_emp <> " & empresa
            Dim strSQlWhere As String = strSQl
            Return EmpresaPrincipal.LoadSqlRecordset(strSQlWhere, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Lists the full Empresas rows that a user reaches through ObrUsr, ordered by code.
    ''' </summary>
    Public Function ConsultarEmpresasPorUsuario(strUsuario As String) As UAUADODB.Recordset


        Dim strSql As String

        Try

            ' The derived table takes DISTINCT Usr_uo, Emp_uo, so a user with several works in one
            ' company still yields that company once. Codigo_emp > 0 drops code 0 and any negative
            ' codes.
            strSql = "Select Empresas.* FROM Empresas " &
                     "INNER JOIN (SELECT DISTINCT Usr_uo, Emp_uo FROM ObrUsr) as Tab  " &
                     "  ON Tab.Emp_uo = Empresas.Codigo_emp  " &
                     " WHERE (Tab.Usr_uo = '" & Replace(strUsuario, "'", "''") & "')  " &
                            " AND (Empresas.Codigo_emp > 0)  " &
                    " ORDER BY Empresas.Codigo_emp"
            Dim busEmp As New Talledex.UAU.Repositorio.Empresas

            Return busEmp.LoadSqlRecordset(strSql, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the ObrUsr lookup for one user and company pair through loadDefaultView. Access is
    ''' decided purely by whether any row comes back.
    ''' </summary>
    Public Function VerificaUsuarioTemAcessoEmpresa(usuario As String, empresa As Short) As Boolean

        Try

            Dim busEmpresas As New Empresas

            Dim strSql As String = String.Format("SELECT DISTINCT Emp_uo
                       FROM ObrUsr
                      WHERE Usr_uo = '{0}'
                        AND Emp_uo = {1} ", Replace(usuario, "'", "''"), empresa)
            busEmpresas.loadDefaultView(strSql)

            ' The row count collapses to 0 or 1, which then leaves the method as a Boolean.
            Dim retorno As Integer = If(busEmpresas.RowCount = 0, 0, 1)

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the SQL text produced by MontaConsultaEmpresaObraUsuario. The builder is public, so
    ''' callers can also take the same query as a string and embed it elsewhere.
    ''' </summary>
    Public Function ConsultarEmpresaObraUsuario(strUsuario As String, empresas As String, validarStatusObra As Boolean) As UAUADODB.Recordset

        Try

            Dim busEmpresas As New Empresas
            Dim strSQL As String = MontaConsultaEmpresaObraUsuario(strUsuario, empresas, validarStatusObra)

            Return busEmpresas.LoadSqlRecordset(strSQL, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds, without running it, the query for the companies where a user has works, joining
    ''' ObrUsr to Obras on both work and company. The result has one row per emp_uo and Desc_emp.
    ''' </summary>
    Public Function MontaConsultaEmpresaObraUsuario(strUsuario As String, empresas As String, validarStatusObra As Boolean) As String

        Dim strSQl As String = "SELECT emp_uo, Desc_emp " &
            "FROM Empresas " &
            "INNER JOIN ObrUsr " &
            "   ON  Empresas.Codigo_emp = ObrUsr.emp_uo " &
            "INNER JOIN Obras " &
            "   ON  ObrUsr.obr_uo = Obras.cod_obr " &
            "   AND ObrUsr.Emp_uo = Obras.Empresa_obr " &
            " WHERE  ObrUsr.Usr_uo = '" & Replace(strUsuario, "'", "''") & "'"

        ' With validarStatusObra set, only works whose Status_obr is below 1 or equal to 3 count
        ' toward a company.
        If validarStatusObra Then
            strSQl &= " AND (Obras.Status_obr < 1 Or Obras.Status_obr = 3) "
        End If

        ' empresas is spliced verbatim into IN (...), so it must be a comma-separated list of
        ' codes such as "1,4,7", the format RetornaEmpresasFiliais produces. An empty or Nothing
        ' value adds no company filter.
        If Not String.IsNullOrEmpty(empresas) Then
            strSQl &= " AND Codigo_emp IN (" & empresas & ") "
        End If

        ' GROUP BY collapses the one-row-per-work output of the joins into one row per company.
        ' The clause has to come after all the AND conditions above.
        strSQl &= " GROUP BY emp_uo, Desc_emp " &
            " ORDER BY emp_uo"

        Return strSQl

    End Function

    ''' <summary>
    ''' Every argument is concatenated raw, so each one must carry its own keyword. For example,
    ''' strWhere "WHERE Codigo_emp &gt; 0" and strOrderBy "ORDER BY Desc_emp" give "Select * FROM
    ''' Empresas WHERE Codigo_emp &gt; 0   ORDER BY Desc_emp".
    ''' </summary>
    Public Function ConsultarTodasEmpresas(Optional strCamposRetorno As String = "*", Optional strWhere As String = "", Optional strGroupBy As String = "", Optional strOrderBy As String = "") As UAUADODB.Recordset

        Try

            Dim strSQL As String = "Select " & strCamposRetorno & " FROM Empresas " & strWhere & " " & strGroupBy & " " & strOrderBy
            Dim bus As New Empresas

            Return bus.LoadSqlRecordset(strSQL, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the companies whose AtInat_emp equals 0 as typed Empresa objects. DataSetConverter
    ''' maps the loaded DataTable rows to the list, so only the seven columns added here are
    ''' populated.
    ''' </summary>
    Public Function ObterEmpresas() As List(Of Empresa)

        Try
            Dim converterData As New DataSetConverter
            Dim listaRetorno As New List(Of Empresa)
            Dim EmpresasHelper As New Empresas
            With EmpresasHelper

                .Query.AddResultColumn(Empresas.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.CGC_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.IE_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.Endereco_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.Fone_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.InscrMunic_emp)
                .Where.AtInat_emp.Value = 0
                .Query.Load()

                ' Tables(0) is the result of the Load just above. With no matching company the
                ' converter receives an empty table.
                listaRetorno = converterData.DataTableToList(Of Empresa)(.GetDataSet.Tables(0))

            End With

            Return listaRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads a single general-configuration value under the ConfGeral section. The answer is True
    ''' only when that row exists and its Valor_cfg is greater than zero.
    ''' </summary>
    Public Function VerificarEmpresaVinculada() As Boolean

        Try
            Dim EmpresaVinculada As Boolean
            Dim BusConfigUau As New GerConfiguracoesUAU
            Dim EmpresaTalledex As New ConfigGerais
            EmpresaTalledex = BusConfigUau.ConsultarConfigGeraisPorChave("ConfGeral", "WCodigoEmpresaTalledex")
            ' A missing row and a value of zero or less both give False.
            If EmpresaTalledex.RowCount > 0 Then
                If EmpresaTalledex.Valor_cfg > 0 Then
                    EmpresaVinculada = True
                    Return EmpresaVinculada
                Else
                    EmpresaVinculada = False
                    Return EmpresaVinculada
                End If
            Else
                EmpresaVinculada = False
                Return EmpresaVinculada
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Writes the company number followed by "-0" to the one ConfGeral/StatusEmpresa setting,
    ''' encrypted through the Criptografia helper. For example, 12 is stored as the encrypted form
    ''' of "12-0".
    ''' </summary>
    Public Sub CancelarEmpresa(numeroEmpresa As Integer)

        Try
            Dim SrvConfigUau As New GerConfiguracoesUAU
            Dim empresaString As String = numeroEmpresa & "-0"
            empresaString = Criptografia.CriptografaPortalUAU(empresaString)
            SrvConfigUau.GravarConfigGerais("ConfGeral", "StatusEmpresa", empresaString)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Counterpart of CancelarEmpresa. It writes "&lt;number&gt;-1" to the same single setting, so
    ''' whichever of the two runs last decides the stored status.
    ''' </summary>
    Public Sub AtivarEmpresa(numeroEmpresa As Integer)

        Try
            Dim SrvConfigUau As New GerConfiguracoesUAU
            Dim empresaString As String = numeroEmpresa & "-1"
            empresaString = Criptografia.CriptografaPortalUAU(empresaString)
            SrvConfigUau.GravarConfigGerais("ConfGeral", "StatusEmpresa", empresaString)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Returns True only when the stored StatusEmpresa value, once decrypted, ends in "0", the
    ''' suffix CancelarEmpresa writes.
    ''' </summary>
    Public Function EmpresaCancelada(numeroEmpresa As Integer) As Boolean

        Try
            Dim SrvConfigUau As New GerConfiguracoesUAU
            Dim valorCfg As String
            valorCfg = SrvConfigUau.ConsultarConfigGerais("ConfGeral", "StatusEmpresa", "")
            ' An empty setting means nothing was ever stored. In that case the method writes the
            ' active form for numeroEmpresa first, so later calls find a value, and then returns
            ' False.
            If valorCfg <> "" Then
                ' Only the last character of the decrypted text is compared. "12-0" counts as
                ' cancelled and "12-1" as active; the number before the dash is not checked
                ' against numeroEmpresa.
                If Right(Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(valorCfg), 1) = "0" Then
                    Return True
                End If
            Else
                AtivarEmpresa(numeroEmpresa)
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the companies reachable by a login through ObrUsr, one row per company and ordered by
    ''' description. The grouping columns limit what the returned repository can hold.
    ''' </summary>
    Public Function ConsultarEmpresasDoUsuario(loginUsuario As String) As Empresas

        Try
            Using empresas As New Empresas
                With empresas
                    ' The inner join matches Empresas.Codigo_emp to ObrUsr.Emp_uo, so companies
                    ' with no ObrUsr row never appear.
                    .Joins.Add(ObrUsr.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(ObrUsr.Schema.Name).Codigo_emp.JoinColumn = ObrUsr.ColumnNames.Emp_uo

                    .Where.Codigo_emp.Operator = WhereParameter.Operand.Major
                    .Where.Codigo_emp.Value = 0
                    ' A throwaway ObrUsr repository only builds the Usr_uo condition.
                    ' AddWhereParemeter then copies that parameter into the Empresas query, so the
                    ' filter applies to the joined ObrUsr table.
                    Using obrUsr As New ObrUsr
                        obrUsr.Where.Usr_uo.Value = loginUsuario
                        .Query.AddWhereParemeter(obrUsr.Where.Usr_uo)
                    End Using


                    ' Grouping by Emp_uo, Codigo_emp and Desc_emp removes the duplicates that one
                    ' row per work would otherwise produce.
                    .Query.AddGroupBy(ObrUsr.ColumnNames.Emp_uo)
                    .Query.AddGroupBy(Repositorio.Empresas.ColumnNames.Codigo_emp)
                    .Query.AddGroupBy(Repositorio.Empresas.ColumnNames.Desc_emp)
                    .Query.AddOrderBy(Repositorio.Empresas.ColumnNames.Desc_emp, DAL.WhereParameter.Dir.ASC)

                    .Query.Load()

                    Return empresas
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Joins the codes of every EmpRH row whose EmpresaMatriz_erh is the given matrix into a comma
    ''' list, for example "4,7,9". With no filial it returns an empty string.
    ''' </summary>
    Public Function RetornaEmpresasFiliais(empresaMatriz As Integer) As String

        Try
            Dim busEmpRH As New EmpRH
            Dim empresasFiliais As String = ""
            With busEmpRH
                .Query.AddResultColumn(EmpRH.ColumnNames.Empresa_erh)
                .Where.EmpresaMatriz_erh.Value = empresaMatriz
                .Query.Load()

                While Not busEmpRH.DefaultView.EOF
                    ' The first code is added without a leading comma and every later one with
                    ' one. This keeps the string valid inside the IN (...) clauses built elsewhere
                    ' in this class.
                    empresasFiliais &= IIf(empresasFiliais = "", .Empresa_erh, "," & .Empresa_erh)
                    busEmpRH.MoveNext()
                End While
            End With

            Return empresasFiliais

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the company's description, or "" when the code does not exist. ISNULL also maps a
    ''' null Desc_emp to '', so the caller never receives DBNull.
    ''' </summary>
    Public Function ConsultarDescricaoEmpresa(codigoEmp As Short) As String

        Dim strDescricao As String = ""
        Dim busEmp As New Empresas

        Try
            busEmp.loadDefaultView(String.Format(" SELECT ISNULL(Desc_emp, '') AS Desc_emp FROM Empresas WHERE Codigo_emp = {0} ", codigoEmp))

            If busEmp.RowCount > 0 Then strDescricao = busEmp.Desc_emp

            Return strDescricao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns up to limitarRetornoEm companies with their basic registration data and the EmpRH
    ''' legal-nature code. The inner join with EmpRH drops companies that have no EmpRH row.
    ''' </summary>
    Public Function ConsultarDadosBasicosEmpresasPorFiltro(empresa As Integer, descricaoEmpresa As String, cnpj As String, limitarRetornoEm As Integer) As Talledex.UAU.Repositorio.Empresas

        Try

            Dim strSQl As String = " Select top " & limitarRetornoEm.ToString & " Codigo_emp,CGC_emp,Desc_emp,InscrMunic_emp,IE_emp,CEP_emp,Endereco_emp,Setor_emp,Cidade_emp,UF_emp,email_emp,EmpRH.CodNatJur_erh from Empresas join EmpRH ON EmpRH.Empresa_erh = Codigo_emp"

            ' A WHERE clause is added only when at least one filter is given. Code 0 with empty
            ' texts returns the first N companies without a filter.
            If Not (empresa = 0 And String.IsNullOrEmpty(cnpj) And String.IsNullOrEmpty(descricaoEmpresa)) Then

                strSQl &= " WHERE "

                Dim strwhere As String = ""

                ' Each supplied filter is OR'ed with the others, so any single match is enough.
                ' For example, empresa 3 and cnpj "11%" give "Codigo_emp = 3 OR  CGC_emp
                ' like'11%'".
                If empresa > 0 Then
                    strwhere &= "Codigo_emp = " & empresa.ToString
                End If

                If Not String.IsNullOrEmpty(descricaoEmpresa) Then
                    ' The text goes into LIKE as given, with quotes doubled and no wildcards
                    ' added. A caller wanting partial matches must include % itself.
                    strwhere += IIf(strwhere <> String.Empty, " OR ", String.Empty) & " Desc_emp like'" & Replace(descricaoEmpresa, "'", "''") & "'"
                End If

                If Not String.IsNullOrEmpty(cnpj) Then
                    strwhere += IIf(strwhere <> String.Empty, " OR ", String.Empty) & " CGC_emp like'" & Replace(cnpj, "'", "''") & "'"
                End If

                strSQl &= strwhere


            End If

            Dim busEmp As New Talledex.UAU.Repositorio.Empresas
            busEmp.loadDefaultView(strSQl)

            Return busEmp

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Gives the same rows as MontaConsultaEmpresaObraUsuario with validarStatusObra True and no
    ''' company list: companies where the user has works whose Status_obr is below 1 or equal to 3.
    ''' </summary>
    Public Function ConsultarEmpresasParaUsuariosVinculados(usuarioLogado As String) As UAUADODB.Recordset

        Try

            Dim bus As New Empresas
            Dim sb As New Text.StringBuilder
            With sb
                .Append("SELECT emp_uo, Desc_emp")
                .AppendLine(" FROM (Empresas INNER JOIN ObrUsr ON Empresas.Codigo_emp = ObrUsr.emp_uo")
                .AppendLine(" INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr")
                .AppendLine(" AND ObrUsr.Emp_uo = Obras.Empresa_obr)")
                .AppendLine(String.Format("WHERE ObrUsr.usr_uo = '{0}' AND ", Replace(usuarioLogado, "'", "''")))
                .AppendLine(" (Obras.status_obr < 1 OR Obras.status_obr = 3)")
                .AppendLine(" GROUP BY emp_uo, Desc_emp ")
                .AppendLine(" ORDER BY emp_uo")
            End With

            Return bus.LoadSqlRecordset(sb.ToString, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when EmpFiscal holds a row for the company with ContabilizaPagadora_efisc = 1. A
    ''' missing EmpFiscal row gives False.
    ''' </summary>
    Public Function EmpresaContabilizaNaFolhaPgto(codEmpresa As Integer) As Boolean

        Dim bus As New Empresas

        Try
            Dim res As Boolean = False

            Dim strSQL As String = String.Format("SELECT Empresa_efisc FROM EmpFiscal WHERE Empresa_efisc = {0} AND ContabilizaPagadora_efisc = 1", codEmpresa)

            If bus.LoadSqlRecordset(strSQL, Nothing).RecordCount > 0 Then res = True

            Return res

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns, as pipe-separated text, the company and work pairs with HR records on the reference
    ''' month that the user has no ObrUsr permission for. sqlCondicoes narrows the rows further and
    ''' must begin with AND.
    ''' </summary>
    Private Function RetornarObrasSemPermissao(sqlCondicoes As String, dataMesReferencia As String, usuarioLogado As String) As String

        Dim bus As New Empresas
        Dim sb As New Text.StringBuilder
        Dim sbObrasSemPermissao As New Text.StringBuilder
        Dim rs As Recordset

        Try

            With sb
                ' The UNION merges regular HR entries from CapRhEmpresa with complementary
                ' rescissions from Rescisao. The rescission dates DataSefip_Res are exposed under
                ' the DataFolha_CapEmp name of the first branch.
                .AppendLine("SELECT DISTINCT ObrasCap, EmpresasCap FROM ")
                .AppendLine("  ( ")
                .AppendLine("    SELECT Empresa_CapEmp AS EmpresasCap, Obra_CapEmp AS ObrasCap, DataFolha_CapEmp, NumCapRh_CapEmp ")
                .AppendLine("    FROM CapRhEmpresa ")
                .AppendLine("    UNION ")
                .AppendLine("    SELECT Empresa_CapRH, Obra_CapRH, DataSefip_Res, Num_CapRh  ")
                .AppendLine("    FROM Rescisao ")
                .AppendLine("    INNER JOIN CapacitacaoRH ")
                .AppendLine("        ON  NumCapRH_Res = Num_CapRH ")
                .AppendLine("        AND Complementar_Res = 1 ")
                .AppendLine(" ) AS CapRH ")
                ' The left join tries to find permission for this user on each work. The date
                ' condition inside ON matches the one in WHERE, so only rows of the reference
                ' month take part.
                .AppendLine(" LEFT JOIN ObrUsr  ")
                .AppendLine("    ON CapRH.EmpresasCap = ObrUsr.emp_uo ")
                .AppendLine("    AND CapRH.ObrasCap =  ObrUsr.Obr_uo ")
                .AppendLine(String.Format("   AND usr_uo = '{0}'", Replace(usuarioLogado, "'", "''")))
                .AppendLine(String.Format("   AND CapRH.DataFolha_CapEmp = {0} ", MetodosGerais.FormatarDataBD(dataMesReferencia)))
                ' Keeping rows where ObrUsr.emp_uo IS NULL leaves just the works without a
                ' matching permission, which is the anti-join that gives the method its result.
                .AppendLine("WHERE  ObrUsr.emp_uo IS NULL ")
                .AppendLine(String.Format("   AND CapRH.DataFolha_CapEmp = {0} ", MetodosGerais.FormatarDataBD(dataMesReferencia)))
                .AppendLine(String.Format("  {0} ", sqlCondicoes))
                .AppendLine(" ORDER BY EmpresasCap")

                rs = bus.LoadSqlRecordset(.ToString, Nothing)

                ' The header line "EMPRESA|OBRA" is written only when at least one row exists.
                ' With no missing permission the method returns an empty string, which callers can
                ' test directly.
                If Not rs.EOF Then
                    sbObrasSemPermissao.AppendLine("EMPRESA|OBRA")

                    While Not rs.EOF
                        ' Each pair becomes one line such as "3|OBRA1", in the same column order
                        ' as the header.
                        sbObrasSemPermissao.AppendLine(rs.Fields("EmpresasCap").Value & "|" & rs.Fields("ObrasCap").Value)
                        rs.MoveNext()
                    End While
                End If
            End With

            Return sbObrasSemPermissao.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' empresas is a comma list of company codes spliced into IN (...), for example "1,4". The
    ''' shared builder does the rest.
    ''' </summary>
    Public Function RetornarObrasSemPermissaoPorEmpresa(empresas As String, dataMesReferencia As String, usuarioLogado As String) As String

        Dim sbCondicao As New Text.StringBuilder

        Try

            With sbCondicao
                .AppendLine(String.Format(" AND CapRH.EmpresasCap IN ({0}) ", empresas))
            End With

            Return RetornarObrasSemPermissao(sbCondicao.ToString, dataMesReferencia, usuarioLogado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' numCapRh is a comma list of NumCapRh_CapEmp values spliced into IN (...). The rescission
    ''' branch supplies Num_CapRh under that same column name, so complementary rescissions match as
    ''' well.
    ''' </summary>
    Public Function RetornarObrasSemPermissaoPorFuncionario(numCapRh As String, dataMesReferencia As String, usuarioLogado As String) As String

        Dim sbCondicao As New Text.StringBuilder

        Try

            With sbCondicao
                .AppendLine(String.Format("   AND  CapRH.NumCapRh_CapEmp IN ({0})", numCapRh))
            End With

            Return RetornarObrasSemPermissao(sbCondicao.ToString, dataMesReferencia, usuarioLogado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' COALESCE turns a null IncetivadorCultural_emp into 0 before the value is cast to Integer.
    ''' </summary>
    Public Function BuscarIncetivadorCultural(codigoEmpresa As Integer) As Integer

        Dim IncentivadorCult As Integer
        Dim busEmp As New Empresas
        Dim strSQLEmpresa As String

        Try
            strSQLEmpresa = String.Format("SELECT COALESCE(IncetivadorCultural_emp,0) AS IncetivadorCultural_emp
                        FROM Empresas
                        WHERE Codigo_emp = {0}", codigoEmpresa)
            busEmp.loadDefaultView(strSQLEmpresa)

            IncentivadorCult = CType(busEmp.DefaultView.Fields("IncetivadorCultural_emp").Value, Integer)

            Return IncentivadorCult

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the city registration of one work from ObraFiscal. Both a null value and the DBNull
    ''' test below give "".
    ''' </summary>
    Public Function BuscarMatriculaPrefeitura(codigoEmpresa As Integer, obra As String) As String

        Dim matPref As String
        Dim busObra As New Obras
        Dim strSQLEmpresa As String

        Try
            strSQLEmpresa = String.Format("SELECT MatriculaObraPrefeitura_ofisc
                        FROM ObraFiscal
                        WHERE Empresa_ofisc = {0}
                            AND Obra_ofisc ='{1}'", codigoEmpresa, Replace(obra, "'", "''"))
            busObra.loadDefaultView(strSQLEmpresa)

            If IsDBNull(busObra.DefaultView.Fields("MatriculaObraPrefeitura_ofisc").Value) Then
                Return ""

            Else
                matPref = busObra.DefaultView.Fields("MatriculaObraPrefeitura_ofisc").Value
            End If

            Return matPref

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Both ByRef outputs are cleared before the lookup. A missing EmpRH row therefore leaves them
    ''' as "" rather than holding the caller's previous values.
    ''' </summary>
    Public Sub BuscaDadosEmpRH(empresa As Integer, ByRef mesAberto As String, ByRef mesFechado As String)

        Dim busEmpRH As New EmpRH
        Try
            busEmpRH = ConsultaEmpRH(empresa)
            mesAberto = ""
            mesFechado = ""
            If busEmpRH.RowCount > 0 Then
                mesAberto = busEmpRH.DataMesFolha_erh
                mesFechado = busEmpRH.DataUltMes_erh
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    '''  Validar Data de fechamento dos meses folha abertos das empresas filiais.
    ''' </summary>
    ''' <remarks>TFS 3131625: [Folha de Pagamento] Implementar validação para as empresas que serão fechadas, é a data mais recente de mes folha que está sendo fechado/encerrado.</remarks>
    Public Function ValidarDataDeFechamento(empresas As String, mesReferencia As Date) As ResultadoExecucao

        ' Reports success only when every selected EmpRH row has DataMesFolha_erh equal to
        ' mesReferencia. Each mismatching company adds one line to the column-formatted message.
        Dim sbMensagemErro As New Text.StringBuilder
        Dim objRetorno As New ResultadoExecucao With {.Sucesso = True}

        Try
            Using busEmpRH As New EmpRH
                With busEmpRH
                    ' The whole empresas string goes to the Contains operand as the value for
                    ' Empresa_erh. Which rows match depends on how the DAL expands that operand.
                    .Where.Empresa_erh.Operator = WhereParameter.Operand.Contains
                    .Where.Empresa_erh.Value = empresas
                    .Query.Load()

                    While Not .DefaultView.EOF
                        ' Date.Equals compares the full value, day and time included. A
                        ' mesReferencia that differs only by day from the open month still counts
                        ' as a mismatch.
                        If Not .DataMesFolha_erh.Equals(mesReferencia) Then
                            objRetorno.Sucesso = False
                            sbMensagemErro.AppendLine(.Empresa_erh & "| " & .DataMesFolha_erh & "| " & mesReferencia & "| O mês folha que está sendo fechado, não é o último mês folha aberto. Atualize o mês de referência.")
                        End If
                        .DefaultView.MoveNext()
                    End While
                End With

                ' The header "Cod.Emp.|Mês aberto|Mês de fechamento|Observação" is prepended only
                ' when errors exist. Its four pipe columns line up with the four widths in
                ' "10;15;20;110" given to DevolveMensagensEmColunas.
                If Not objRetorno.Sucesso Then
                    objRetorno.AddMensagem(New GerCalculoFolha().DevolveMensagensEmColunas("Cod.Emp.|Mês aberto|Mês de fechamento|Observação" & vbNewLine & sbMensagemErro.ToString, "10;15;20;110", 190))
                End If
            End Using

            Return objRetorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' With empresa 0 or less no filter is set, so every EmpRH row loads. Methods that read a
    ''' single column then see whichever row comes first.
    ''' </summary>
    Public Function ConsultaEmpRH(empresa As Integer) As EmpRH

        Dim busEmpRH As New EmpRH

        Try
            With busEmpRH
                If empresa > 0 Then .Where.Empresa_erh.Value = empresa
                .Query.Load()
                ConsultaEmpRH = busEmpRH
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consultar Empresa filtrando pela coluna  DataMesFolha_erh de EmpRH.
    ''' </summary>
    ''' <returns>Retorno de uma coleção de informações de empresas, filtrando pela data de mês folha.</returns>
    ''' <remarks>Pode futuramente ser melhorado para uma implementação com parâmetros.</remarks>
    ''' <history>TFS 2359532: [Folha de Pagamento] Criar a rotina de fechamento das Empresas.</history>
    Public Function ConsultaEmpRHComMesFolha() As EmpRH

        ' Loads the EmpRH rows whose DataMesFolha_erh is set, meaning companies that have an open
        ' payroll month.
        Dim busEmpRH As New EmpRH

        Try
            With busEmpRH
                .Where.DataMesFolha_erh.Operator = WhereParameter.Operand.IsNotNull
                .Where.DataMesFolha_erh.Value = WhereParameter.Operand.IsNotNull
                .Query.Load()
                ConsultaEmpRHComMesFolha = busEmpRH
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' InserirEmpRH, AlterarEmpRH and DeleterEmpRH each use a fresh EmpRH repository and pass the
    ''' info object straight through. They add no checks of their own.
    ''' </summary>
    Public Sub InserirEmpRH(infoEmpRH As EmpRHInfo)

        Try
            Dim busEmpRH As New EmpRH
            busEmpRH.Insert(infoEmpRH)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarEmpRH(infoEmpRH As EmpRHInfo)

        Try
            Dim busEmpRH As New EmpRH
            busEmpRH.Alter(infoEmpRH)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub DeleterEmpRH(infoEmpRH As EmpRHInfo)

        Try
            Dim busEmpRH As New EmpRH
            busEmpRH.Delete(infoEmpRH)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads DataMesFolha_erh from the current row of ConsultaEmpRH. VerificaSeDataEmMesAberto
    ''' relies on this value.
    ''' </summary>
    Public Function RetornaMesAberto(empresa As Integer) As Date

        Dim busEmpRH As New EmpRH

        Try


            busEmpRH = ConsultaEmpRH(empresa)
            Return busEmpRH.DataMesFolha_erh

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gives the open month as text, or "" when the stored date is before the year 2000. For
    ''' example, the default Date value (year 1) becomes "".
    ''' </summary>
    Public Function RetornaMesAbertoStr(empresa As Integer) As String

        Try

            Dim mesAberto As String = RetornaMesAberto(empresa).ToString
            ' The date goes through ToString and back through CDate, so the round trip depends on
            ' the current culture's date format.
            If CDate(mesAberto).Year < 2000 Then mesAberto = ""
            Return mesAberto

        Catch ex As Exception
            ' Unlike the other methods, any failure here (no row, a null date, a parse error) is
            ' swallowed and reported as "".
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Reads DataUltMes_erh, the last closed month, from the current row of ConsultaEmpRH.
    ''' VerificaSeEmMesFechado uses it.
    ''' </summary>
    Public Function RetornaMesFechado(empresa As Integer) As Date

        Dim busEmpRH As New EmpRH

        Try

            busEmpRH = ConsultaEmpRH(empresa)
            Return busEmpRH.DataUltMes_erh

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when mesReferencia falls on or before the last closed month. A closed month of March
    ''' and a reference in February give True; a reference in April gives False.
    ''' </summary>
    Public Function VerificaSeEmMesFechado(empresa As Integer, mesReferencia As Date, Optional importacao As Boolean = False) As Boolean

        Try

            Dim mesFechado As Date = RetornaMesFechado(empresa)
            ' Comparing a Date with Nothing tests for the default Date. With no closed month, an
            ' import is allowed (False) and every other operation is treated as closed (True).
            If mesFechado = Nothing And importacao = True Then Return False
            If mesFechado = Nothing And importacao = False Then Return True
            Return (mesReferencia <= mesFechado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only month and year are compared, so any day inside the open month counts. An open month of
    ''' May 1 matches a reference of May 31.
    ''' </summary>
    Public Function VerificaSeDataEmMesAberto(empresa As Integer, mesReferencia As Date) As Boolean

        Try

            Dim mesAberto As Date = RetornaMesAberto(empresa)
            If mesAberto.Month = mesReferencia.Month AndAlso mesAberto.Year = mesReferencia.Year Then Return True
            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso False here means the company is a filial, because its EmpresaMatriz_erh is not null.
    ''' The message naming evento is added only when geraMsg is True.
    ''' </summary>
    Public Function VerificaSeEmpresaFilial(Empresa As String, Optional geraMsg As Boolean = False, Optional evento As String = "")

        Dim bus As New EmpRH
        Dim resultadoExecucao As New ResultadoExecucao
        Try

            resultadoExecucao.Sucesso = True
            bus.Query.AddResultColumn(EmpRH.ColumnNames.EmpresaMatriz_erh)
            bus.Where.Empresa_erh.Value = Empresa
            bus.Query.Load()

            If Not bus.IsColumnNull(EmpRH.ColumnNames.EmpresaMatriz_erh) Then
                resultadoExecucao.Sucesso = False
                If geraMsg Then resultadoExecucao.AddMensagem($"Para empresas filiais não é permitido gerar o evento {evento}")
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The S-1000 record key is simply the company code as text, for example 12 becomes "12".
    ''' </summary>
    Public Function RetornaChaveRegistroS1000(codigoEmpresa As Integer) As String
        Return codigoEmpresa.ToString
    End Function

    ''' <summary>
    ''' Inserts or updates: an empty lookup on the EmpRh_TerRh and CodTerc_TerRh pair triggers an
    ''' insert, and otherwise the existing row is altered.
    ''' </summary>
    Public Sub AtualizaTerceiroRH(infoTercRH As TerceirosRHInfo)

        Try
            Dim busTercRh As New TerceirosRH
            If ConsultaTerceiroRH(infoTercRH.EmpRh_TerRh, infoTercRH.CodTerc_TerRh).DefaultView.EOF Then
                InserirTerceiroRH(infoTercRH)
            Else
                AlterarTerceiroRH(infoTercRH)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function ConsultaTerceiroRH(empresa As Integer, terceiro As String) As TerceirosRH

        Dim busTerRH As New TerceirosRH

        Try
            With busTerRH
                .Where.EmpRh_TerRh.Value = empresa
                ' In VB, a String compared with Nothing also equals "". So an empty or Nothing
                ' terceiro leaves the filter off and loads every third party of the company.
                If terceiro <> Nothing Then .Where.CodTerc_TerRh.Value = terceiro
                .Query.Load()
                ConsultaTerceiroRH = busTerRH
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub InserirTerceiroRH(infoTercRH As TerceirosRHInfo)

        Dim busTerRH As New TerceirosRH

        Try
            busTerRH.Insert(infoTercRH)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlterarTerceiroRH(infoTercRH As TerceirosRHInfo)

        Dim busTerRH As New TerceirosRH

        Try
            busTerRH.Alter(infoTercRH)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub DeleterTerceiroRH(infoTercRH As TerceirosRHInfo)

        Dim busTerRH As New TerceirosRH

        Try
            busTerRH.Delete(infoTercRH)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the length-of-service additional rows of one earning/deduction code, ordered by that
    ''' same column.
    ''' </summary>
    Public Function ConsultarAdicTempoServicosPorProventoDesconto(codigoProventoDesconto As Integer) As Talledex.UAU.Repositorio.AdicTempoServ

        Dim BusAdicTemp As New Talledex.UAU.Repositorio.AdicTempoServ
        Try

            BusAdicTemp.Where.CodProvDesc_AdT.Value = codigoProventoDesconto

            BusAdicTemp.Query.AddOrderBy(Talledex.UAU.Repositorio.AdicTempoServ.ColumnNames.CodProvDesc_AdT, WhereParameter.Dir.ASC)

            BusAdicTemp.Query.Load()
            ConsultarAdicTempoServicosPorProventoDesconto = BusAdicTemp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one company together with two groups of people: the responsible party whose signature
    ''' is printed (Responsavel), and the responsible accountant (Contador) with the accountant's
    ''' CRC number. Each group is reached through its own filtered EmpResponsavel derived table.
    ''' </summary>
    Public Function ConsultarResponsaveisPorAssinarPelaEmpresa(ByVal codigoEmpresa As Integer) As Talledex.UAU.Repositorio.Empresas

        Try

            Dim busEmpresas As New Talledex.UAU.Repositorio.Empresas
            With busEmpresas
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Empresas.ColumnNames.Codigo_emp)
                .Query.AddResultExpression("Responsavel.Nome_pes", "NomeReponsavel")
                ' The mask depends on Tipo_pes: 1 gives the 2.3.3/4-2 layout of a 14-digit CNPJ,
                ' and any other value gives the 3.3.3-2 layout of an 11-digit CPF. The same CASE
                ' is repeated for the accountant below.
                .Query.AddResultExpression("CASE Responsavel.Tipo_pes " &
                                               "When 1 " &
                                               "Then LEFT(Responsavel.Cpf_pes, 2) + '.' + SUBSTRING(Responsavel.Cpf_pes,3,3) + '.' + SUBSTRING(Responsavel.Cpf_pes,6,3) + '/' + SUBSTRING(Responsavel.Cpf_pes,9,4) + '-' + RIGHT(Responsavel.Cpf_pes,2) " &
                                           "ELSE LEFT(Responsavel.Cpf_pes,3) + '.' + SUBSTRING(Responsavel.Cpf_pes,4,3) + '.' + SUBSTRING(Responsavel.Cpf_pes,7,3) + '-' + RIGHT(Responsavel.Cpf_pes,2) " &
                                         "END", "CPFResponsavel")
                .Query.AddResultExpression("Responsavel.Tipo_pes", "TipoCpfCnpjRes")
                .Query.AddResultExpression("Responsavel.cod_pes", "CodigoResponsavel")
                .Query.AddResultExpression("Contador.Nome_pes", "NomeContador")
                .Query.AddResultExpression("CASE Contador.Tipo_pes" &
                                           " WHEN 1" &
                                               " THEN LEFT(Contador.Cpf_pes,2) + '.' + SUBSTRING(Contador.Cpf_pes,3,3) + '.' + SUBSTRING(Contador.Cpf_pes,6,3) + '/' + SUBSTRING(Contador.Cpf_pes,9,4) + '-' + RIGHT(Contador.Cpf_pes,2) " &
                                           "ELSE LEFT(Contador.Cpf_pes,3) + '.' + SUBSTRING(Contador.Cpf_pes,4,3) + '.' + SUBSTRING(Contador.Cpf_pes,7,3) + '-' + RIGHT(Contador.Cpf_pes,2) " &
                                           "END", "CPFContador")
                .Query.AddResultExpression("Contador.Tipo_pes", "TipoCpfCnpjCont")
                ' CRC is filled only for a document whose TipoEntClasse_Doc equals 5 and left as
                ' '' otherwise, so a row with a non-matching document still appears.
                .Query.AddResultExpression("CASE WHEN TipoEntClasse_Doc = 5 THEN Registro_Doc ELSE '' END", "CRC")

                .Query.AddResultColumn("[EmpResponsavel].CodCargo_epr", "CodCargo_epr")

                ' COALESCE falls back to 'Sócio-Diretor' when the responsible party has no
                ' matching Cargos row or the description is null.
                .Query.AddResultExpression("COALESCE(Cargos.Descr_cad, 'Sócio-Diretor', Cargos.Descr_cad)", "CargoResponsavel")

                Dim strSql As String
                Dim busEmpResponsavel As New Talledex.UAU.Repositorio.EmpResponsavel
                busEmpResponsavel.Where.ImprimeAssinatura_epr.UseParameter = False
                busEmpResponsavel.Where.ImprimeAssinatura_epr.Value = 1
                ' The SQL generated from this EmpResponsavel filter becomes a derived table
                ' aliased "EmpResponsavel". Its Empresa_epr column is joined to Codigo_emp on the
                ' next line.
                .Joins.Add(busEmpResponsavel.Query.GenerateSQL("AND"), "EmpResponsavel", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("EmpResponsavel").Codigo_emp.JoinColumn = "Empresa_epr"
                .Joins.Add("Pessoas", "Responsavel", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("Responsavel").AddJoinCondition(.Joins("EmpResponsavel"), Talledex.UAU.Repositorio.EmpResponsavel.Parameters.CodPes_epr, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                .Joins.Add("Cargos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cargos").AddJoinCondition(.Joins("EmpResponsavel"), Talledex.UAU.Repositorio.EmpResponsavel.Parameters.CodCargo_epr, WhereParameter.Operand.Equal).JoinColumn = "Cod_cad"

                Dim busEmpResponsavelContadorResp As New Talledex.UAU.Repositorio.EmpResponsavel
                busEmpResponsavelContadorResp.Where.ContadorResponsavel_epr.UseParameter = False
                busEmpResponsavelContadorResp.Where.ContadorResponsavel_epr.Value = 1
                ' A second derived table, aliased separately, holds only the accountant rows.
                ' Because both are left joins, a company with several matching rows in either
                ' table returns one row per combination.
                .Joins.Add(busEmpResponsavelContadorResp.Query.GenerateSQL("AND"), "EmpResponsavelContadorResp", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("EmpResponsavelContadorResp").Codigo_emp.JoinColumn = "Empresa_epr"
                .Joins.Add("Pessoas", "Contador", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("Contador").AddJoinCondition(.Joins("EmpResponsavelContadorResp"), Talledex.UAU.Repositorio.EmpResponsavel.Parameters.CodPes_epr, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                ' PesFis and then PessoasDoc are joined from Contador, so the CRC document is
                ' looked up for the accountant only, never for the signing responsible party.
                .Joins.Add("PesFis", JoinParameter.enumJoinType.LeftJoin)
                .Joins("PesFis").AddJoinCondition(.Joins("Contador"), Talledex.UAU.Repositorio.Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "Cod_pf"

                ' The document subquery keeps only rows whose Tipo_Doc is the CRC member of
                ' enumTipoEtapaDocumento, which is spliced in as its numeric value.
                strSql = "SELECT Registro_Doc, OrgaoEmissor_Doc, UF_Doc, DataEmissao_Doc, DataValidade_Doc, TipoEntClasse_Doc, SeqConselho_Doc, CodPes_Doc " &
                         "FROM pessoasdoc " &
                         "WHERE Tipo_Doc = " & enumTipoEtapaDocumento.CRC

                .Joins.Add(strSql, "PessoasDoc", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("PessoasDoc").AddJoinCondition(.Joins("PesFis"), Talledex.UAU.Repositorio.PesFis.Parameters.Cod_pf, WhereParameter.Operand.Equal).JoinColumn = "CodPes_Doc"

                .Where.Codigo_emp.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Equal
                .Where.Codigo_emp.Value = codigoEmpresa
                .Query.Load()

            End With

            Return busEmpresas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the company's identification and address for invoice use, under the aliases the
    ''' invoice code reads. Complemento is always ''.
    ''' </summary>
    Public Function ConsultarEmpresaNotaFiscal(ByVal codigoEmpresa As Integer) As UAUADODB.Recordset

        Dim busEmpresa As New Empresas
        Dim sb As New Text.StringBuilder

        Try

            sb.AppendLine("SELECT Desc_emp, TipoInsc_emp AS TipoPes, CGC_emp AS CNPJ, IE_emp AS InscEstadual, InscrMunic_emp AS InscMunicipal, ")
            sb.AppendLine("   NumEnd_emp AS NumEndereco, '' AS Complemento, Endereco_emp AS Endereco, CEP_emp AS CEP, Setor_emp AS Bairro,  ")
            sb.AppendLine("   Cidade_emp AS Cidade, UF_emp AS UF, NumCid_emp AS CodigoCidade, NumBrr_emp AS NumBairro, NumLogr_emp AS NumLogradouro,  ")
            ' Nation and IBGE code come first from the city of the company's neighbourhood,
            ' through LogBairro and Bairro. The company's own NumCid_emp city is the fallback when
            ' that path yields null.
            sb.AppendLine("   ISNULL(Nacao.Codigo_Nacao, NacaoEmpresa.Codigo_Nacao) AS CodNacao, ")
            ' EmpFiscal is left-joined, so a company without fiscal settings still returns, with
            ' the _efisc columns null.
            sb.AppendLine("   ISNULL(Cidades.CodIBGE_cid, CidadesEmpresa.CodIBGE_cid) AS CodIBGE, PorcCreditoSimplesNacional_efisc, RegTributario_efisc, ")
            sb.AppendLine("   Email_emp AS Email, DDDFone_emp AS DDDFone, Fone_emp AS Fone, TipoContribuinteICMS_efisc")
            sb.AppendLine("FROM Empresas ")
            sb.AppendLine("LEFT JOIN Cidades AS CidadesEmpresa ")
            sb.AppendLine("  ON Empresas.NumCid_emp = CidadesEmpresa.Num_cid ")
            sb.AppendLine("LEFT JOIN Nacao AS NacaoEmpresa ")
            sb.AppendLine("  ON NacaoEmpresa.Codigo_Nacao = CidadesEmpresa.CodNacao_cid ")
            sb.AppendLine("LEFT JOIN LogBairro ")
            sb.AppendLine("  ON LogBairro.NumBrr_logBrr = Empresas.NumBrr_emp ")
            sb.AppendLine("  AND LogBairro.NumLogr_logBrr = Empresas.NumLogr_emp ")
            sb.AppendLine("LEFT JOIN Logradouro ")
            sb.AppendLine("   ON LogBairro.NumLogr_logBrr = Logradouro.Num_logr ")
            sb.AppendLine("LEFT JOIN Bairro ")
            sb.AppendLine("   ON LogBairro.NumBrr_logBrr = Bairro.Num_brr ")
            sb.AppendLine("LEFT JOIN Cidades ")
            sb.AppendLine("   ON Bairro.NumCid_brr = Cidades.Num_cid ")
            sb.AppendLine("LEFT JOIN Nacao ")
            sb.AppendLine("   ON Cidades.CodNacao_cid = Nacao.Codigo_Nacao ")
            sb.AppendLine("LEFT JOIN EmpFiscal ")
            sb.AppendLine("   ON EmpFiscal.Empresa_efisc = Empresas.Codigo_emp ")
            sb.AppendLine("WHERE Codigo_emp = " & codigoEmpresa)

            Return busEmpresa.LoadSqlRecordset(sb.ToString, Nothing, CommandTypeEnum.adCmdText)


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' BuscarDadosImpostosEmpresa - Busca Dados de Imposto no EmpFiscal por Codigo/Empresa
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo Empresa</param>
    ''' <returns>EmpFiscal por Codigo</returns>
    ''' <remarks>[Pessoas Imposto] Ler e mostrar Insc.Estadual do Estabelecimento nas transações de Sub.Trib.</remarks>
    ''' <history>Criado - TFS 3233812</history>
    Public Function BuscarDadosImpostosEmpresa(ByVal codigoEmpresa As Integer) As UAUADODB.Recordset

        ' Returns the company's tax settings for entry operations. The PIS/COFINS situation codes
        ' come from the entry application configured in EmpFiscal.
        Dim busEmpresa As New Empresas
        Dim sb As New Text.StringBuilder

        Try
            sb.AppendLine("SELECT RedIcms_emp, UF_emp, IpiIsenta_emp, NumApiEntrada_efisc, NumApiEntradaServ_efisc, ")
            ' ISNULL prefers the insumo PIS/COFINS row and falls back to the product PIS/COFINS
            ' row when the insumo row is missing.
            sb.AppendLine("   ISNULL(AplicacaoInsumoPisCofins.NumSTPis_aipc,AplicacaoProdutoPisCofins.NumSTPisOper_appc) AS NumSTPisEntrada, ")
            sb.AppendLine("   ISNULL(AplicacaoInsumoPisCofins.NumSTCofins_aipc,AplicacaoProdutoPisCofins.NumSTCofinsOper_appc) AS NumSTCofinsEntrada, ")
            sb.AppendLine("   AplicacaoProdInsumo.NumSTIcms_api AS NumSTIcmsEntrada, ")
            sb.AppendLine("   EmpFiscal.PorcCreditoSimplesNacional_efisc, EmpFiscal.RegTributario_efisc, SerieNFEntradaServ_efisc ")
            sb.AppendLine("FROM Empresas ")
            sb.AppendLine("LEFT JOIN EmpFiscal ")
            sb.AppendLine("   ON Empresas.Codigo_emp = EmpFiscal.Empresa_efisc ")

            ' Aplicação de Serviço
            sb.AppendLine("LEFT JOIN AplicacaoProdInsumo  ")
            sb.AppendLine("   ON EmpFiscal.NumApiEntrada_efisc = AplicacaoProdInsumo.Num_api  ")
            sb.AppendLine("LEFT JOIN AplicacaoInsumoPisCofins  ")
            sb.AppendLine("   ON Num_aipc = AplicacaoProdInsumo.Num_api  ")

            ' Aplicação de Produto
            sb.AppendLine("LEFT JOIN AplicacaoProdutoPisCofins  ")
            sb.AppendLine("   ON Num_appc = AplicacaoProdInsumo.Num_api  ")
            ' The product PIS/COFINS row must also match the company's RegTributario_efisc, read
            ' from EmpFiscal by a scalar subquery.
            sb.AppendLine($"   AND AplicacaoProdutoPisCofins.RegTributario_appc = (SELECT RegTributario_efisc FROM EmpFiscal WHERE Empresa_efisc = {CStr(codigoEmpresa)}) ")

            sb.AppendLine("WHERE Codigo_emp = " & codigoEmpresa)

            Return busEmpresa.LoadSqlRecordset(sb.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the ICMS-reduction related settings, the fiscal regime, and the economic activity of
    ''' the company's own establishment. OptSimples_emp is coalesced to 0.
    ''' </summary>
    Public Function BuscarConfigRedICMSEmp(codEmpresa As Integer) As Talledex.UAU.Repositorio.Empresas

        Dim busEmp As New Empresas
        Try

            ' Requiring CodObr_Est IS NULL in the join keeps only the establishment not tied to
            ' any work, so work-level establishments do not multiply the row.
            Dim strSQL As String = String.Format("SELECT Empresas.RedIcms_emp, 
                           Empresas.UF_emp, 
                           Empresas.IpiIsenta_emp, 
                           COALESCE(Empresas.OptSimples_emp, 0) AS OptSimples_emp, 
                           AtividadeEconomica.Codigo_aec, 
                           AtividadeEconomica.Descricao_aec, 
                           NumApiSaida_efisc, 
                           EmpFiscal.PorcCreditoSimplesNacional_efisc, 
                           EmpFiscal.RegTributario_efisc, 
                           EmpFiscal.NumApiSaidaServ_efisc,
                           EmpFiscal.CalculoICMSDesonerado_efisc
                    FROM Empresas 
                    LEFT JOIN EmpFiscal 
                       ON Empresas.Codigo_emp = EmpFiscal.Empresa_efisc 
                    LEFT JOIN Estabelecimento 
                        ON  CodEmp_Est = Empresas.Codigo_emp 
                        AND CodObr_Est IS NULL 
                    LEFT JOIN AtividadeEconomica 
                        ON  CodAtvEco_Est = AtividadeEconomica.Codigo_aec 
                    WHERE Empresas.Codigo_emp = {0}", codEmpresa)

            busEmp.loadDefaultView(strSQL)

            Return busEmp

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <param name="retornaConfig">
    ''' 0 - Retorna todas empresas configuradas em ConfigCapVendaEmpresa
    ''' 1 - Retorna apenas uma empresa
    ''' </param>
    ''' <param name="intEmpresa">
    ''' Código da empresa
    ''' </param>
    ''' <remarks>TFS 1309062: [Contas a Pagar e Receber] Configurações da capa de venda.</remarks>
    Public Function BuscaConfigCapVendaEmpresa(retornaConfig As Byte, Optional intEmpresa As Integer = 0) As Talledex.UAU.Repositorio.ConfigCapVendaEmpresa

        ' Uses raw SQL loaded through LoadFromSqlRepository. Only a retornaConfig of 1 adds the
        ' company filter, and every other value returns all rows.
        Dim busConfigCapVendaEmp As New ConfigCapVendaEmpresa
        Dim sb As New Text.StringBuilder

        Try

            sb.AppendLine("SELECT * FROM ConfigCapVendaEmpresa")

            Select Case retornaConfig
                Case 1
                    sb.AppendLine(String.Format("WHERE Empresa_ccve = {0}", intEmpresa))

            End Select

            busConfigCapVendaEmp.LoadFromSqlRepository(sb.ToString)

            Return busConfigCapVendaEmp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <param name="bytTipo">
    ''' 0 - Tipo guia "wcapvenda"
    ''' 1 - Configuração padrão informada
    ''' 2 - Configuração padrão nova
    ''' </param>
    ''' <param name="intNumConfigCAP">Número da configuração</param>
    ''' <param name="strTipoParcela">Tipo da parcela que será usado para verificar qual é a CAP cadastrado no tipo 1.</param>
    ''' <remarks>
    ''' Tipo: 0
    ''' TFS 1301130: [Patrimônio] Impressão da guia de patrimônio e valor da aquisição.
    ''' TFS 1309062: [Contas a Pagar e Receber] Configurações da capa de venda.
    ''' 
    ''' Tipo: 1
    ''' TFS 1309062: [Contas a Pagar e Receber] Configurações da capa de venda.
    ''' 
    ''' Tipo: 2
    ''' TFS 1309062: [Contas a Pagar e Receber] Configurações da capa de venda.
    ''' </remarks>
    Public Function BuscarCapVendaEmpresa(intEmpresa As Integer, ByRef vetCaps() As String, bytTipo As Byte, Optional intNumConfigCAP As Integer = 0, Optional strTipoParcela As String = "") As Boolean

        ' Fills vetCaps by position: slot i receives the CAP of the row whose Configuracao_cve is
        ' "wcapvenda" followed by i. The caller must size the array beforehand.
        Dim i As Integer
        Dim busCapVendaEmpresa As New CapVendaEmpresa
        Dim strSqlAux As String

        Try

            Select Case bytTipo

                ' Type 0 looks at one explicit configuration number. intNumConfigCAP defaults to
                ' 0, so omitting it queries configuration 0.
                Case 0
                    busCapVendaEmpresa.Query.AddResultColumn(CapVendaEmpresa.ColumnNames.CAP_cve)
                    busCapVendaEmpresa.Query.AddResultColumn(CapVendaEmpresa.ColumnNames.Configuracao_cve)
                    busCapVendaEmpresa.Joins.Add("CAP", JoinParameter.enumJoinType.InnerJoin)
                    busCapVendaEmpresa.Joins("CAP").CAP_cve.JoinColumn = "Codigo_cger"

                    busCapVendaEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, CapVendaEmpresa.ColumnNames.Empresa_cve, SqlDbType.Int, WhereParameter.Operand.Equal, intEmpresa)
                    busCapVendaEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, CapVendaEmpresa.ColumnNames.NumCcve_cve, SqlDbType.Int, WhereParameter.Operand.Equal, intNumConfigCAP)
                    busCapVendaEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, CapVendaEmpresa.ColumnNames.Configuracao_cve, SqlDbType.VarChar, WhereParameter.Operand.Like, "%wcapvenda%")

                    busCapVendaEmpresa.Query.AddOrderBy(CapVendaEmpresa.ColumnNames.Configuracao_cve, WhereParameter.Dir.ASC)

                Case 1
                    busCapVendaEmpresa.Query.AddResultColumn(CapVendaEmpresa.ColumnNames.CAP_cve)
                    busCapVendaEmpresa.Query.AddResultColumn(CapVendaEmpresa.ColumnNames.Configuracao_cve)

                    ' The derived table picks one configuration of the company: the one with
                    ' Padrao_ccve = 1 if it exists, or else the single non-default one when
                    ' exactly one exists.
                    strSqlAux = vbCrLf & "SELECT TOP 1 Empresa_ccve, Num_ccve " & vbCrLf
                    strSqlAux += "FROM ConfigCapVendaEmpresa " & vbCrLf
                    strSqlAux += "WHERE Empresa_ccve =  " & intEmpresa & vbCrLf
                    strSqlAux += "AND (Padrao_ccve = 1 " & vbCrLf
                    strSqlAux += "OR (SELECT COUNT(Empresa_ccve) AS Qtde " & vbCrLf
                    strSqlAux += "FROM ConfigCapVendaEmpresa " & vbCrLf
                    strSqlAux += "WHERE Empresa_ccve = " & intEmpresa & vbCrLf
                    strSqlAux += "AND Padrao_ccve = 0) = 1) "
                    ' ORDER BY Padrao_ccve DESC puts a default row first, so TOP 1 prefers it.
                    ' With two or more non-default rows and no default, nothing qualifies, the
                    ' inner join empties the result, and the method returns False.
                    strSqlAux += "ORDER BY Padrao_ccve DESC"

                    busCapVendaEmpresa.Joins.Add(strSqlAux, "ConfigCapVendaEmpresa", JoinParameter.enumJoinType.InnerJoin, True)
                    busCapVendaEmpresa.Joins("ConfigCapVendaEmpresa").Empresa_cve.JoinColumn = "Empresa_ccve"
                    busCapVendaEmpresa.Joins("ConfigCapVendaEmpresa").NumCcve_cve.JoinColumn = "Num_ccve"

                    busCapVendaEmpresa.Joins.Add("CAP", JoinParameter.enumJoinType.InnerJoin)
                    busCapVendaEmpresa.Joins("CAP").CAP_cve.JoinColumn = "Codigo_cger"

                    busCapVendaEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, CapVendaEmpresa.ColumnNames.Empresa_cve, SqlDbType.Int, WhereParameter.Operand.Equal, intEmpresa)
                    busCapVendaEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, CapVendaEmpresa.ColumnNames.Configuracao_cve, SqlDbType.VarChar, WhereParameter.Operand.Like, "%wcapvenda%")

                    busCapVendaEmpresa.Query.AddOrderBy(CapVendaEmpresa.ColumnNames.Configuracao_cve, WhereParameter.Dir.ASC)

                Case 2
                    busCapVendaEmpresa.Query.AddResultColumn(CapVendaEmpresa.ColumnNames.CAP_cve)
                    busCapVendaEmpresa.Query.AddResultColumn(CapVendaEmpresa.ColumnNames.Configuracao_cve)

                    ' Same choice as type 1, but limited to configurations whose TipoPar_ccve
                    ' equals strTipoParcela. The count subquery also counts only rows of that
                    ' parcel type.
                    strSqlAux = vbCrLf & "SELECT TOP 1 Empresa_ccve, Num_ccve " & vbCrLf
                    strSqlAux += "FROM ConfigCapVendaEmpresa " & vbCrLf
                    strSqlAux += "WHERE Empresa_ccve = " & intEmpresa & vbCrLf
                    strSqlAux += "AND (Padrao_ccve = 1 " & vbCrLf
                    strSqlAux += "OR (SELECT COUNT(Empresa_ccve) AS Qtde " & vbCrLf
                    strSqlAux += "FROM ConfigCapVendaEmpresa " & vbCrLf
                    strSqlAux += "WHERE Empresa_ccve = " & intEmpresa & vbCrLf
                    strSqlAux += "AND Padrao_ccve = 0 AND TipoPar_ccve = '" & Replace(strTipoParcela, "'", "''") & "') = 1) " & vbCrLf
                    strSqlAux += "AND TipoPar_ccve = '" & Replace(strTipoParcela, "'", "''") & "' " & vbCrLf
                    strSqlAux += "ORDER BY Padrao_ccve DESC"

                    busCapVendaEmpresa.Joins.Add(strSqlAux, "ConfigCapVendaEmpresa", JoinParameter.enumJoinType.InnerJoin, True)
                    busCapVendaEmpresa.Joins("ConfigCapVendaEmpresa").Empresa_cve.JoinColumn = "Empresa_ccve"
                    busCapVendaEmpresa.Joins("ConfigCapVendaEmpresa").NumCcve_cve.JoinColumn = "Num_ccve"

                    busCapVendaEmpresa.Joins.Add("CAP", JoinParameter.enumJoinType.InnerJoin)
                    busCapVendaEmpresa.Joins("CAP").CAP_cve.JoinColumn = "Codigo_cger"

                    busCapVendaEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, CapVendaEmpresa.ColumnNames.Empresa_cve, SqlDbType.Int, WhereParameter.Operand.Equal, intEmpresa)
                    busCapVendaEmpresa.Query.AddWhereParemeter(WhereParameter.Conj.AND_, CapVendaEmpresa.ColumnNames.Configuracao_cve, SqlDbType.VarChar, WhereParameter.Operand.Like, "%wcapvenda%")

                    busCapVendaEmpresa.Query.AddOrderBy(CapVendaEmpresa.ColumnNames.Configuracao_cve, WhereParameter.Dir.ASC)
            End Select

            ' All three cases end with the same Like '%wcapvenda%' filter and ascending order, so
            ' only capa de venda entries reach the loop.
            busCapVendaEmpresa.Query.Load()

            ' With no rows, Exit Function returns the default False and leaves vetCaps exactly as
            ' the caller passed it.
            If busCapVendaEmpresa.DefaultView.EOF Then
                Exit Function
            End If

            ' Loops from 0 to UBound(vetCaps). For example, a 0..2 array with rows wcapvenda0 and
            ' wcapvenda2 becomes {"CAP of 0", "", "CAP of 2"}.
            For i = 0 To UBound(vetCaps)

                ' The Filter replaces the previous one on every pass. After the loop the view
                ' still carries the last filter.
                busCapVendaEmpresa.DefaultView.Filter = "Configuracao_cve = 'wcapvenda" & i & "'"

                If Not busCapVendaEmpresa.DefaultView.EOF Then
                    ' Appending "" before Trim turns a null CAP_cve into an empty string instead
                    ' of raising an error.
                    vetCaps(i) = Trim(busCapVendaEmpresa.CAP_cve & "")
                Else
                    vetCaps(i) = ""
                End If
            Next

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Desc_emp by primary key, or "" when the code does not exist.
    ''' </summary>
    Public Function BuscarDescrDaEmpresa(Empresa_ins As Short) As String

        Try
            Dim busEmpresa As New Empresas
            busEmpresa.LoadByPrimaryKey(Empresa_ins)

            If busEmpresa.RowCount > 0 Then
                Return busEmpresa.Desc_emp
            Else
                Return ""

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when both CNPJs share their first eight characters, the CNPJ root. "11111111000100" and
    ''' "11111111000200" share a root; strings of different lengths return False before the
    ''' comparison.
    ''' </summary>
    Public Function SeCNPJMesmaRaiz(empresa As Integer, empresaComparacao As Integer) As Boolean

        Try

            Dim bus As New Empresas
            Dim empComp As New Empresas
            bus.LoadByPrimaryKey(empresa)
            empComp.LoadByPrimaryKey(empresaComparacao)

            Dim CGC As String = bus.CGC_emp
            Dim CGCComp As String = empComp.CGC_emp

            If CGC.Length <> CGCComp.Length Then Return False

            ' Substring(0, 8) throws for values shorter than eight characters. An equal-length
            ' pair of short strings therefore raises instead of returning.
            Return CGC.Substring(0, 8).Equals(CGCComp.Substring(0, 8))

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Compares the full CGC_emp text of two companies. When either code is missing, the If is
    ''' skipped and the function ends with its default False.
    ''' </summary>
    Public Function SeCNPJIgual(empresa As Integer, empresaComparacao As Integer) As Boolean

        Try

            Dim bus As New Empresas
            Dim empComp As New Empresas
            bus.LoadByPrimaryKey(empresa)
            empComp.LoadByPrimaryKey(empresaComparacao)

            If bus.RowCount > 0 And empComp.RowCount > 0 Then

                If bus.CGC_emp.ToString.Equals(empComp.CGC_emp.ToString) Then Return True
                Return False

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Lists the distinct proposals of the company whose StatusAprov_pven is 1 or 2 and
    ''' TipoVenda_pven is 5, and whose parcel types are configured in capa de venda configuration
    ''' numConfig.
    ''' </summary>
    Public Function BuscaPropostaTipoParcela(numConfig As Integer, empresa As Integer) As UAUADODB.Recordset

        Dim sb As New Text.StringBuilder
        Dim rs As New RecordsetClass
        Dim busEmp As New Empresas
        Try

            sb.Append("Select DISTINCT(propostavenda.NumProp_pven) ")
            sb.Append("    From propostavenda ")
            sb.Append("        INNER Join PropostaParcela ")
            sb.Append("            On PropostaParcela.NumProp_ppar = propostavenda.NumProp_pven ")
            sb.Append("        INNER Join Parcelas ")
            sb.Append("            On Parcelas.Tipo_par = PropostaParcela.Tipo_pPar ")
            sb.Append("        INNER Join ConfigCapVendaEmpresa ")
            sb.Append("            On ConfigCapVendaEmpresa.TipoPar_ccve = Parcelas.Tipo_par")
            ' Only the proposal side is filtered by company. The ConfigCapVendaEmpresa join
            ' matches on parcel type, and Num_ccve is the only condition on that table.
            sb.Append("    WHERE  Empresa_pven = " & empresa & "")
            sb.Append(" And StatusAprov_pven In (1, 2) ")
            sb.Append("    And TipoVenda_pven = 5 ")
            sb.Append("    And Num_ccve =" & numConfig & "")

            Return busEmp.LoadSqlRecordset(sb.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se foram alteradas as propriedades listadas abaixo
    ''' Propriedades: 
    ''' -   Código Classificação Tributária - CodClasTributaria_empes
    ''' -   Identificação 6.3.1 (Cooperativa?) - IndCooperativa_empes
    ''' -   Identificação 6.3.2 (Construtora? ) - IndConstrutora_empes 
    ''' -   Identificação 6.3.3 (Software Homolog. Aprovado? ) - CodSoftwareHouse_empes
    ''' -   Identificação 6.3.4 (Desoneração Folha de Salário? ) - IndDesFolha_empes
    ''' -   Identificação 6.3.5 (Data Inicio Validade F1) - DtInicioF1_empes
    ''' -   Identificação 6.3.6 (Data Inicio Validade F2) - DtInicioF2_empes
    ''' -   Identificação 6.3.7 (Data Inicio Validade F3) - DtInicioF3_empes
    ''' -   Identificação 6.3.8 (Data Inicio Validade F4) - DtInicioF4_empes
    ''' -   Identificação 6.3.9 (Optante pelo Registro Eletrônico de Funcionários? ) - IndOptRegEletron_empes
    ''' </summary>
    ''' <param name="objetoNovo">Objeto que está sendo gravado na rotina</param>
    ''' <param name="objetoOrigem">Objeto a ser comparado (Objeto da base de dados)</param>
    ''' <history>[Pessoa Jurídica] Gerar registro S-2205 ao alterar empresa.
    ''' TFS 3130556</history>
    Public Function ComparaPropriedadesAlteradasDosObjetos(objetoNovo As DAL.Info, objetoOrigem As DAL.Info) As String

        ' Passes a fixed list of ten EmpresasESocial-style property names to ComparacaoObjetos.
        ' Only those names are checked; adding a property that should trigger S-2205 means
        ' extending this list.
        Try

            Dim empresaPropriedadesListadas As New List(Of String) From {"CodClasTributaria_empes",
                                                                     "IndCooperativa_empes",
                                                                     "IndConstrutora_empes",
                                                                     "CodSoftwareHouse_empes",
                                                                     "IndDesFolha_empes",
                                                                     "DtInicioF1_empes",
                                                                     "DtInicioF2_empes",
                                                                     "DtInicioF3_empes",
                                                                     "DtInicioF4_empes",
                                                                     "IndOptRegEletron_empes"}

            Return ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(objetoNovo, objetoOrigem, empresaPropriedadesListadas)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the distinct companies a user reaches through ObrUsr and Obras whose fiscal regime is
    ''' in the given list. The inner join with EmpFiscal drops companies that have no fiscal row.
    ''' </summary>
    Public Function ConsultarEmpresasPorRegimeTributacao(regimesTributacao As String, usuario As String, Optional likeEmp As String = "") As UAUADODB.Recordset

        Try
            Dim busEmp As New Empresas
            Dim sb As New Text.StringBuilder
            sb.AppendLine("SELECT DISTINCT Codigo_emp, Desc_emp, CGC_EMP ")
            sb.AppendLine("FROM Empresas ")
            sb.AppendLine("INNER Join ObrUsr ")
            sb.AppendLine("    ON  Empresas.Codigo_emp = ObrUsr.emp_uo ")
            sb.AppendLine("INNER Join Obras ")
            sb.AppendLine("    ON  ObrUsr.obr_uo = Obras.cod_obr ")
            sb.AppendLine("    And ObrUsr.Emp_uo = Obras.Empresa_obr ")
            sb.AppendLine("INNER JOIN EmpFiscal ")
            sb.AppendLine("    ON Empresas.Codigo_emp = EmpFiscal.Empresa_efisc ")
            sb.AppendLine($"WHERE ObrUsr.Usr_uo = '{Replace(usuario, "'", "''")}' ")
            ' regimesTributacao is spliced into IN (...) as given, so it must be a comma list such
            ' as "1,3".
            sb.AppendLine($"  AND EmpFiscal.RegTributario_efisc in ({regimesTributacao}) ")

            ' likeEmp is appended as raw SQL after the WHERE, so it must begin with AND, for
            ' example "AND Desc_emp LIKE 'A%'".
            If likeEmp <> "" Then
                sb.AppendLine(likeEmp)
            End If

            Return busEmp.LoadSqlRecordset(sb.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean = False ' Para detectar chamada redundante

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held, so the disposing branch is empty. The flag is set even on repeat
        ' calls, which keeps Dispose idempotent.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código adicionado por Visual Basic para implementar corretamente o modelo descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose(True) followed by SuppressFinalize is the standard IDisposable pattern. The
        ' class declares no finalizer, so suppression only keeps it out of the finalization queue
        ' if a subclass adds one.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
