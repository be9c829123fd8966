' Business layer for two kinds of company contract: special contracts with person and company
' partners, and social contracts whose partners and header keep a history of contractual
' amendments. Write methods take the thread's TransactionMgr, begin a transaction, write rows
' through repository objects or raw SQL run through them, then commit, or roll back and rethrow.
' Read methods build SQL text in BuscaSQL* helpers and pass it to a repository's LoadSqlRecordset
' or LoadFromSqlRepository. Saving an existing social contract snapshots the current rows into
' history tables before rewriting them, and deleting an amendment restores the previous snapshot.
' Company codes arriving as strings go through FormatarListaEmpresas before they are placed in
' SQL.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Sistema
Imports UAUADODB
Imports System.Text
Imports System.Globalization

''' <summary>
''' ComClass makes Visual Basic generate COM class and interface declarations for the public
''' members, so every public Sub and Function below is also callable from COM clients; changing a
''' public signature changes that COM surface.
''' </summary>
<ComClass()>
Public Class GerContratoEspecial

#Region "ContratoEspecial"

#Region "Métodos"

    ''' <summary>
    ''' Método que realiza a gravação (inserir e alterar) do contrato especial
    ''' </summary>
    Public Sub GravarContratoEspecial(ByVal novoregistro As Boolean, contratoEspecial As ContratoEspecialInfo, ByRef listaSociosPessoa As List(Of ContratoEspecialSocioPessoaInfo), ByRef listaSociosEmpresa As List(Of ContratoEspecialSocioEmpresaInfo))

        ' Begin, commit and rollback below all act on this one manager for the current thread. The
        ' header insert or alter, the partner deletes and the partner inserts all run between
        ' BeginTransaction and CommitTransaction, so a failure in any one of them undoes the whole
        ' save.
        Dim tran As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Dim strcontador As String = String.Empty

        Try

            tran.BeginTransaction()

            If novoregistro Then
                ' The counter key "CONTRATOESPECIAL" is passed with the contract's company to
                ' GerNumControl, so each company draws special-contract numbers from its own
                ' sequence. A number is drawn only for new records; on edits, NumContrato_ce must
                ' already be set on contratoEspecial by the caller.
                strcontador = "CONTRATOESPECIAL"

                Using numControl As New GerNumControl
                    ' The number must be assigned here, before InserirContratoEspecial writes the
                    ' header and before the two loops below copy it onto every partner. If this
                    ' order changed, partner rows would be written with whatever contract number
                    ' the caller left on them.
                    contratoEspecial.NumContrato_ce = numControl.GeraNumControl(strcontador, contratoEspecial.Empresa_ce)
                End Using

                InserirContratoEspecial(contratoEspecial)

                ' The partner objects are changed in place, and the lists are ByRef, so after a
                ' successful save the caller's partner items carry the newly generated contract
                ' number.
                For Each socioPessoa In listaSociosPessoa
                    socioPessoa.NumContrato_ce = contratoEspecial.NumContrato_ce
                Next

                For Each socioEmpresa In listaSociosEmpresa
                    socioEmpresa.NumContrato_ce = contratoEspecial.NumContrato_ce
                Next
            Else
                ' Edits do not compare old and new partners. All partner rows of this contract and
                ' company are deleted, and the shared loops below reinsert the lists. Both lists
                ' must therefore hold the complete partner set, each item already stamped with
                ' this contract's number. An empty list removes every partner of that kind.
                AlterarContratoEspecial(contratoEspecial)

                ExcluirContratoEspecialSocioPessoa(contratoEspecial.NumContrato_ce, contratoEspecial.Empresa_ce)
                ExcluirContratoEspecialSocioEmpresa(contratoEspecial.NumContrato_ce, contratoEspecial.Empresa_ce)
            End If


            ' These two loops run for both new and existing contracts. Person partners are
            ' inserted before company partners, but the inserts are independent of each other.
            For Each contratoEspecialSocioPessoa In listaSociosPessoa
                InserirSocioContratoEspecialPessoa(contratoEspecialSocioPessoa)
            Next


            For Each contratoEspecialSocioEmpresa In listaSociosEmpresa
                InserirSocioContratoEspecialEmpresa(contratoEspecialSocioEmpresa)
            Next

            tran.CommitTransaction()

        Catch ex As Exception
            ' The rollback comes before the bare Throw, which rethrows the original exception with
            ' its stack trace intact, so callers see the real failure rather than a wrapped one.
            tran.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que realiza a inserção de um contrato especial
    ''' </summary>
    Public Sub InserirContratoEspecial(contratoEspecial As ContratoEspecialInfo)
        Try
            Dim contrato As New ContratoEspecial

            contrato.Insert(contratoEspecial)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que realiza a atualização de um contrato especial
    ''' </summary>
    Public Sub AlterarContratoEspecial(contratoEspecial As ContratoEspecialInfo)
        Try
            Dim contrato As New ContratoEspecial
            ' When the end-date column already reads as null on the info object, it is marked null
            ' again explicitly before Alter. An empty end date on an edit is therefore written
            ' through as a null column.
            If contratoEspecial.IsColumnNull(contratoEspecial.ColumnNames.DataTermino_ce) Then
                contratoEspecial.SetColumnNull(contratoEspecial.ColumnNames.DataTermino_ce)
            End If
            contrato.Alter(contratoEspecial)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A special contract can be deleted only if no profit distribution references it. The lookup
    ''' filters DistribuicaoLucro by company, contract type value 2 and this contract number. On the
    ''' blocked path only Mensagem is set and Sucesso is left at its initial value; Sucesso is set
    ''' True only when no row is found.
    ''' </summary>
    Public Function ValidarSePodeExcluirContratoEspecial(ByVal empresa As Integer, ByVal numContrato As Integer) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        Dim distribuicaoLucro As New DistribuicaoLucro
        distribuicaoLucro.Where.Empresa_dl.Value = empresa
        distribuicaoLucro.Where.TipoContrato_dl.Value = 2
        distribuicaoLucro.Where.NumContratoEspecial_dl.Value = numContrato
        distribuicaoLucro.Query.Load()

        ' EOF is false as soon as the loaded query returned at least one row, and one matching
        ' distribution is enough to block deletion.
        If Not distribuicaoLucro.UAURecordset.EOF Then
            resultadoExecucao.Mensagem = "Existe distribuição de lucro gerada para o contrato que está sendo excluído. Não será possível excluir o contrato."
            Return resultadoExecucao
        End If

        resultadoExecucao.Sucesso = True
        Return resultadoExecucao

    End Function

    ''' <summary>
    ''' Exclui o contrato especial
    ''' </summary>
    Public Sub ExcluirContratoEspecial(numContrat As Int32, empresa As Int16)
        ' Partner rows (company partners, then person partners) are deleted before the header, all
        ' inside one transaction, so either the contract disappears with all its partners or
        ' nothing changes.
        Dim Contrato As New ContratoEspecial

        Dim tran As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            tran.BeginTransaction()

            ExcluirContratoEspecialSocioEmpresa(numContrat, empresa)
            ExcluirContratoEspecialSocioPessoa(numContrat, empresa)
            Contrato.Delete(empresa, numContrat)

            tran.CommitTransaction()

        Catch ex As Exception
            tran.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que faz a consulta de contrato especial
    ''' </summary>
    Public Function ConsultarContratoEspecial(ByVal empresa As String, ByVal usrLogin As String, Optional ByVal numContrato As Integer = 0) As Recordset
        Dim rs As New Recordset
        Dim contrEspecial As New ContratoEspecial
        Try
            ' The SQL built by BuscaSQLContratoEspecial is run as is. An empty empresa means no
            ' company filter, and a zero numContrato means every contract the user can see.
            rs = contrEspecial.LoadSqlRecordset(BuscaSQLContratoEspecial(empresa, usrLogin, numContrato).ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    Public Function ConsultarDescricaoContrato(ByVal empresa As String, Optional ByVal numcontrato As Integer = 0) As String
        Dim rs As New Recordset
        Dim contrEspecial As New ContratoEspecial
        Dim descricao As String
        ' For a zero numcontrato, the SQL reads the social contract's description instead of a
        ' special contract's. The value is taken from the Descricao field of the current row of
        ' the returned recordset.
        descricao = contrEspecial.LoadSqlRecordset(BuscaSQLDescricaoContrato(empresa, numcontrato).ToString).Fields("Descricao").Value
        Return descricao
    End Function

    ''' <summary>
    ''' Método que retorna a SQL a ser executada para o contrato especial
    ''' </summary>
    Public Function BuscaSQLContratoEspecial(ByVal empresa As String, ByVal usrLogin As String, Optional ByVal numContrato As Integer = 0) As String
        ' Limits results to companies where the user is linked to at least one work with status
        ' below 1 or equal to 3. One company can have several such works for the same user, and
        ' each would repeat the contract row through the ObrUsr and Obras joins, so the SELECT is
        ' DISTINCT.
        Dim strSql As New StringBuilder

        Try
            With strSql
                .Append(" SELECT DISTINCT ContratoEspecial.Empresa_ce, ")
                .Append("   ContratoEspecial.Descricao_ce, ")
                .Append("   ContratoEspecial.DataRegistro_ce, ")
                .Append("   ContratoEspecial.DataTermino_ce, ")
                .Append("   ContratoEspecial.DataCad_ce, ")
                .Append("   ContratoEspecial.UsrCad_ce, ")
                .Append("   ContratoEspecial.NumContrato_ce, ")
                .Append("   Empresas.Desc_emp ")
                .Append("FROM ContratoEspecial ")
                .Append("INNER JOIN Empresas ")
                .Append("   ON ContratoEspecial.Empresa_ce = Empresas.Codigo_Emp ")
                .Append("INNER JOIN ObrUsr ")
                .Append("   ON ContratoEspecial.Empresa_ce = ObrUsr.Emp_uo ")
                .Append("INNER JOIN Obras ")
                .Append("   ON ObrUsr.obr_uo = Obras.cod_obr ")
                .Append("   AND ObrUsr.Emp_uo = Obras.Empresa_obr ")
                ' Single quotes in the login are doubled so the value stays inside the SQL string
                ' literal; for example, the login O'Neil becomes 'O''Neil'.
                .Append("WHERE ObrUsr.Usr_uo = '" + Replace(usrLogin, "'", "''") + "' ")
                .Append("AND (Obras.status_obr < 1 OR Obras.status_obr = 3) ")

                If Not String.IsNullOrEmpty(empresa) Then
                    ' empresa may hold one code or a comma list. FormatarListaEmpresas normalises
                    ' it, turning " 3, 12" into "3,12", which gives IN (3,12). A non-numeric item
                    ' throws before any SQL is run.
                    .Append("AND ContratoEspecial.Empresa_ce IN (" + FormatarListaEmpresas(empresa) + ") ")
                End If

                If numContrato <> 0 Then
                    ' A zero contract number is treated as "no contract filter", so no special
                    ' contract numbered 0 can be selected individually through this method.
                    .Append("AND ContratoEspecial.NumContrato_ce = " & CStr(numContrato) & "")
                End If

            End With
            Return strSql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscaSQLDescricaoContrato(ByVal empresa As String, ByVal numcontrato As Integer) As String
        Dim strsql As New StringBuilder
        With strsql
            ' Zero selects the company's social contract description and any other value selects
            ' that special contract's description. Both branches alias the column as Descricao,
            ' which is the name ConsultarDescricaoContrato reads. The code follows "=", so empresa
            ' is expected to hold a single code here.
            If numcontrato = 0 Then
                .AppendLine("SELECT ContratoSocial.Descricao_cs AS Descricao ")
                .AppendLine("FROM ContratoSocial")
                .AppendLine("WHERE ContratoSocial.Empresa_cs = " & FormatarListaEmpresas(empresa))
            Else
                .AppendLine("SELECT ContratoEspecial.Descricao_ce AS Descricao")
                .AppendLine("FROM ContratoEspecial")
                .AppendLine("WHERE ContratoEspecial.Empresa_ce = " & FormatarListaEmpresas(empresa))
                .AppendLine("AND ContratoEspecial.NumContrato_ce = " & CStr(numcontrato))
            End If

        End With
        Return strsql.ToString
    End Function

    ''' <summary>
    ''' Each comma-separated item is trimmed and parsed as an invariant-culture integer, then
    ''' written back in canonical form. For example, " 7, +08 " gives "7,8". Any item that fails to
    ''' parse throws an ArgumentException, so "", Nothing (turned into "") and "3,,4" all throw
    ''' because they contain an empty item. Every caller that reaches this with user text therefore
    ''' either gets digits and commas or an exception.
    ''' </summary>
    Private Shared Function FormatarListaEmpresas(ByVal empresa As String) As String
        Dim codigos As New List(Of String)
        For Each item As String In If(empresa, String.Empty).Split(","c)
            Dim codigo As Integer
            If Not Integer.TryParse(item.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, codigo) Then
                Throw New ArgumentException("Código de empresa inválido.", NameOf(empresa))
            End If
            codigos.Add(codigo.ToString(CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' The checks run in a fixed order and the first failure returns with its message, so the user
    ''' sees one problem at a time. The order is: company missing or zero, description empty,
    ''' registration date missing, registration date after today, end date before registration date,
    ''' and no partners.
    ''' </summary>
    Public Function ValidarPreenchimento(ByVal empresa As Nullable(Of Integer), ByVal descricao As String,
                                         ByVal dataregistro As Nullable(Of Date), ByVal datatermino As Nullable(Of Date),
                                         ByVal qtdesocios As Nullable(Of Integer)) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        If String.IsNullOrEmpty(empresa) Or empresa = 0 Then
            resultadoExecucao.Mensagem = "Informe a empresa do contrato especial!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(descricao) Then
            resultadoExecucao.Mensagem = "Informe a descrição do contrato especial!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(dataregistro) Then
            resultadoExecucao.Mensagem = "Informe a data do registro do contrato especial!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf dataregistro > Now.Date Then
            resultadoExecucao.Mensagem = "A data de registro do contrato deve ser menor ou igual à data atual!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        End If

        ' A missing end date, or one equal to Date.MinValue (the default an empty date control
        ' yields), means there is no end date, and the ordering check is skipped. An end date
        ' equal to the registration date passes, because only a strictly earlier end date fails.
        If datatermino IsNot Nothing AndAlso datatermino <> Date.MinValue Then
            If CDate(datatermino) < CDate(dataregistro) Then

                resultadoExecucao.Mensagem = "A data de término do contrato deve ser igual ou maior que a data de registro!"
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao

            End If
        End If

        If String.IsNullOrEmpty(qtdesocios) Or qtdesocios = 0 Then
            resultadoExecucao.Mensagem = "Informe um sócio para o contrato especial!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        End If

        resultadoExecucao.Sucesso = True
        Return resultadoExecucao
    End Function

    Public Function ValidarPreenchimentoSocio(ByVal empresa As String, ByVal socio As Nullable(Of Integer)) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        ' The company arrives as text here, so both an empty string and the literal "0" count as
        ' missing.
        If String.IsNullOrEmpty(empresa) Or empresa = "0" Then
            resultadoExecucao.Mensagem = "Informe a empresa principal do contrato especial!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(socio) Or socio = 0 Then
            resultadoExecucao.Mensagem = "Informe o sócio do contrato especial!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        End If

        resultadoExecucao.Sucesso = True
        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Returns True if the company appears in any of three roles: as owner of a special contract,
    ''' as a company partner, or as the company recorded on a person-partner row. The lookups run in
    ''' that order and stop at the first hit, so later queries are skipped once a match is found.
    ''' </summary>
    Public Function EmpresaPossuiContratoEspecial(ByVal codigoEmpresa As Int16) As Boolean
        Dim contratoEspecial As New ContratoEspecial
        Dim contratoEspecialSocioEmpresa As New ContratoEspecialSocioEmpresa
        Dim contratoEspecialSocioPessoa As New ContratoEspecialSocioPessoa

        Dim sql As New StringBuilder
        contratoEspecial = New ContratoEspecial
        sql = New StringBuilder
        sql.AppendFormat("SELECT Empresa_ce FROM ContratoEspecial WHERE Empresa_ce = {0}", codigoEmpresa)
        contratoEspecial.LoadFromSqlRepository(sql.ToString)
        If contratoEspecial.RowCount > 0 Then Return True

        contratoEspecialSocioEmpresa = New ContratoEspecialSocioEmpresa
        sql = New StringBuilder
        sql.AppendFormat("SELECT EmpresaSocia_cese FROM ContratoEspecialSocioEmpresa WHERE EmpresaSocia_cese = {0}", codigoEmpresa)
        contratoEspecialSocioEmpresa.LoadFromSqlRepository(sql.ToString)
        If contratoEspecialSocioEmpresa.RowCount > 0 Then Return True

        contratoEspecialSocioPessoa = New ContratoEspecialSocioPessoa
        sql = New StringBuilder
        sql.AppendFormat("SELECT Empresa_cesp FROM ContratoEspecialSocioPessoa WHERE Empresa_cesp = {0}", codigoEmpresa)
        contratoEspecialSocioPessoa.LoadFromSqlRepository(sql.ToString)
        If contratoEspecialSocioPessoa.RowCount > 0 Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Checks the same three tables as EmpresaPossuiContratoEspecial, matching on the user who
    ''' registered the row instead of the company. It returns True at the first table with a row
    ''' registered by that login.
    ''' </summary>
    Public Function UsuarioPossuiVinculoComContratoEspecial(ByVal usrLogin As String) As Boolean
        Dim contratoEspecial As New ContratoEspecial
        Dim contratoEspecialSocioEmpresa As New ContratoEspecialSocioEmpresa
        Dim contratoEspecialSocioPessoa As New ContratoEspecialSocioPessoa

        Dim sql As New StringBuilder
        contratoEspecial = New ContratoEspecial
        sql = New StringBuilder
        sql.AppendFormat("SELECT Empresa_ce FROM ContratoEspecial WHERE UsrCad_ce = '{0}'", Replace(usrLogin, "'", "''"))
        contratoEspecial.LoadFromSqlRepository(sql.ToString)
        If contratoEspecial.RowCount > 0 Then Return True

        contratoEspecialSocioEmpresa = New ContratoEspecialSocioEmpresa
        sql = New StringBuilder
        sql.AppendFormat("SELECT EmpresaSocia_cese FROM ContratoEspecialSocioEmpresa WHERE UsrCad_cese = '{0}'", Replace(usrLogin, "'", "''"))
        contratoEspecialSocioEmpresa.LoadFromSqlRepository(sql.ToString)
        If contratoEspecialSocioEmpresa.RowCount > 0 Then Return True

        contratoEspecialSocioPessoa = New ContratoEspecialSocioPessoa
        sql = New StringBuilder
        sql.AppendFormat("SELECT CodPes_cesp FROM ContratoEspecialSocioPessoa WHERE UsrCad_cesp = '{0}'", Replace(usrLogin, "'", "''"))
        contratoEspecialSocioPessoa.LoadFromSqlRepository(sql.ToString)
        If contratoEspecialSocioPessoa.RowCount > 0 Then Return True

        Return False
    End Function

    Public Function CarregaEmpresas(ByVal usuarioLogado As String, Optional ehContratoEspecial As Boolean = False) As Empresas
        Dim empr As New Empresas
        Dim sql As String
        Try
            ' In contract mode, the LEFT JOIN makes a company with no special contract appear once
            ' with NumContrato_ce 0, and a company with n contracts appears n times, ordered by
            ' contract number. This branch does not join Obras, so any company linked to the user
            ' through ObrUsr is listed regardless of work status.
            If ehContratoEspecial Then
                sql = "SELECT ISNULL(NumContrato_ce, 0) AS NumContrato_ce, Codigo_emp, Desc_emp FROM ObrUsr " +
                "INNER JOIN Empresas On ObrUsr.emp_uo = Empresas.Codigo_emp " +
                "LEFT JOIN ContratoEspecial ON Empresa_ce = Codigo_emp " +
                $"WHERE (ObrUsr.usr_uo = '{Replace(usuarioLogado, "'", "''")}') AND (Empresas.Codigo_emp > 0 ) " +
                "GROUP BY Codigo_emp, Desc_emp, NumContrato_ce ORDER BY Codigo_emp, NumContrato_ce"

            Else
                ' In the default mode, Obras is joined and filtered by status below 1 or equal to
                ' 3, and GROUP BY collapses the user's many works per company into one row per
                ' company. Both modes drop companies whose code is 0 or less.
                sql = "SELECT Codigo_emp, Desc_emp FROM ObrUsr  " +
                "INNER JOIN Empresas ON ObrUsr.emp_uo = Empresas.Codigo_emp  " +
                "INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr " +
                $"WHERE (ObrUsr.usr_uo = '{Replace(usuarioLogado, "'", "''")}' AND (Obras.status_obr < 1 OR Obras.status_obr = 3) ) " +
                "  AND (Empresas.Codigo_emp > 0 )  GROUP BY Codigo_emp, Desc_emp  ORDER BY Codigo_emp"
            End If

            empr.LoadFromSqlRepository(sql)
            Return empr
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CarregaSociosEmpresasCe(ByVal empresa As Nullable(Of Integer), ByVal usuarioLogado As String, ByVal contrato As Nullable(Of Integer)) As Empresas
        Dim empresas As New Empresas
        Dim sql As String

        Try
            If empresa Is Nothing Then
                empresa = 0
            End If

            ' Lists every company the user reaches through a work with status below 1 or equal to
            ' 3, aliased as Codigo and Descricao. GROUP BY gives one row per company even when the
            ' user has several works in it.
            sql = "SELECT emp_uo Codigo, Desc_emp Descricao FROM (Empresas INNER JOIN ObrUsr ON Empresas.Codigo_emp = ObrUsr.emp_uo) " +
                  "   INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr " +
                  "   And ObrUsr.Emp_uo = Obras.Empresa_obr " +
                  $" WHERE ObrUsr.usr_uo = '{Replace(usuarioLogado, "'", "''")}' " +
                  "   And (Obras.status_obr < 1 Or Obras.status_obr = 3) " +
                  " GROUP BY emp_uo, Desc_emp "
            empresas.LoadFromSqlRepository(sql)

            Return empresas

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CarregaSociosPessoasCe(ByVal empresa As Nullable(Of Integer), ByVal contrato As Nullable(Of Integer)) As Pessoas
        Dim pessoas As New Pessoas
        Dim sql As String

        Try
            If empresa Is Nothing Then
                empresa = 0
            End If

            ' Lists every active person (atInat_pes = 0) as Codigo and Descricao. DISTINCT is
            ' needed because the LEFT JOIN to PesSGQ repeats a person once for each matching
            ' PesSGQ row. WITH (NOLOCK) reads without shared locks on SQL Server, so the list can
            ' include rows from uncommitted transactions.
            sql = "SELECT DISTINCT " +
                  " Cod_pes Codigo, Nome_pes Descricao " +
                  " FROM Pessoas WITH (NOLOCK) " +
                  " LEFT JOIN PesSGQ WITH (NOLOCK) ON(Pessoas.Cod_Pes = PesSGQ.CodPessoas_Pes) " +
                  " WHERE atInat_pes = 0 " +
                  " ORDER BY cod_pes "

            pessoas.LoadFromSqlRepository(sql)

            Return pessoas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que realiza a inserção de um sócio empresa do contrato especial
    ''' </summary>
    Public Sub InserirSocioContratoEspecialEmpresa(socio As ContratoEspecialSocioEmpresaInfo)
        Try
            Dim contratoEspecialSocioEmpresa As New ContratoEspecialSocioEmpresa

            contratoEspecialSocioEmpresa.Insert(socio)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que realiza a inserção de um sócio de contrato especial
    ''' </summary>
    Public Sub InserirSocioContratoEspecialPessoa(socio As ContratoEspecialSocioPessoaInfo)
        Try
            Dim contratoEspecialSocioPessoa As New ContratoEspecialSocioPessoa

            contratoEspecialSocioPessoa.Insert(socio)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o Contrato Especial Sócio Empresa
    ''' </summary>
    Public Sub ExcluirContratoEspecialSocioEmpresa(numContrat As Int32, EmpresaCe_cese As Integer)
        Dim contratoEspecialSocioPessoa As New ContratoEspecialSocioPessoa
        Dim strSql As New StringBuilder

        Try
            ' Removes every company-partner row of one special contract within the owning company.
            ' GravarContratoEspecial relies on this to clear the old partner set before
            ' reinserting it, and ExcluirContratoEspecial relies on it before deleting the header.
            strSql.AppendFormat("DELETE FROM ContratoEspecialSocioEmpresa WHERE EmpresaCe_cese = {0} AND NumContrato_ce = {1}", EmpresaCe_cese, numContrat)

            contratoEspecialSocioPessoa.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Exclui o Contrato Especial Sócio Pessoa
    ''' </summary>
    Public Sub ExcluirContratoEspecialSocioPessoa(numContrat As Int32, Empresa_cesp As Integer)
        Dim contratoEspecialSocioPessoa As New ContratoEspecialSocioPessoa
        Dim strSql As New StringBuilder

        Try
            ' Removes every person-partner row of one special contract within the owning company,
            ' keyed on Empresa_cesp and NumContrato_ce, the same pair used when those rows are
            ' inserted.
            strSql.AppendFormat("DELETE FROM ContratoEspecialSocioPessoa WHERE Empresa_cesp = {0} AND NumContrato_ce = {1}", Empresa_cesp, numContrat)

            contratoEspecialSocioPessoa.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que faz a consulta de sócio do Contrato Especial
    ''' </summary>
    Public Function ConsultarSociosContratoEspecial(EmpresaCe_cese As String, numContrat As Int32) As Recordset
        Dim strSql As New StringBuilder
        Dim rs As New Recordset
        Dim contrEspecial As New ContratoEspecialSocioEmpresa
        Try
            ' The company code arrives here as a string and is handed to
            ' BuscaSQLContratoEspecialSocio, whose parameter is Int32, so it must hold a single
            ' numeric code.
            rs = contrEspecial.LoadSqlRecordset(BuscaSQLContratoEspecialSocio(EmpresaCe_cese, numContrat).ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Método que retorna a SQL a ser executada para sócio do Contrato Especial
    ''' </summary>
    Public Function BuscaSQLContratoEspecialSocio(EmpresaCe As Int32, numContrat As Int32) As String
        ' Company and person partners are returned in one recordset with the same column layout.
        ' tipo_socio is the text "1 - Empresas" or "0 - Pessoas", so sorting on it places person
        ' partners first. In a UNION the column names come from the first SELECT, so
        ' person-partner values appear under the company side's aliases (ObraInsumo, ItemProcesso,
        ' ItemPlanejado and so on).
        Dim strSql As New StringBuilder

        strSql.AppendLine("SELECT * FROM ( ")
        strSql.AppendLine("SELECT '1 - Empresas' as tipo_socio, ContratoEspecialSocioEmpresa.EmpresaSocia_cese as cod_socio, ")
        strSql.AppendLine("	Empresas.Desc_emp as nome_socio, ContratoEspecialSocioEmpresa.UsrCad_cese as usrcad, ")
        strSql.AppendLine("	  ContratoEspecialSocioEmpresa.DataCad_cese as datacad, ContratoEspecialSocioEmpresa.EmpresaCe_cese as empresa, ContratoEspecialSocioEmpresa.NumContrato_ce,")
        strSql.AppendLine("	  ObraInsumo_cese AS ObraInsumo, ItemProcesso_cese AS ItemProcesso, InsumoPlanejado_cese AS InsumoPlanejado, Produto_cese AS Produto, Contrato_cese AS Contrato, Item_cese AS  ItemPlanejado, Comp_cese AS Comp")
        strSql.AppendLine("	FROM ContratoEspecialSocioEmpresa ")
        strSql.AppendLine("	INNER JOIN Empresas ")
        strSql.AppendLine("	    ON Empresas.Codigo_emp = ContratoEspecialSocioEmpresa.EmpresaSocia_cese ")

        strSql.AppendLine("UNION ALL ")

        strSql.AppendLine("SELECT '0 - Pessoas' as tipo_socio, ContratoEspecialSocioPessoa.CodPes_cesp as cod_socio, ")
        strSql.AppendLine("	Pessoas.nome_pes as nome_socio, ContratoEspecialSocioPessoa.UsrCad_cesp as usrcad, ")
        strSql.AppendLine("	  ContratoEspecialSocioPessoa.DataCad_cesp as datacad, ContratoEspecialSocioPessoa.Empresa_cesp as empresa, ContratoEspecialSocioPessoa.NumContrato_ce, ")
        strSql.AppendLine("	  ObraInsumo_cesp, ItemProcesso_cesp, InsumoPlanejado_cesp, Produto_cesp, Contrato_cesp, Item_cesp, Comp_cesp ")
        strSql.AppendLine("	FROM ContratoEspecialSocioPessoa ")
        strSql.AppendLine("	INNER JOIN Pessoas ")
        strSql.AppendLine("	    ON Pessoas.cod_pes = ContratoEspecialSocioPessoa.CodPes_cesp ")
        strSql.AppendLine(" ) AS ContratoEspecialSocio")
        ' The company and contract filters are applied to the derived table, so they restrict both
        ' halves of the UNION ALL at once, using the shared empresa alias.
        strSql.AppendLine("WHERE empresa = " & CStr(EmpresaCe))
        strSql.AppendLine("AND NumContrato_ce = " & CStr(numContrat))
        Return strSql.ToString
    End Function

#End Region 'Métodos

#End Region 'ContratoEspecial

#Region "ContratoSocial"

#Region "Métodos"

    ''' <summary>
    ''' Método que realiza a gravação (inserir e alterar) de um contrato social
    ''' </summary>
    Public Sub GravarContratoSocial(ByVal novoregistro As Boolean,
                                    ByVal gerarnovocontrato As Boolean,
                                    ByVal contratoSocial As ContratoSocialInfo,
                                    ByRef listaSociosPessoa As List(Of ContratoSocialSocioInfo),
                                    ByRef listaSociosEmpresa As List(Of ContratoSocialSocioEmpresaInfo))

        ' For a new contract, the header and the partners are inserted as given, so each partner
        ' item must already carry the company code. For an existing contract, the current rows are
        ' first copied into the history tables and the header is then rewritten. Finally, all
        ' partners are deleted and reinserted from the lists. Everything runs in one transaction.
        Dim contratoSocialBR As New Repositorio.ContratoSocial
        Dim tran As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Dim aux As Integer
        Dim sql As New Text.StringBuilder

        Try

            tran.BeginTransaction()


            If novoregistro Then
                InserirContratoSocial(contratoSocial)

                For Each contratoSocialSocioPessoa In listaSociosPessoa
                    InserirContratoSocialSocio(contratoSocialSocioPessoa)
                Next

                For Each contratoSocialSocioEmpresa In listaSociosEmpresa
                    InserirContratoSocialSocioEmpresa(contratoSocialSocioEmpresa)
                Next

            Else

                ' This must run before the UPDATE and the partner deletes below, because it copies
                ' the current header and partner rows into the history tables. The snapshot
                ' therefore records the contract exactly as it was before this save.
                TransfereindoDadosContratoOriginalTabelaHistorico(contratoSocial.Empresa_cs)

                aux = 0
                If gerarnovocontrato = True Then
                    ' aux adds one to the amendment number only when a new amendment is requested.
                    ' For example, with AlteracaoContratual_cs 2, gerarnovocontrato True writes 3
                    ' and False keeps 2. In both cases the history snapshot above is still taken
                    ' with a new history number.
                    aux = 1
                End If

                Try
                    sql.Clear()
                    sql.AppendLine(" UPDATE ContratoSocial ")
                    sql.AppendLine(" SET ")
                    sql.AppendLine(String.Format(" Descricao_cs = '{0}', ", Replace(contratoSocial.Descricao_cs, "'", "''")))
                    sql.AppendLine(String.Format(" AlteracaoContratual_cs = {0}, ", contratoSocial.AlteracaoContratual_cs + aux))
                    ' A Date compared with Nothing is compared with its default value
                    ' (Date.MinValue), so an unset registration date is written as SQL NULL
                    ' instead of a formatted minimum date.
                    If contratoSocial.DataRegistro_cs <> Nothing Then
                        sql.AppendLine(String.Format(" DataRegistro_cs = {0}, ", MetodosGerais.FormatarDataBD(contratoSocial.DataRegistro_cs)))
                    Else
                        sql.AppendLine(" DataRegistro_cs = NULL, ")
                    End If
                    ' The decimal is rendered with the current culture and any comma is replaced
                    ' with a period, giving a SQL numeric literal. For example, a value shown as
                    ' 1500,50 is written as 1500.50.
                    sql.AppendLine(String.Format(" ValTotalContrato_cs = {0}, ", (contratoSocial.ValTotalContrato_cs.ToString.Replace(",", "."))))
                    sql.AppendLine(String.Format(" UsrCad_cs = '{0}', ", Replace(contratoSocial.UsrCad_cs, "'", "''")))
                    ' The registration date of the header is reset to the moment of this save, and
                    ' the user comes from the info object, so every edit overwrites who registered
                    ' the header and when.
                    sql.AppendLine(String.Format(" DataCad_cs = {0}", MetodosGerais.FormatarDataBD(Date.Now)))
                    sql.AppendLine(String.Format(" WHERE Empresa_cs = {0}", contratoSocial.Empresa_cs))
                    contratoSocialBR.ExecuteSql(sql.ToString)
                Catch ex As Exception
                    Throw ex
                End Try

                ExcluirContratoSocialSocio(contratoSocial.Empresa_cs)
                ExcluirContratoSocialSocioEmpresa(contratoSocial.Empresa_cs)

                For Each contratoSocialSocioPessoa In listaSociosPessoa
                    InserirContratoSocialSocio(contratoSocialSocioPessoa)
                Next

                For Each contratoSocialSocioEmpresa In listaSociosEmpresa
                    InserirContratoSocialSocioEmpresa(contratoSocialSocioEmpresa)
                Next
            End If

            tran.CommitTransaction()

        Catch ex As Exception
            tran.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current social contract of one company (header, person partners and company
    ''' partners) into the three history tables. All three rows share a single history number drawn
    ''' before the inserts, which links the parts of one snapshot together. The function always
    ''' returns True; failures surface as exceptions.
    ''' </summary>
    Public Function TransfereindoDadosContratoOriginalTabelaHistorico(ByVal empresa As Integer)
        Dim contratoSocialBR As New ContratoSocialHistorico
        Dim contratoSocialSocioBR As New ContratoSocialSocioHistorico
        Dim contratoSocialSocioEmpresaBR As New ContratoSocialSocioEmpresaHistorico

        Dim gerControl As New GerNumControl
        Dim strcontador As String

        Dim numAltContr As Integer
        Dim sql As New Text.StringBuilder

        ' Each company has its own history counter, named by company code (for example
        ' "HistoricoContratoSocial-7" for company 7) and passed with company 0. History numbers
        ' are therefore sequential per company, not across companies.
        strcontador = String.Format("HistoricoContratoSocial-{0}", empresa)
        numAltContr = gerControl.GeraNumControl(strcontador, 0)

        Try
            sql.Clear()
            sql.AppendLine("INSERT INTO ContratoSocialHistorico ")
            sql.AppendLine(" ( ")
            sql.AppendLine(" Empresa_csh, ")
            sql.AppendLine(" AlteracaoContratual_csh, ")
            sql.AppendLine(" NumHist_csh, ")
            sql.AppendLine(" Descricao_csh, ")
            sql.AppendLine(" DataRegistro_csh, ")
            sql.AppendLine(" ValTotalContrato_csh, ")
            sql.AppendLine(" UsrCad_csh, ")
            sql.AppendLine(" DataCad_csh ")
            sql.AppendLine(" ) ")
            ' The amendment number is copied unchanged, so the snapshot carries the amendment that
            ' was current before the save. ValidarPreenchimentoContratoSocial,
            ' RetornaUltimaDataRegistroAlteracaoContratoSocial and VerificaSeHaAlteracaoContratual
            ' later look snapshots up by that number.
            sql.AppendLine(String.Format(" SELECT Empresa_cs, AlteracaoContratual_cs, {0}, ", numAltContr))
            sql.AppendLine(" Descricao_cs, DataRegistro_cs,   ")
            sql.AppendLine(" ValTotalContrato_cs, UsrCad_cs, DataCad_cs ")
            sql.AppendLine(" FROM ContratoSocial  ")
            sql.AppendLine(String.Format(" WHERE Empresa_cs = {0}", empresa))
            contratoSocialBR.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw ex
        End Try


        Try
            sql.Clear()
            sql.AppendLine("INSERT INTO ContratoSocialSocioHistorico ")
            sql.AppendLine(" ( ")
            sql.AppendLine(" Empresa_cssh, CodPes_cssh, NumHist_cssh, PorcCota_cssh, ValCota_cssh, PorcCotaVotante_cssh, CodPesRepLegal_cssh, QualificacaoPesSped_cssh, ")
            sql.AppendLine(" ObraInsumo_cssh, ItemProcesso_cssh, InsumoPlanejado_cssh, Produto_cssh, Contrato_cssh, Item_cssh, Comp_cssh")
            sql.AppendLine("  ")
            sql.AppendLine(" ) ")
            sql.AppendLine(String.Format(" SELECT Empresa_css, CodPes_css, {0}, PorcCota_css, ValCota_css, PorcCotaVotante_css, CodPesRepLegal_css, QualificacaoPesSped_css, ", numAltContr))
            sql.AppendLine("    ObraInsumo_css, ItemProcesso_css, InsumoPlanejado_css, Produto_css, Contrato_css, Item_css, Comp_css")
            sql.AppendLine(" FROM ContratoSocialSocio  ")
            sql.AppendLine(String.Format(" WHERE Empresa_css = {0}", empresa))
            contratoSocialSocioBR.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw ex
        End Try

        Try
            sql.Clear()
            sql.AppendLine("INSERT INTO ContratoSocialSocioEmpresaHistorico ")
            sql.AppendLine(" ( ")
            sql.AppendLine(" Empresa_csseh, EmpresaSocia_csseh, NumHist_csseh, PorcCota_csseh, ValCota_csseh, VinculoSocietario_csseh, ")
            sql.AppendLine(" Cap_csseh, Obra_csseh, PorcCotaVotante_csseh, TipoRelacionamentoSocietario_csseh, CodPesRepLegal_csseh, QualificacaoPesSped_csseh, ")
            sql.AppendLine(" ObraInsumo_csseh, ItemProcesso_csseh, InsumoPlanejado_csseh, Produto_csseh, Contrato_csseh, Item_csseh, Comp_csseh")
            sql.AppendLine(" ) ")
            sql.AppendLine(String.Format(" SELECT Empresa_csse, EmpresaSocia_csse, {0}, PorcCota_csse, ValCota_csse,VinculoSocietario_csse, ", numAltContr))
            sql.AppendLine("    Cap_csse, Obra_csse, PorcCotaVotante_csse, TipoRelacionamentoSocietario_csse, CodPesRepLegal_csse, QualificacaoPesSped_csse, ")
            sql.AppendLine("    ObraInsumo_csse, ItemProcesso_csse, InsumoPlanejado_csse, Produto_csse, Contrato_csse, Item_csse, Comp_csse")
            sql.AppendLine(" FROM ContratoSocialSocioEmpresa  ")
            sql.AppendLine(String.Format(" WHERE Empresa_csse = {0}", empresa))
            contratoSocialSocioBR.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw ex
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Método que realiza a inserção de um contrato social
    ''' </summary>
    Public Sub InserirContratoSocial(contratoSocial As ContratoSocialInfo)
        Try
            Dim contrato As New Repositorio.ContratoSocial
            ' An unset registration date (equal to the Date default) is marked as a null column
            ' before the insert, so the header row stores NULL rather than the minimum date.
            If contratoSocial.DataRegistro_cs = Nothing Then contratoSocial.SetColumnNull(contratoSocial.ColumnNames.DataRegistro_cs)
            contrato.Insert(contratoSocial)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que realiza a atualização de um contrato social
    ''' </summary>
    Public Sub AlterarContratoSocial(contratoSocial As ContratoSocialInfo)
        Try
            Dim Contrato As New Repositorio.ContratoSocial

            Contrato.Alter(contratoSocial)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works in two stages. The first transaction deletes the history rows of the given amendment
    ''' (only one snapshot when numHist is above 0) and writes an audit event listing the current
    ''' partners. The second transaction runs only for the current contract (numHist 0): it clears
    ''' the current partners and then either restores the previous amendment or deletes the header.
    ''' </summary>
    Public Sub ExcluirContratoSocial(ByVal empresa As Int32, numHist As Int32, numAlteracaoContratual As Nullable(Of Integer))

        Dim tran As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim resultadoExecucao As New ResultadoExecucao
        Dim eventos As New GerEventos

        Dim contratoSocialSocio As New ContratoSocialSocio
        Dim infoEventos As EventosInfo
        Dim rs As Recordset
        Dim info As String
        info = " "

        Try
            tran.BeginTransaction()

            ' Partner and company-partner history rows are deleted before the header history rows,
            ' because both of those deletes find their snapshot numbers through a subquery on
            ' ContratoSocialHistorico. Reversing the order would leave those partner snapshots
            ' behind.
            ExcluirContratoSocialSocioHistorico(empresa, numHist, numAlteracaoContratual)
            ExcluirContratoSocialSocioEmpresaHistorico(empresa, numHist, numAlteracaoContratual)
            ExcluirContratoSocialHistorico(empresa, numHist, numAlteracaoContratual)


            ' ConsultarSocioContratoSocial returns current partners for history number 0 and one
            ' snapshot's partners otherwise. Its columns NomeSocio and PorcCota_css feed the audit
            ' text, one line per partner ending in CRLF.
            rs = ConsultarSocioContratoSocial(empresa, numHist)

            While Not rs.EOF
                info = info & String.Format("Sócio: {0}, % cota: {1}", rs.Fields("NomeSocio").Value, rs.Fields("PorcCota_css").Value) & vbCrLf
                rs.MoveNext()
            End While

            ' numAlteracaoContratual is nullable, and comparing Nothing with 0 gives Nothing,
            ' which If treats as false. A missing amendment number is therefore logged as a
            ' deletion of the whole social contract, the same as amendment 0.
            If numAlteracaoContratual > 0 Then
                infoEventos = eventos.MontarInfoEventos(
                                            "Alteração contratual: " + numAlteracaoContratual.ToString + ", Empresa: " + empresa.ToString + " - ContratoSocial",
                                            "Contrato Social",
                                            "Exclusão",
                                            UAUInfra.ContextoSeguranca.UsuarioUAU,
                                            "Contrato Social",
                                            "Exclusão de alteração contratual N° " + numAlteracaoContratual.ToString + " da empresa " + empresa.ToString + info)
            Else
                infoEventos = eventos.MontarInfoEventos(
                                            "Empresa: " + empresa.ToString + " - ContratoSocial",
                                            "Contrato Social",
                                            "Exclusão",
                                            UAUInfra.ContextoSeguranca.UsuarioUAU,
                                            "Contrato Social",
                                            "Exclusão do contrato social da empresa " + empresa.ToString + Chr(13) & Chr(10) & info)
            End If

            eventos.InserirEventos(infoEventos)

            tran.CommitTransaction()

            ' The first transaction, including the audit event, is already committed here. If the
            ' second stage fails, its rollback undoes only the partner deletes and the header
            ' restore, and the history rows and the event remain.
            If numHist = 0 Then

                tran.BeginTransaction()

                ExcluirContratoSocialSocio(empresa)
                ExcluirContratoSocialSocioEmpresa(empresa)
                ' Called after the current partners are cleared, because
                ' VerificaSeHaAlteracaoContratual reinserts partners from the previous snapshot.
                ' Without the clearing, those inserted rows would sit alongside the old ones.
                VerificaSeHaAlteracaoContratual(empresa, numAlteracaoContratual)

                tran.CommitTransaction()
            End If

        Catch ex As Exception
            tran.RollbackTransaction()
            Throw
        End Try
    End Sub

    Public Function ValidarSePodeExcluirContratoSocial(ByVal empresa As Integer, numHist As Integer, numAlteracaoContratual As Nullable(Of Integer)) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        ' The checks run in this order: a later amendment blocks deletion first, then any history
        ' number above zero, then, only for the original contract (amendment 0), an existing
        ' profit distribution with contract type value 1. Only Mensagem is set on failure; Sucesso
        ' becomes True only when all checks pass.
        If Not ValidaExcluirContrato(empresa, numAlteracaoContratual) Then
            resultadoExecucao.Mensagem = "Existem alterações contratuais posteriores a essa. Não será possível excluir essa alteração."
            Return resultadoExecucao
        End If

        If numHist > 0 Then
            resultadoExecucao.Mensagem = "O histórico não pode ser excluído."
            Return resultadoExecucao
        End If

        If numAlteracaoContratual = 0 Then
            Dim distribuicaoLucro As New DistribuicaoLucro
            distribuicaoLucro.Where.Empresa_dl.Value = empresa
            distribuicaoLucro.Where.TipoContrato_dl.Value = 1
            distribuicaoLucro.Query.Load()

            If Not distribuicaoLucro.UAURecordset.EOF Then
                resultadoExecucao.Mensagem = "Existe distribuição de lucro gerada para o contrato que está sendo excluído. Não será possível excluir o contrato."
                Return resultadoExecucao
            End If
        End If

        resultadoExecucao.Sucesso = True
        Return resultadoExecucao

    End Function

    ''' <summary>
    ''' Método que realiza a consulta de contratos sociais
    ''' </summary>
    ''' <param name="empresa"> Empresa requisitante. </param>
    ''' <param name="numHistorico"> Número do histórico. </param>
    ''' <returns> Recordset do resultado da consulta. </returns>
    Public Function ConsultarContratoSocial(ByVal empresa As String, numHistorico As Integer, ByVal mostraAlteracao As Boolean, ByVal mostraHistorico As Boolean, ByVal mostrarContratoEmpresasSocias As Boolean, ByVal usuarioLogado As String) As Recordset
        Dim rs As New Recordset
        Dim contrSocial As New Repositorio.ContratoSocial
        Try
            rs = contrSocial.LoadSqlRecordset(BuscaSQLContratoSocial(empresa, numHistorico, mostraAlteracao, mostraHistorico, mostrarContratoEmpresasSocias, usuarioLogado).ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' The two flags choose which history rows join the current contracts. With neither flag, only
    ''' current contracts are returned, with NumHist_csh NULL. mostraHistorico with mostraAlteracao
    ''' adds every history row. mostraAlteracao alone adds the latest snapshot of each earlier
    ''' amendment. mostraHistorico alone adds snapshots of the current amendment. The result is then
    ''' limited to companies visible to the user and optionally to the given companies.
    ''' </summary>
    Public Function BuscaSQLContratoSocial(ByVal empresa As String,
                                           ByVal numHistorico As Integer,
                                           ByVal mostraAlteracao As Boolean,
                                           ByVal mostraHistorico As Boolean,
                                           ByVal mostrarContratoEmpresasSocias As Boolean,
                                           ByVal usuarioLogado As String) As String
        Dim strSql As New StringBuilder

        strSql.AppendLine("SELECT Contratos.* FROM ( ")
        strSql.AppendLine("       SELECT NULL NumHist_csh,AlteracaoContratual_cs,Empresa_cs, ")
        strSql.AppendLine("              Descricao_cs,DataRegistro_cs,ValTotalContrato_cs,UsrCad_cs,DataCad_cs,")
        strSql.AppendLine("              Anexos_cs,Empresas.Desc_emp ")
        strSql.AppendLine("       FROM ContratoSocial ")
        strSql.AppendLine("       INNER JOIN Empresas ON Empresa_cs = Codigo_emp ")

        If Not mostraHistorico And Not mostraAlteracao Then
            ' With no history requested, the derived table is closed right after the
            ' current-contract SELECT. Each branch below closes it itself after its UNION ALL
            ' part.
            strSql.AppendLine(") AS Contratos  ")
        End If

        If mostraHistorico And mostraAlteracao Then

            strSql.AppendLine("UNION ALL ")
            ' History rows are grouped by every selected column, including NumHist_csh, so the MAX
            ' aggregates act on a single value per group and the grouping only removes exact
            ' duplicate rows.
            strSql.AppendLine("SELECT  MAX(NumHist_csh) AS NumHist_csh,MAX(AlteracaoContratual_csh) AS AlteracaoContratual_cs, ")
            strSql.AppendLine("        Empresa_csh AS Empresa_cs,Descricao_csh AS Descricao_cs,DataRegistro_csh AS DataRegistro_cs,ValTotalContrato_csh AS ValTotalContrato_cs, ")
            strSql.AppendLine("        UsrCad_csh AS UsrCad_cs,DataCad_csh AS DataCad_cs,NULL AS Anexos_cs, Empresas.Desc_emp ")
            strSql.AppendLine("FROM ContratoSocialHistorico ")
            strSql.AppendLine("INNER JOIN Empresas ON Empresa_csh = Codigo_emp ")
            strSql.AppendLine("GROUP BY Empresa_csh,AlteracaoContratual_csh,NumHist_csh, Empresa_csh ,Descricao_csh ,DataRegistro_csh,ValTotalContrato_csh, ")
            strSql.AppendLine("         UsrCad_csh , DataCad_csh, Desc_emp ")

            strSql.AppendLine(") AS Contratos ")

        ElseIf Not mostraHistorico And mostraAlteracao Then

            strSql.AppendLine("UNION ALL ")
            strSql.AppendLine("SELECT ContratoSocialHistorico.NumHist_csh,ContratoSocialHistorico.AlteracaoContratual_csh, ")
            strSql.AppendLine("       ContratoSocialHistorico.Empresa_csh AS Empresa_cs,Descricao_csh,DataRegistro_csh, ")
            strSql.AppendLine("       ValTotalContrato_csh,UsrCad_csh,DataCad_csh,NULL AS Anexos_csh,Empresas.Desc_emp ")
            strSql.AppendLine("FROM ContratoSocialHistorico ")
            strSql.AppendLine("INNER JOIN Empresas ON Empresa_csh = Codigo_emp ")
            strSql.AppendLine("INNER JOIN ( ")
            ' For each company and amendment number, this derived table picks the highest snapshot
            ' number, which is the last save of that amendment. Joining back on all three columns
            ' keeps only that one snapshot row per amendment.
            strSql.AppendLine("            SELECT MAX(NumHist_csh) AS NumHist_csh,MAX(AlteracaoContratual_csh) AS AlteracaoContratual_csh,Empresa_csh")
            strSql.AppendLine("            FROM ContratoSocialHistorico ")
            strSql.AppendLine("            GROUP BY Empresa_csh,AlteracaoContratual_csh) AS MaiorContrato ON ContratoSocialHistorico.Empresa_csh = MaiorContrato.Empresa_csh ")
            strSql.AppendLine("            AND ContratoSocialHistorico.AlteracaoContratual_csh = MaiorContrato.AlteracaoContratual_csh ")
            strSql.AppendLine("            AND ContratoSocialHistorico.NumHist_csh = MaiorContrato.NumHist_csh ")

            ' Only amendments lower than the company's current amendment are kept. For example,
            ' with current amendment 3, the latest snapshots of amendments 0, 1 and 2 are listed,
            ' and the snapshots of amendment 3 itself are not.
            strSql.AppendLine("INNER JOIN ContratoSocial ON Empresa_cs = ContratoSocialHistorico.Empresa_csh AND AlteracaoContratual_cs > ContratoSocialHistorico.AlteracaoContratual_csh ")

            strSql.AppendLine("GROUP BY ContratoSocialHistorico.Empresa_csh,ContratoSocialHistorico.NumHist_csh,ContratoSocialHistorico.AlteracaoContratual_csh,Descricao_csh,DataRegistro_csh,ValTotalContrato_csh, ")
            strSql.AppendLine("         UsrCad_csh , DataCad_csh, Empresas.Desc_emp ")

            strSql.AppendLine(")AS Contratos ")

        ElseIf mostraHistorico And Not mostraAlteracao Then

            strSql.AppendLine("UNION ALL ")
            strSql.AppendLine("SELECT NumHist_csh,AlteracaoContratual_csh,Empresa_csh, ")
            strSql.AppendLine("       Descricao_csh,DataRegistro_csh,ValTotalContrato_csh,UsrCad_csh,DataCad_csh, ")
            strSql.AppendLine("       Null AS Anexos_csh,Empresas.Desc_emp ")
            strSql.AppendLine("FROM ContratoSocialHistorico ")
            strSql.AppendLine("INNER JOIN Empresas ON Empresa_csh = Codigo_emp ")
            ' Matching the current amendment number returns the earlier saves of the amendment now
            ' in force, that is, edits made without generating a new amendment.
            strSql.AppendLine("INNER JOIN ContratoSocial ON Empresa_csh = Empresa_cs AND AlteracaoContratual_csh = AlteracaoContratual_cs ")

            strSql.AppendLine(") AS Contratos ")

        End If

        ' The visibility join applies to the whole derived table, current and history rows alike.
        ' A company appears only if the user has a work in it with status below 1 or equal to 3.
        ' DISTINCT keeps the join from repeating rows when the user has several works per company.
        strSql.AppendLine("INNER JOIN (SELECT DISTINCT(emp_uo) ")
        strSql.AppendLine("            FROM Empresas ")
        strSql.AppendLine("            INNER JOIN ObrUsr ON Empresas.Codigo_emp = ObrUsr.emp_uo ")
        strSql.AppendLine("            INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr")
        strSql.AppendLine(String.Format("           WHERE ObrUsr.usr_uo = '{0}' ", Replace(usuarioLogado, "'", "''")))
        strSql.AppendLine("                  AND (Obras.status_obr < 1 OR Obras.status_obr = 3) ) AS EmpUsu ")
        strSql.AppendLine("      ON Contratos.Empresa_cs =  EMPUSU.emp_uo ")

        If empresa <> "" Then
            strSql.AppendLine(String.Format("WHERE Empresa_cs IN ({0})", FormatarListaEmpresas(empresa)))
        End If

        ' Adds the current contracts of companies that are company partners of the filtered
        ' companies, under the same visibility rule. This part requires a non-empty empresa,
        ' because FormatarListaEmpresas throws on an empty string. UNION, not UNION ALL, removes
        ' rows that both parts return.
        If mostrarContratoEmpresasSocias Then

            strSql.AppendLine("UNION ")
            strSql.AppendLine("SELECT Contratos.*  ")
            strSql.AppendLine("FROM ( ")
            strSql.AppendLine("      SELECT NULL NumHist_csh, ")
            strSql.AppendLine("             AlteracaoContratual_cs, Empresa_cs, Descricao_cs, DataRegistro_cs, ")
            strSql.AppendLine("             ValTotalContrato_cs, UsrCad_cs, DataCad_cs, Anexos_cs, Empresas.Desc_emp ")
            strSql.AppendLine("      FROM   ContratoSocial ")
            strSql.AppendLine("      INNER JOIN Empresas ON Empresa_cs = Codigo_emp ")
            strSql.AppendLine("     ) AS Contratos ")
            strSql.AppendLine("INNER JOIN ( ")
            strSql.AppendLine("            SELECT DISTINCT(emp_uo) ")
            strSql.AppendLine("            FROM Empresas ")
            strSql.AppendLine("            INNER JOIN ObrUsr ON Empresas.Codigo_emp = ObrUsr.emp_uo ")
            strSql.AppendLine("            INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr ")


            strSql.AppendLine(String.Format("           WHERE  ObrUsr.usr_uo = '{0}' ", Replace(usuarioLogado, "'", "''")))
            strSql.AppendLine("                   AND (Obras.status_obr < 1 OR Obras.status_obr = 3) ")
            strSql.AppendLine("           ) AS EmpUsu ")
            strSql.AppendLine("           ON Contratos.Empresa_cs = EMPUSU.emp_uo ")
            strSql.AppendLine("WHERE Empresa_cs IN (SELECT EmpresaSocia_csse ")
            strSql.AppendLine("                     FROM ContratoSocialSocioEmpresa ")
            strSql.AppendLine(String.Format("                    WHERE Empresa_csse IN ({0}) ", FormatarListaEmpresas(empresa)))
            strSql.AppendLine("                    ) ")
        End If

        ' The ORDER BY applies to the whole combined result, so each company's contracts are
        ' listed by amendment and then by history number.
        strSql.AppendLine("ORDER BY Empresa_cs, AlteracaoContratual_cs, NumHist_csh ")

        Return strSql.ToString
    End Function

    ''' <summary>
    ''' Returns False when the company's current header has an amendment number greater than the one
    ''' given, meaning a later amendment exists. Without HAVING, the aggregate would always return
    ''' one row (with a NULL MAX), and EOF would never be true. For example, current 3 and request 2
    ''' gives False; request 3 gives True.
    ''' </summary>
    Public Function ValidaExcluirContrato(ByVal empresa As Integer, numAlteracaoContratual As Integer) As Boolean
        Dim contrSocial As New Repositorio.ContratoSocial
        Dim SqlString As New StringBuilder

        SqlString.AppendLine("SELECT MAX(AlteracaoContratual_cs) AS AlteracaoContratual_cs ")
        SqlString.AppendLine("FROM ContratoSocial ")
        SqlString.AppendLine(String.Format("WHERE Empresa_cs = {0}", empresa))
        SqlString.AppendLine(String.Format(" AND  ISNULL(AlteracaoContratual_cs, 0) > {0}", numAlteracaoContratual))
        SqlString.AppendLine(" HAVING MAX(AlteracaoContratual_cs) > 0")
        Dim rs As UAUADODB.Recordset = contrSocial.ExecuteSql(SqlString.ToString)
        If Not rs.EOF Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Undoes the current amendment n by restoring the latest snapshot of amendment n-1. That
    ''' snapshot's header values are written back into ContratoSocial, its person and company
    ''' partners are reinserted, and then those snapshot rows are deleted from history. If no
    ''' snapshot of n-1 exists (as with n = 0, which looks for -1), the current header is deleted
    ''' instead. Always returns True.
    ''' </summary>
    Public Function VerificaSeHaAlteracaoContratual(ByVal empresa As Integer, numAlteracaoContratual As Integer)
        Dim contratoSocialBR As New Repositorio.ContratoSocial
        Dim contratoSocialHistoricoBR As New ContratoSocialHistorico
        Dim contratoSocialSocioBR As New ContratoSocialSocio
        Dim contratoSocialSocioHistoricoBR As New ContratoSocialSocioHistorico
        Dim contratoSocialSocioEmpresaBR As New ContratoSocialSocioEmpresa
        Dim contratoSocialSocioEmpresaHistoricoBR As New ContratoSocialSocioEmpresaHistorico
        Dim contratoSocialHistorico As New ContratoSocialHistorico
        Dim contratoSocial As New Repositorio.ContratoSocial
        Dim rsHistorico As Recordset
        Dim sql As New Text.StringBuilder

        sql.Clear()
        sql.AppendLine("SELECT NumHist_csh, ")
        sql.AppendLine("AlteracaoContratual_csh,Empresa_csh,Descricao_csh,DataRegistro_csh, ")
        sql.AppendLine("ValTotalContrato_csh , UsrCad_csh, DataCad_csh ")
        sql.AppendLine("FROM ContratoSocialHistorico ")
        sql.AppendLine(String.Format("WHERE Empresa_csh = {0}", empresa))
        ' The subtraction is left to SQL, so for amendment 2 the text reads "= 2 - 1". The IN
        ' subquery keeps only the highest history number of that amendment, so at most one
        ' snapshot is restored.
        sql.AppendLine(String.Format(" AND AlteracaoContratual_csh = {0} - 1 ", numAlteracaoContratual))
        sql.AppendLine(String.Format(" AND NumHist_csh IN (SELECT MAX(NumHist_csh) FROM ContratoSocialHistorico WHERE Empresa_csh =  {0} ", empresa))
        sql.AppendLine(String.Format(" AND AlteracaoContratual_csh = {0} - 1 )", numAlteracaoContratual))
        rsHistorico = contratoSocialHistoricoBR.ExecuteSql(sql.ToString)

        If Not rsHistorico.EOF Then
            If Not IsDBNull(rsHistorico.Fields("NumHist_csh").Value) Then


                Try
                    sql.Clear()
                    sql.AppendLine(" UPDATE ContratoSocial ")
                    sql.AppendLine(" SET Anexos_cs = NULL, ")
                    sql.AppendLine(String.Format(" Empresa_cs = {0}, ", rsHistorico.Fields("Empresa_csh").Value))
                    sql.AppendLine(String.Format(" Descricao_cs = '{0}', ", Replace(Convert.ToString(rsHistorico.Fields("Descricao_csh").Value), "'", "''")))
                    ' A NULL snapshot date leaves DataRegistro_cs out of the UPDATE, so the header
                    ' keeps the registration date it already had.
                    If Not IsDBNull(rsHistorico.Fields("DataRegistro_csh").Value) Then
                        sql.AppendLine(String.Format(" DataRegistro_cs = {0}, ", MetodosGerais.FormatarDataBD(rsHistorico.Fields("DataRegistro_csh").Value)))
                    End If
                    ' Str always writes a period as the decimal separator and a leading space for
                    ' non-negative numbers, whatever the culture; for example, Str(1500.5) gives "
                    ' 1500.5", which SQL accepts as a numeric literal.
                    sql.AppendLine(String.Format(" ValTotalContrato_cs = {0}, ", Str(rsHistorico.Fields("ValTotalContrato_csh").Value)))
                    sql.AppendLine(String.Format(" UsrCad_cs = '{0}', ", Replace(Convert.ToString(rsHistorico.Fields("UsrCad_csh").Value), "'", "''")))
                    sql.AppendLine(String.Format(" DataCad_cs = {0}, ", MetodosGerais.FormatarDataBD(rsHistorico.Fields("DataCad_csh").Value)))
                    sql.AppendLine(String.Format(" AlteracaoContratual_cs = {0} ", Str(rsHistorico.Fields("AlteracaoContratual_csh").Value)))
                    sql.AppendLine(String.Format(" WHERE Empresa_cs = {0}", empresa))
                    contratoSocial.ExecuteSql(sql.ToString)
                Catch ex As Exception
                    Throw ex
                End Try

                Try


                    sql.Clear()
                    ' Only the listed columns are copied back for person partners (person, quota
                    ' percentage, quota value, company, voting percentage). Any other partner
                    ' columns are left to their table defaults.
                    sql.AppendLine("INSERT INTO ContratoSocialSocio(CodPes_css,PorcCota_css,ValCota_css,Empresa_css,PorcCotaVotante_css) ")
                    sql.AppendLine(" SELECT CodPes_cssh, PorcCota_cssh, ValCota_cssh, Empresa_cssh, PorcCotaVotante_cssh ")
                    sql.AppendLine("     ")
                    sql.AppendLine(" FROM ContratoSocialSocioHistorico ")
                    sql.AppendLine(String.Format(" WHERE Empresa_cssh = {0}", empresa))
                    sql.AppendLine(String.Format(" AND NumHist_cssh = {0}", rsHistorico.Fields("NumHist_csh").Value))
                    contratoSocialSocioBR.ExecuteSql(sql.ToString)
                Catch ex As Exception
                    Throw ex
                End Try

                Try
                    sql.Clear()
                    ' The restored snapshot is removed from history right after its rows are
                    ' copied back, so the same snapshot cannot be restored twice.
                    sql.AppendLine(" DELETE From ContratoSocialSocioHistorico ")
                    sql.AppendLine(String.Format(" WHERE Empresa_cssh = {0}", empresa))
                    sql.AppendLine(String.Format(" AND NumHist_cssh = {0}", rsHistorico.Fields("NumHist_csh").Value))
                    contratoSocialSocioHistoricoBR.ExecuteSql(sql.ToString)
                Catch ex As Exception
                    Throw ex
                End Try

                Try
                    sql.Clear()
                    ' Company partners are restored with company, partner company, quota
                    ' percentage, quota value, the Cap value, link, voting percentage and
                    ' relationship type. The other columns of the snapshot are not copied.
                    sql.AppendLine("INSERT INTO ContratoSocialSocioEmpresa(Empresa_csse,EmpresaSocia_csse,PorcCota_csse,ValCota_csse, Cap_csse, VinculoSocietario_csse, PorcCotaVotante_csse, TipoRelacionamentoSocietario_csse) ")
                    sql.AppendLine(" SELECT Empresa_csseh, EmpresaSocia_csseh,PorcCota_csseh, ValCota_csseh,Cap_csseh, VinculoSocietario_csseh, PorcCotaVotante_csseh, TipoRelacionamentoSocietario_csseh ")
                    sql.AppendLine(" FROM ContratoSocialSocioEmpresaHistorico  ")
                    sql.AppendLine(String.Format(" WHERE Empresa_csseh = {0}", empresa))
                    sql.AppendLine(String.Format(" AND NumHist_csseh = {0}", rsHistorico.Fields("NumHist_csh").Value))
                    contratoSocialSocioEmpresaBR.ExecuteSql(sql.ToString)
                Catch ex As Exception
                    Throw ex
                End Try

                Try
                    sql.Clear()
                    sql.AppendLine("DELETE FROM ContratoSocialSocioEmpresaHistorico ")
                    sql.AppendLine(String.Format(" WHERE Empresa_csseh = {0}", empresa))
                    sql.AppendLine(String.Format(" AND NumHist_csseh = {0}", rsHistorico.Fields("NumHist_csh").Value))
                    contratoSocialSocioEmpresaHistoricoBR.ExecuteSql(sql.ToString)
                Catch ex As Exception
                    Throw ex
                End Try

                Try
                    sql.Clear()
                    ' The header snapshot is deleted last, because the partner inserts and deletes
                    ' above still use its history number read from rsHistorico.
                    sql.AppendLine("DELETE FROM ContratoSocialHistorico ")
                    sql.AppendLine(String.Format(" WHERE Empresa_csh = {0}", empresa))
                    sql.AppendLine(String.Format(" AND AlteracaoContratual_csh = {0} - 1", numAlteracaoContratual))
                    sql.AppendLine(String.Format(" AND NumHist_csh = {0}", rsHistorico.Fields("NumHist_csh").Value))
                    contratoSocialHistorico.ExecuteSql(sql.ToString)
                Catch ex As Exception
                    Throw ex
                End Try

            Else
                contratoSocialBR.Delete(empresa)
            End If

        Else
            contratoSocialBR.Delete(empresa)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Exclui o histórico do contrato social
    ''' </summary>
    Public Sub ExcluirContratoSocialSocioHistorico(empresa As Int32, numHist As Int32, numAlteracaoContratual As Integer)
        Dim contratoSocialSocioHist As New ContratoSocialSocioHistorico
        Dim strSql As New StringBuilder

        Try
            ' The subquery selects every snapshot number of the given amendment for the company,
            ' or only numHist when it is above 0. The closing parenthesis of the subquery is
            ' appended in both branches. This delete must run while the matching
            ' ContratoSocialHistorico rows still exist.
            strSql.AppendFormat("DELETE FROM ContratoSocialSocioHistorico ")
            strSql.AppendFormat("WHERE Empresa_cssh = {0}", empresa)
            strSql.AppendFormat(" AND NumHist_cssh IN (SELECT csh.NumHist_csh FROM  ContratoSocialHistorico AS csh ")
            strSql.AppendFormat("WHERE csh.Empresa_csh = {0}", empresa)
            strSql.AppendFormat(" AND csh.AlteracaoContratual_csh = {0}", numAlteracaoContratual)
            If numHist > 0 Then
                strSql.AppendFormat(" AND NumHist_csh = {0} )", numHist)
            Else
                strSql.AppendFormat(" )")
            End If
            contratoSocialSocioHist.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o histórico do contrato social
    ''' </summary>
    Public Sub ExcluirContratoSocialSocioEmpresaHistorico(empresa As Int32, numHist As Int32, numAlteracaoContratual As Integer)
        Dim contratoSocialSocioEmpresaHist As New ContratoSocialSocioEmpresaHistorico
        Dim strSql As New StringBuilder

        Try
            ' Same selection as the person-partner history delete, applied to company-partner
            ' history rows. It also depends on the header history rows still being present for its
            ' subquery.
            strSql.AppendFormat("DELETE FROM ContratoSocialSocioEmpresaHistorico ")
            strSql.AppendFormat("WHERE Empresa_csseh = {0}", empresa)
            strSql.AppendFormat(" AND NumHist_csseh IN (SELECT csh.NumHist_csh FROM  ContratoSocialHistorico AS csh ")
            strSql.AppendFormat("WHERE csh.Empresa_csh = {0}", empresa)
            strSql.AppendFormat(" AND csh.AlteracaoContratual_csh = {0}", numAlteracaoContratual)
            If numHist > 0 Then
                strSql.AppendFormat(" AND NumHist_csh = {0} )", numHist)
            Else
                strSql.AppendFormat(" )")
            End If
            contratoSocialSocioEmpresaHist.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o histórico do contrato social
    ''' </summary>
    Public Sub ExcluirContratoSocialHistorico(empresa As Int32, numHist As Int32, numAlteracaoContratual As Integer)
        Dim contratoSocial As New ContratoSocialHistorico
        Dim strSql As New StringBuilder

        Try
            ' Deletes the header snapshots of one amendment: all of them when numHist is 0 or
            ' less, or only the one with that history number. It must run after the two
            ' partner-history deletes.
            strSql.AppendFormat("DELETE FROM ContratoSocialHistorico ")
            strSql.AppendFormat("WHERE Empresa_csh = {0}", empresa)
            strSql.AppendFormat(" AND AlteracaoContratual_csh = {0}", numAlteracaoContratual)
            If numHist > 0 Then
                strSql.AppendFormat(" AND NumHist_csh = {0}", numHist)
            End If
            contratoSocial.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure. They cover: company, history number
    ''' above 0 (history is read-only), total quota value in the range from above 0 up to
    ''' 999999999999.99, description, at least one partner, quota percentages summing exactly to
    ''' 100, voting percentages summing exactly to 100, distributed value equal to the total, and,
    ''' for a new amendment, the registration date.
    ''' </summary>
    Public Function ValidarPreenchimentoContratoSocial(ByVal empresa As Nullable(Of Integer),
                                                       ByVal numhistorico As Nullable(Of Integer),
                                                       ByVal valortotalcotas As Decimal,
                                                       ByVal descricao As String,
                                                       ByVal qtdesocios As Nullable(Of Integer),
                                                       ByVal dblPorc As Decimal,
                                                       ByVal dblValor As Decimal,
                                                       ByVal dblPorcVot As Decimal,
                                                       ByVal DataRegistro As Nullable(Of Date),
                                                       ByVal NumAlteracaoContratual As Nullable(Of Integer),
                                                       ByVal geraAlteracaoContratual As Boolean) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        If String.IsNullOrEmpty(empresa) Or empresa = 0 Then
            resultadoExecucao.Mensagem = "Informe a empresa do contrato!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf numhistorico > 0 Then
            resultadoExecucao.Mensagem = "O histórico não pode ser alterado!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(valortotalcotas) Or valortotalcotas <= 0 Or valortotalcotas > 999999999999.99 Then
            resultadoExecucao.Mensagem = "Preencha o valor total das cotas do contrato corretamente!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(descricao) Then
            resultadoExecucao.Mensagem = "Preencha a descrição do contrato!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(qtdesocios) Or qtdesocios = 0 Then
            resultadoExecucao.Mensagem = "O contrato deve possuir ao menos um sócio!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf dblPorc <> 100 Then
            resultadoExecucao.Mensagem = "O valor do percentual das cotas de participação distribuídas entre os sócios devem somar 100%!" & vbNewLine & vbNewLine & "Percentual totalizando: " & dblPorc.ToString
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        ElseIf dblPorcVot <> 100 Then
            resultadoExecucao.Mensagem = "O valor do percentual votante das cotas de participação distribuídas entre os sócios devem somar 100%!" & vbNewLine & vbNewLine & "Percentual totalizando: " & dblPorcVot.ToString
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        ElseIf dblValor.ToString("n15") <> valortotalcotas.ToString("n15") Then
            resultadoExecucao.Mensagem = "O valor das cotas distribuídas entre os sócios deve somar o valor total das contas do contrato: " & valortotalcotas.ToString & "." &
                                         vbNewLine & vbNewLine &
                                         "Total das contas distribuídas: " &
                                         dblValor.ToString & "."
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        Else

            If geraAlteracaoContratual Then
                ' The new amendment's date must not be earlier than the registration date of the
                ' last snapshot of the previous amendment, and an equal date passes. When no such
                ' snapshot exists, the lookup returns Nothing, which is Date.MinValue, so any
                ' filled date passes.
                Dim DataRegistroAnterior As Date = RetornaUltimaDataRegistroAlteracaoContratoSocial(empresa, NumAlteracaoContratual)
                If DataRegistro Is Nothing OrElse DataRegistro = Date.MinValue Then
                    resultadoExecucao.Mensagem = "A data de registro está vazia, preencha a data de registro antes de gravar."
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao
                ElseIf DataRegistroAnterior > If(DataRegistro, Nothing) Then
                    resultadoExecucao.Mensagem = "A data de registro da nova alteração contratual não pode ser menor que a data do contrato anterior." &
                                         vbNewLine &
                                         "Data de registro anterior: " & DataRegistroAnterior.ToString("dd/MM/yyyy")
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao
                End If
            End If


            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        End If

    End Function

    ''' <summary>
    ''' Per-partner checks, first failure wins. Quota value must be above 0, quota percentage above
    ''' 0 up to 100, and voting percentage from 0 up to 100, so a partner may have zero votes but
    ''' not zero quota. A legal representative and a qualification code must be given together or
    ''' not at all. A non-zero corporate link requires a relationship type.
    ''' </summary>
    Public Function ValidarPreenchimentoContratoSocialSocio(ByVal empresa As String,
                                                            ByVal socio As Nullable(Of Integer),
                                                            ByVal valCota As Decimal,
                                                            ByVal porcCota As Decimal,
                                                            ByVal porcCotaVotante As Decimal,
                                                            ByVal codPesRepLegal As Nullable(Of Integer),
                                                            ByVal qualificacaoPesSped As String,
                                                            ByVal vinculoSocietario As Nullable(Of Integer),
                                                            ByVal relacionamento As Nullable(Of Integer)) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        If String.IsNullOrEmpty(empresa) Or empresa = "0" Then
            resultadoExecucao.Mensagem = "Informe a empresa!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(socio) Or socio = 0 Then
            resultadoExecucao.Mensagem = "Informe o sócio!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(valCota) Or valCota <= 0 Then
            resultadoExecucao.Mensagem = "Informe o valor total das cotas do contrato social!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(porcCota) Or porcCota <= 0 Or porcCota > 100 Then
            resultadoExecucao.Mensagem = "Informe o valor do percentual da cota de participação!" & vbNewLine & "Lembre-se tem que ser menor ou igual a 100."
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf String.IsNullOrEmpty(porcCotaVotante) Or porcCotaVotante < 0 Or porcCotaVotante > 100 Then
            resultadoExecucao.Mensagem = "Informe o valor do percentual votante!" & vbNewLine & "Lembre-se tem que ser menor ou igual a 100."
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf codPesRepLegal.GetValueOrDefault > 0 And String.IsNullOrEmpty(qualificacaoPesSped) Then
            resultadoExecucao.Mensagem = "Informe o código da qualificação do representante legal!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf Not String.IsNullOrEmpty(qualificacaoPesSped) And codPesRepLegal.GetValueOrDefault = 0 Then
            resultadoExecucao.Mensagem = "Informe o representante legal!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao

        ElseIf vinculoSocietario <> 0 And relacionamento.GetValueOrDefault = 0 Then
            resultadoExecucao.Mensagem = "Informe o tipo do relacionamento!"
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        End If

        resultadoExecucao.Sucesso = True
        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Método que realiza a inserção de um sócio do contrato social
    ''' </summary>
    Public Sub InserirContratoSocialSocio(socio As ContratoSocialSocioInfo)
        Try
            Dim contratoSocialSocio As New ContratoSocialSocio

            contratoSocialSocio.Insert(socio)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub InserirContratoSocialSocioEmpresa(socio As ContratoSocialSocioEmpresaInfo)
        Try
            Dim ContratoSocialSocioEmpresa As New ContratoSocialSocioEmpresa

            ContratoSocialSocioEmpresa.Insert(socio)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui os sócios pessoas do contrato social
    ''' </summary>
    Public Sub ExcluirContratoSocialSocio(empresa As Int32)
        Dim contratoSocialSocio As New ContratoSocialSocio
        Dim strSql As New StringBuilder

        Try
            strSql.AppendFormat("DELETE FROM ContratoSocialSocio ")
            ' Removes every current person partner of the company's social contract;
            ' GravarContratoSocial and ExcluirContratoSocial call it before partners are
            ' reinserted or restored.
            strSql.AppendFormat("WHERE Empresa_css = {0}", empresa)

            contratoSocialSocio.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui os sócios empresas do contrato social
    ''' </summary>
    Public Sub ExcluirContratoSocialSocioEmpresa(empresa As Int32)
        Dim contratoSocialSocioEmpresa As New ContratoSocialSocioEmpresa
        Dim strSql As New StringBuilder

        Try
            strSql.AppendFormat("DELETE FROM ContratoSocialSocioEmpresa ")
            ' Removes every current company partner of the company's social contract, the
            ' counterpart of ExcluirContratoSocialSocio for the company-partner table.
            strSql.AppendFormat("WHERE Empresa_csse = {0}", empresa)

            contratoSocialSocioEmpresa.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que faz a consulta da tabela de ContratoSocialSocio
    ''' </summary>
    ''' <param name="empresa"> Empresa requisitante. </param>
    ''' <param name="numHistorico"> Número do histórico. </param>
    ''' <returns> Recordset do resultado da consulta. </returns>
    Public Function ConsultarSocioContratoSocial(ByVal empresa As String, numHistorico As Integer) As Recordset
        Dim strSql As New StringBuilder
        Dim rs As New Recordset
        Dim contratoSocialSocio As New ContratoSocialSocio
        Try
            rs = contratoSocialSocio.LoadSqlRecordset(BuscaSQLContratoSocialSocio(empresa, numHistorico).ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Método que retorna a SQL a ser executada para ContratoSocialSocio
    ''' </summary>
    ''' <param name="empresa"> Empresa requisitante. </param>
    ''' <param name="numHistorico"> Número do histórico. </param>
    ''' <returns> String representando a SQL a ser executado. </returns>
    Public Function BuscaSQLContratoSocialSocio(ByVal empresa As String, numHistorico As Integer) As String
        ' History number 0 reads the current partner tables with NumHist_cssh NULL, and any other
        ' number reads that snapshot from the history tables. Both unions return person partners
        ' (TipoSocio '0') and company partners ('1') in one layout. Person rows get
        ' VinculoSocietario 0 and NULL Cap, ObraLancEquiv and Relacionamento, since those apply
        ' only to company partners.
        Dim strSql As New StringBuilder

        If numHistorico = 0 Then

            strSql.AppendLine("Select * FROM ( ")
            strSql.AppendLine("               Select SocioContrato.*, '0' AS TipoSocio, Pessoas.Nome_pes AS NomeSocio, RepresentanteLegal.Nome_pes AS NomeRepresentanteLegal")
            strSql.AppendLine("               FROM ( ")
            strSql.AppendLine("                     SELECT Empresa_css AS CodEmpresa, CodPes_css AS Cod_Socio, NULL AS NumHist_cssh, PorcCota_css, ValCota_css, 0 AS VinculoSocietario, NULL AS Cap, NULL AS ObraLancEquiv, PorcCotaVotante_css, NULL AS Relacionamento, ")
            strSql.AppendLine("                            CodPesRepLegal_css, QualificacaoPesSped_css, ")
            strSql.AppendLine("	                        ObraInsumo_css, ItemProcesso_css, InsumoPlanejado_css, Produto_css, Contrato_css, Item_css, Comp_css ")
            strSql.AppendLine("                     FROM ContratoSocialSocio ")
            strSql.AppendLine("                    ) SocioContrato ")
            strSql.AppendLine("               INNER JOIN Pessoas ON Pessoas.cod_pes = SocioContrato.Cod_Socio ")
            strSql.AppendLine("               LEFT JOIN Pessoas AS RepresentanteLegal ON RepresentanteLegal.cod_pes = SocioContrato.CodPesRepLegal_css ")
            strSql.AppendLine("               UNION ALL ")
            strSql.AppendLine("               SELECT SocioEmpresaContrato.*, '1' AS TipoSocio, Desc_emp AS NomeSocio, RepresentanteLegal.Nome_pes AS NomeRepresentanteLegal ")
            strSql.AppendLine("               FROM ( ")
            strSql.AppendLine("                     SELECT Empresa_csse AS CodEmpresa, EmpresaSocia_csse AS Cod_Socio, NULL AS NumHist_cssh, PorcCota_csse, ValCota_csse, ")
            strSql.AppendLine("                            VinculoSocietario_csse AS VinculoSocietario, Cap_csse AS Cap, Obra_csse AS ObraLancEquiv, PorcCotaVotante_csse AS PorcCotaVotante_css, TipoRelacionamentoSocietario_csse AS Relacionamento, ")
            strSql.AppendLine("                            CodPesRepLegal_csse, QualificacaoPesSped_csse,")
            strSql.AppendLine("	                        ObraInsumo_csse, ItemProcesso_csse, InsumoPlanejado_csse, Produto_csse, Contrato_csse, Item_csse, Comp_csse ")
            strSql.AppendLine("                     FROM ContratoSocialSocioEmpresa ")
            strSql.AppendLine("                    ) SocioEmpresaContrato ")
            strSql.AppendLine("               INNER JOIN Empresas ON Empresas.Codigo_emp = SocioEmpresaContrato.Cod_Socio ")
            strSql.AppendLine("               LEFT JOIN Pessoas AS RepresentanteLegal ON RepresentanteLegal.cod_pes = SocioEmpresaContrato.CodPesRepLegal_csse ")
            strSql.AppendLine("              ) AS SOCIOS ")

            If String.IsNullOrEmpty(empresa) Then
                ' An empty company filter becomes CodEmpresa = 0 instead of no filter, so an empty
                ' input returns only rows filed under company 0 rather than every company's
                ' partners.
                strSql.AppendLine("WHERE SOCIOS.CodEmpresa = 0 ")
            Else
                ' The IN list is opened here and closed on the next line. In the history branch,
                ' the closing parenthesis is followed by the NumHist_cssh filter, so that filter
                ' applies only when a company is given.
                strSql.AppendLine(String.Format("WHERE SOCIOS.CodEmpresa IN ({0} ", FormatarListaEmpresas(empresa)))
                strSql.AppendLine(") ")
            End If
        Else
            strSql.AppendLine("SELECT * FROM ( ")
            strSql.AppendLine("               SELECT SocioContratoHistorico.*, '0' AS TipoSocio, Pessoas.Nome_pes AS NomeSocio, RepresentanteLegal.Nome_pes AS NomeRepresentanteLegal ")
            strSql.AppendLine("               FROM ( ")
            strSql.AppendLine("                     SELECT Empresa_cssh AS CodEmpresa, CodPes_cssh AS Cod_Socio, NumHist_cssh, PorcCota_cssh AS PorcCota_css, ValCota_cssh AS ValCota_css, 0 AS VinculoSocietario, NULL AS Cap, NULL AS ObraLancEquiv, PorcCotaVotante_cssh AS PorcCotaVotante_css, NULL AS Relacionamento,")
            strSql.AppendLine("                            CodPesRepLegal_cssh AS CodPesRepLegal_css, QualificacaoPesSped_cssh AS QualificacaoPesSped_css,")
            strSql.AppendLine("	                        ObraInsumo_cssh, ItemProcesso_cssh, InsumoPlanejado_cssh, Produto_cssh, Contrato_cssh, Item_cssh, Comp_cssh ")
            strSql.AppendLine("                     FROM ContratoSocialSocioHistorico ")
            strSql.AppendLine("                    ) SocioContratoHistorico ")
            strSql.AppendLine("               INNER JOIN Pessoas ON Pessoas.cod_pes = SocioContratoHistorico.Cod_Socio ")
            strSql.AppendLine("               LEFT JOIN Pessoas AS RepresentanteLegal ON RepresentanteLegal.cod_pes = SocioContratoHistorico.CodPesRepLegal_css ")
            strSql.AppendLine("               UNION ALL ")
            strSql.AppendLine("               SELECT SocioEmpresaContratoHistorico.*, '1' AS TipoSocio, Desc_emp AS NomeSocio, RepresentanteLegal.Nome_pes AS NomeRepresentanteLegal ")
            strSql.AppendLine("               FROM ( ")
            strSql.AppendLine("                     SELECT Empresa_csseh AS CodEmpresa,EmpresaSocia_csseh AS Cod_Socio, NumHist_csseh AS NumHist_cssh, PorcCota_csseh AS PorcCota_css, ValCota_csseh AS ValCota_css, ")
            strSql.AppendLine("                            VinculoSocietario_csseh AS VinculoSocietario, Cap_csseh AS Cap, Obra_csseh AS ObraLancEquiv, PorcCotaVotante_csseh AS PorcCotaVotante_css, TipoRelacionamentoSocietario_csseh AS Relacionamento,")
            strSql.AppendLine("                            CodPesRepLegal_csseh, QualificacaoPesSped_csseh, ")
            strSql.AppendLine("	                        ObraInsumo_csseh, ItemProcesso_csseh, InsumoPlanejado_csseh, Produto_csseh, Contrato_csseh, Item_csseh, Comp_csseh ")
            strSql.AppendLine("                     FROM ContratoSocialSocioEmpresaHistorico ")
            strSql.AppendLine("                    ) SocioEmpresaContratoHistorico ")
            strSql.AppendLine("               INNER JOIN Empresas ON Empresas.Codigo_emp = SocioEmpresaContratoHistorico.Cod_Socio ")
            strSql.AppendLine("               LEFT JOIN Pessoas AS RepresentanteLegal ON RepresentanteLegal.cod_pes = SocioEmpresaContratoHistorico.CodPesRepLegal_csseh ")
            strSql.AppendLine("             ) AS SOCIOS ")
            If String.IsNullOrEmpty(empresa) Then
                strSql.AppendLine("WHERE SOCIOS.CodEmpresa = 0 ")
            Else
                strSql.AppendLine(String.Format("WHERE SOCIOS.CodEmpresa IN ({0} ", FormatarListaEmpresas(empresa)))
                strSql.AppendLine(String.Format(") AND NumHist_cssh = {0}", numHistorico))
            End If
        End If

        strSql.AppendLine("ORDER BY CodEmpresa, Cod_Socio, NumHist_cssh")

        Return strSql.ToString
    End Function

    ''' <summary>
    ''' Returns the registration date of the last snapshot (highest history number) of the amendment
    ''' just before the given one. For example, current amendment 3 reads the latest snapshot of
    ''' amendment 2. When no row matches, it returns Nothing, which for a Date is Date.MinValue.
    ''' </summary>
    Public Function RetornaUltimaDataRegistroAlteracaoContratoSocial(empresa As Nullable(Of Integer), numAlteracaoContratualAtual As Nullable(Of Integer)) As Date
        Dim contratoSocial As New Repositorio.ContratoSocial
        Dim rs As Recordset
        Dim sql As New Text.StringBuilder
        Try
            sql.AppendLine("SELECT DataRegistro_csh")
            sql.AppendLine("FROM ContratoSocialHistorico")
            sql.AppendLine("INNER JOIN (")
            sql.AppendLine("    SELECT MAX(ContratoSocialHistorico.NumHist_csh) AS NumHist_csh")
            sql.AppendLine("    FROM ContratoSocialHistorico")
            sql.AppendLine(String.Format("   WHERE ContratoSocialHistorico.Empresa_csh = {0}", empresa))
            sql.AppendLine(String.Format("       AND ContratoSocialHistorico.AlteracaoContratual_csh = {0}", numAlteracaoContratualAtual - 1))
            sql.AppendLine(") AS UltimaAlteracao")
            sql.AppendLine("    ON UltimaAlteracao.NumHist_csh = ContratoSocialHistorico.NumHist_csh")
            sql.AppendLine(String.Format("   AND ContratoSocialHistorico.Empresa_csh = {0}", empresa))
            sql.AppendLine(String.Format("   AND ContratoSocialHistorico.AlteracaoContratual_csh = {0}", numAlteracaoContratualAtual - 1))

            rs = contratoSocial.LoadSqlRecordset(sql.ToString)
            If Not rs.EOF Then
                Return rs.Fields("DataRegistro_csh").Value
            End If
        Catch ex As Exception
            Throw
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The query loads only the DataRegistro_cs column for the given company and amendment, and
    ''' returns it from the loaded row. When nothing matches, it returns Date.MinValue through
    ''' Nothing.
    ''' </summary>
    Public Function RetornaDataRegistroContratoSocial(empresa As Nullable(Of Integer), numAlteracaoContratual As Nullable(Of Integer)) As Date
        Dim contratoSocial As New Repositorio.ContratoSocial
        Try
            With contratoSocial
                With .Query
                    .AddResultColumn(ContratoSocial.ColumnNames.DataRegistro_cs)
                End With

                .Where.Empresa_cs.Value = empresa
                .Where.AlteracaoContratual_cs.Value = numAlteracaoContratual

                .Query.Load()

                If Not .DefaultView.EOF Then
                    Return contratoSocial.DataRegistro_cs
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

        Return Nothing
    End Function


#End Region 'Métodos

    Public Function ConsultarEmpresaFilial(ByVal empresa As String) As Recordset
        Dim strSql As New StringBuilder
        Dim rs As New Recordset
        Dim contratoSocialSocio As New Empresas
        Try
            rs = contratoSocialSocio.LoadSqlRecordset(BuscaSQLEmpresaFilial(empresa).ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Lists the companies whose emprh row names the given company as EmpresaMatriz_erh, with the
    ''' code following "=", so a single code is expected. An empty input looks for a matriz of 0.
    ''' </summary>
    Public Function BuscaSQLEmpresaFilial(ByVal empresa As String) As String
        Dim strSql As New StringBuilder

        strSql.AppendLine("SELECT Empresas.Codigo_emp, empresas.Desc_emp ")
        strSql.AppendLine("FROM empresas ")
        strSql.AppendLine("INNER JOIN emprh ON  Codigo_emp = empresa_erh ")
        strSql.AppendLine("WHERE Codigo_emp = Empresa_erh ")
        If String.IsNullOrEmpty(empresa) Then
            strSql.AppendLine("AND EmpresaMatriz_erh = 0")
        Else
            strSql.AppendLine(String.Format("AND EmpresaMatriz_erh = {0}", FormatarListaEmpresas(empresa)))
        End If


        Return strSql.ToString
    End Function

    Public Function ListarRepresentantes() As Pessoas

        ' Filters persons with Tipo_pes 0 that are active (AtInat_pes 0), using the repository's
        ' Where fields instead of raw SQL.
        Dim repr As Pessoas = New Pessoas
        Try

            With repr
                .Where.Tipo_pes.Value = 0
                .Where.AtInat_pes.Value = 0
                .Query.Load()
            End With

            Return repr
        Catch ex As Exception
            Throw
        End Try


    End Function

    Public Function ListarQualificacoes() As Recordset
        Dim strSql As New StringBuilder
        Dim rs As New Recordset
        Dim contrSocial As New Repositorio.ContratoSocial
        Try
            rs = contrSocial.LoadSqlRecordset(BuscaSQLQualificacoes.ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' The qualification list is a fixed set of rows produced by SQL without any table. The codes
    ''' are two-character strings ('01' to '06'), so callers compare them as text.
    ''' </summary>
    Public Function BuscaSQLQualificacoes() As String
        Dim strSql As New StringBuilder

        strSql.AppendLine("SELECT '01' AS Codigo, 'Procurador' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '02' AS Codigo, 'Curador' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '03' AS Codigo, 'Mãe' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '04' AS Codigo, 'Pai' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '05' AS Codigo, 'Tutor' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '06' AS Codigo, 'Outro' AS Descricao ")

        Return strSql.ToString
    End Function

    Public Function ListarRelacionamentos() As Recordset
        Dim strSql As New StringBuilder
        Dim rs As New Recordset
        Dim contrSocial As New Repositorio.ContratoSocial
        Try
            rs = contrSocial.LoadSqlRecordset(BuscaSQLRelacionamentos.ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' A fixed list of relationship types produced by SQL without a table, with single-character
    ''' string codes '1' to '4'. ValidarPreenchimentoContratoSocialSocio requires one of these when
    ''' a corporate link is set.
    ''' </summary>
    Public Function BuscaSQLRelacionamentos() As String
        Dim strSql As New StringBuilder

        strSql.AppendLine("SELECT '1' AS Codigo, 'Controle' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '2' AS Codigo, 'Controle Conjunto' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '3' AS Codigo, 'Influência Significativa' AS Descricao UNION ALL ")
        strSql.AppendLine("SELECT '4' AS Codigo, 'Outras causas para aplicar MEP' AS Descricao ")

        Return strSql.ToString
    End Function

    Public Function ListarCaps() As Recordset
        Dim strSql As New StringBuilder
        Dim rs As New Recordset
        Dim caps As New CAP
        Try
            rs = caps.LoadSqlRecordset(BuscaSQLCaps.ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Only active CAP rows (AtInat_cger = 0) are listed, ordered by code.
    ''' </summary>
    Public Function BuscaSQLCaps() As String
        Dim strSql As New StringBuilder

        strSql.AppendLine("SELECT Codigo_cger, Desc_cger FROM CAP ")
        strSql.AppendLine("WHERE AtInat_cger = 0 ")
        strSql.AppendLine("ORDER BY Codigo_cger ")

        Return strSql.ToString
    End Function

    Public Function ListarObras(ByVal empresa As String, ByVal usrLogin As String) As Recordset
        Dim strSql As New StringBuilder
        Dim rs As New Recordset
        Dim obra As New Obras
        Try
            rs = obra.LoadSqlRecordset(BuscaSQLObras(empresa, usrLogin).ToString)
        Catch ex As Exception
            Throw
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Lists the works of a single company that the user is linked to, limited to status below 1 or
    ''' equal to 3. empresa must be one numeric code, since it follows "=" after normalisation.
    ''' </summary>
    Public Function BuscaSQLObras(ByVal empresa As String, ByVal usrLogin As String) As String
        Dim strSql As New StringBuilder

        strSql.AppendLine("SELECT Cod_obr, Descr_obr ")
        strSql.AppendLine("FROM Obras ")
        strSql.AppendLine("INNER JOIN ObrUsr ")
        strSql.AppendLine("   ON ObrUsr.obr_uo = Obras.Cod_obr ")
        strSql.AppendLine("   AND ObrUsr.Emp_uo = Obras.Empresa_obr ")
        strSql.AppendLine(String.Format("WHERE Obras.Empresa_obr = {0} ", FormatarListaEmpresas(empresa)))
        strSql.AppendLine(String.Format("   AND ObrUsr.usr_uo = '{0}'", Replace(usrLogin, "'", "''")))
        strSql.AppendLine("   AND (Obras.status_obr < 1 OR Obras.status_obr = 3) ")

        Return strSql.ToString
    End Function

    Public Function CarregaSociosEmpresasCs(ByVal empresa As Nullable(Of Integer), ByVal usuarioLogado As String) As Empresas
        Dim empresas As New Empresas
        Dim sql As String

        Try
            If empresa Is Nothing Then
                empresa = 0
            End If

            ' Offers as candidate company partners the user's companies that are not yet company
            ' partners of the given company. The LEFT JOIN with IS NULL filter removes those
            ' already listed in ContratoSocialSocioEmpresa. Works must have status 0 or 3 here,
            ' which excludes negative statuses that the "< 1 OR = 3" filter elsewhere admits. A
            ' missing company becomes 0 in the subquery.
            sql = "SELECT emp_uo Codigo, Desc_emp Descricao " & vbCrLf &
                  "FROM Empresas   " & vbCrLf &
                  "INNER JOIN ObrUsr " & vbCrLf &
                  "   ON Empresas.Codigo_emp = ObrUsr.emp_uo  " & vbCrLf &
                  "INNER JOIN Obras  " & vbCrLf &
                  "  ON ObrUsr.Emp_uo = Obras.Empresa_obr  " & vbCrLf &
                  "  AND ObrUsr.Obr_uo = Obras.cod_obr   " & vbCrLf &
                  "LEFT JOIN (" & vbCrLf &
                  "   SELECT EmpresaSocia_csse " & vbCrLf &
                  "   FROM ContratoSocialSocioEmpresa " & vbCrLf &
                  $"   WHERE Empresa_csse = {empresa}  " & vbCrLf &
                  ") AS ContratoSocialSocioEmpresa" & vbCrLf &
                  "  ON ContratoSocialSocioEmpresa.EmpresaSocia_csse = Empresas.Codigo_emp  " & vbCrLf &
                  $"WHERE ObrUsr.usr_uo = '{Replace(usuarioLogado, "'", "''")}'  " & vbCrLf &
                  "  AND Obras.Status_obr IN (0,3)  " & vbCrLf &
                  "  AND ContratoSocialSocioEmpresa.EmpresaSocia_csse IS NULL  " & vbCrLf &
                  "GROUP BY emp_uo, Desc_emp"

            empresas.LoadFromSqlRepository(sql)

            Return empresas

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CarregaSociosPessoasCs(ByVal empresa As Nullable(Of Integer)) As Pessoas
        Dim pessoas As New Pessoas
        Dim sql As String

        Try
            If empresa Is Nothing Then
                empresa = 0
            End If

            ' Same candidate list as CarregaSociosPessoasCe: every active person. DISTINCT offsets
            ' repeats from the PesSGQ join, and NOLOCK reads can include uncommitted rows.
            sql = "SELECT DISTINCT " & $" Cod_pes Codigo, Nome_pes Descricao  " & vbCrLf &
                  "FROM Pessoas WITH (NOLOCK)  " & vbCrLf &
                  "LEFT JOIN PesSGQ WITH (NOLOCK) ON(Pessoas.Cod_Pes = PesSGQ.CodPessoas_Pes)  " & vbCrLf &
                  "WHERE atInat_pes = 0  " & vbCrLf &
                  "ORDER BY cod_pes"

            pessoas.LoadFromSqlRepository(sql)

            Return pessoas
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidaFechamentoContabil(ByVal dataAtual As Nullable(Of Date), tipofechamento As Byte, empresa As Nullable(Of Integer), dataAnterior As Nullable(Of Date), tipoProcessamento As Byte) As ResultadoExecucao
        Dim ComponenteGerFechamFisc As New GerFechamFiscal

        ' Delegates directly to GerFechamFiscal.FechouCaixaContabil with the same arguments and
        ' returns its ResultadoExecucao unchanged.
        Return ComponenteGerFechamFisc.FechouCaixaContabil(dataAtual, tipofechamento, empresa, dataAnterior, tipoProcessamento)
    End Function

#End Region 'ContratoSocial

End Class
