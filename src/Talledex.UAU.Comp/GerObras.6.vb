' Access checks, lookups, SQL fragment builders and small updates for construction works, keyed by
' company code plus work code. Most methods create a repository object, load it by primary key or
' by interpolated SQL in which the work code has its apostrophes doubled, and then test RowCount.
' Their Try/Catch blocks rethrow the original exception unchanged. The WHERE builders read
' comma-separated "company|work" lists and feed every value through FormatarValorSql. Updating the
' work configuration goes through ConsultarObrasConfig, then either GravarObrasConfig or Alter
' followed by GerarAnexoAlteracaoObrasConfig.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Xml.Serialization
Imports UAUADODB

Partial Public Class GerObras

    ''' <summary>
    ''' Sucesso starts as True and becomes False, with a message naming the login, company and work,
    ''' only when the key lookup returns zero rows.
    ''' </summary>
    Public Function VerificarUsuarioAcessoNaObra(loginUsuario As String, codigoEmpresa As Integer, codigoObra As String) As ResultadoExecucao

        Try
            Dim result As New ResultadoExecucao
            Dim dataObraUsr As New Talledex.UAU.Repositorio.ObrUsr

            result.Sucesso = True

            dataObraUsr = ConsultarUsuarioAcessoNaObraPorChave(loginUsuario, codigoEmpresa, codigoObra)

            If dataObraUsr.RowCount = 0 Then
                result.AddMensagem($"O usuário '{loginUsuario}' não tem acesso a empresa '{codigoEmpresa}' e obra '{codigoObra}'.")
                result.Sucesso = False
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters ObrUsr by company and user joined with AND but not by work, so any access row for
    ''' any work of that company counts.
    ''' </summary>
    Public Function ConsultarUsuarioAcessoNaEmpresaPorEmpresa(loginUsuario As String, codigoEmpresa As Integer) As Talledex.UAU.Repositorio.ObrUsr

        Try
            Dim objObrUsr As New Talledex.UAU.Repositorio.ObrUsr

            objObrUsr.Where.Emp_uo.Value = codigoEmpresa
            objObrUsr.Where.Usr_uo.Value = loginUsuario
            objObrUsr.Query.Load("AND")

            Return objObrUsr

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the work-level check, but one access row for any work in the company is
    ''' enough to keep Sucesso True.
    ''' </summary>
    Public Function VerificarUsuarioAcessoNaEmpresa(loginUsuario As String, codigoEmpresa As Integer) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao
            Dim dataObraUsr As New Talledex.UAU.Repositorio.ObrUsr

            result.Sucesso = True

            dataObraUsr = ConsultarUsuarioAcessoNaEmpresaPorEmpresa(loginUsuario, codigoEmpresa)

            If dataObraUsr.RowCount = 0 Then
                result.AddMensagem("O usuário ''" & loginUsuario & "'' não tem acesso a empresa selecionada.")
                result.Sucesso = False
            End If

            Return result

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' LoadByPrimaryKey takes the work code before the company, which is the reverse of this
    ''' method's parameter order.
    ''' </summary>
    Public Function ConsultarObraPorChave(empresa As Int16, obra As String) As Talledex.UAU.Repositorio.Obras
        Try
            Dim obras As New Talledex.UAU.Repositorio.Obras

            obras.LoadByPrimaryKey(obra, empresa)

            Return obras

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The update clears MesReplanejar_obr only when the stored value equals mes written as
    ''' MM/dd/yyyy, so a different stored month leaves the row unchanged.
    ''' </summary>
    Sub AlterarMesReplanejarObra(empresa As Int16, obra As String, mes As Date)
        Dim sql As String = String.Empty
        Dim objSql As New SqlClientEntity

        Try
            sql = $"UPDATE Obras 
                    SET MesReplanejar_obr = NULL 
                    WHERE Empresa_obr = {empresa}
                    AND Cod_obr = '{obra.Replace("'", "''")}'
                    AND MesReplanejar_obr = '{mes.ToString("MM/dd/yyyy")}'"
            objSql.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This repository's key takes the company first and the work second, unlike
    ''' Obras.LoadByPrimaryKey.
    ''' </summary>
    Public Function ConsultarObraReservaPorChave(empresa As Short, obra As String) As Talledex.UAU.Repositorio.ObraReserva
        Dim obrasReserva As New Talledex.UAU.Repositorio.ObraReserva

        Try
            obrasReserva.LoadByPrimaryKey(empresa, obra)

            Return obrasReserva
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A blank list returns an empty string so callers can leave the condition out. Otherwise the
    ''' OR groups are wrapped in parentheses so they stay intact next to other AND conditions. The
    ''' argument order differs from MontaWhereEmpresaEObras.
    ''' </summary>
    Public Function MontaWhereMultEmpresa(strObras As String, strCampoEmp As String, strCampoObr As String) As String
        Try
            If Trim(strObras) = "" Then
                Return ""
            End If

            Return "(" & Me.MontaWhereEmpresaEObras(strCampoEmp, strCampoObr, strObras) & ")"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Groups "key|value[|extra]" items by key and emits one parenthesised group per key, with the
    ''' values inside it joined by OR. For example, "1|A,1|B,2|C" with numeric type 1 and "'" type 2
    ''' gives (C1 = 1 AND (C2 = 'A' OR C2 = 'B')) OR (C1 = 2 AND (C2 = 'C')). Items with fewer than
    ''' two parts are skipped. A duplicate pair adds a duplicate comparison.
    ''' </summary>
    Public Function MontaWhereEmpresaEObrasComTipo(strExpressao As String,
                                               strCampo1 As String,
                                               strCampo2 As String,
                                               strTipo1 As String,
                                               strTipo2 As String,
                                               Optional strCampoGe As String = "") As String
        Try
            If String.IsNullOrWhiteSpace(strExpressao) Then
                Return ""
            End If

            ' Dicionário agrupando por campo1, acumulando as comparações de campo2
            Dim dicionarioAgrupado As New Dictionary(Of String, List(Of String))

            Dim itens = strExpressao.Split(","c)
            For Each item In itens
                Dim partes = item.Split("|"c)
                If partes.Length >= 2 Then
                    Dim chave = partes(0)
                    Dim valor = partes(1)
                    ' The third part is read only when present. It is used only when strCampoGe is
                    ' given, and it is then validated as a number.
                    Dim extra = If(partes.Length > 2, partes(2), Nothing)

                    Dim whereCond = ""
                    ' The extra condition is appended inside each comparison, and SQL AND binds
                    ' tighter than OR, so each value stays paired with its own extra value.
                    If Not String.IsNullOrWhiteSpace(strCampoGe) AndAlso extra IsNot Nothing Then
                        whereCond = $" AND {strCampoGe} = {FormatarValorSql(extra, "")}"
                    End If
                    Dim comparacao = $"{strCampo2} = {FormatarValorSql(valor, strTipo2)}{whereCond}"

                    ' Keys are compared as raw strings, so "1" and "01" form separate groups.
                    If Not dicionarioAgrupado.ContainsKey(chave) Then
                        dicionarioAgrupado(chave) = New List(Of String)
                    End If

                    dicionarioAgrupado(chave).Add(comparacao)
                End If
            Next

            ' Monta o WHERE com agrupamentos
            Dim whereBuilder As New StringBuilder()

            For Each kvp In dicionarioAgrupado
                Dim campo1 = $"{strCampo1} = {FormatarValorSql(kvp.Key, strTipo1)}"
                Dim condicoesCampo2 = String.Join(" OR ", kvp.Value)
                Dim grupoCompleto = $"({campo1} AND ({condicoesCampo2}))"

                whereBuilder.Append(grupoCompleto).Append(" OR ")
            Next

            ' Removes the trailing " OR " (four characters). When no item was valid the builder is
            ' empty and the method returns an empty string.
            If whereBuilder.Length >= 4 Then
                whereBuilder.Length -= 4 ' remove último OR
            End If

            Return whereBuilder.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The company values are checked as numbers and the work codes are quoted with single quotes,
    ''' with embedded apostrophes doubled.
    ''' </summary>
    Public Function MontaWhereEmpresaEObras(campoEmpresa As String, campoObra As String, empresasObras As String) As String
        Try
            Return MontaWhereEmpresaEObrasComTipo(empresasObras, campoEmpresa, campoObra, "", "'", "")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' An empty delimiter means numeric. The text must parse with the invariant culture (optional
    ''' sign, surrounding spaces, '.' as decimal point), so "1.5" passes and "1,5" throws
    ''' ArgumentException. The original text is returned unchanged. Otherwise the value is wrapped
    ''' in the delimiter with inner delimiters doubled, so O'B becomes 'O''B', and Nothing becomes
    ''' ''.
    ''' </summary>
    Private Function FormatarValorSql(valor As String, delimitador As String) As String
        If String.IsNullOrEmpty(delimitador) Then
            Dim numero As Decimal
            If Not Decimal.TryParse(valor, System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowDecimalPoint,
                                    System.Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException($"Valor numérico inválido: '{valor}'.")
            End If
            Return valor
        End If

        Return delimitador & If(valor, "").Replace(delimitador, delimitador & delimitador) & delimitador
    End Function

    ''' <summary>
    ''' Every pair becomes its own parenthesised condition, and the pairs are joined with AND rather
    ''' than OR. For example, "1|A,2|B" gives (E = 1 AND O = 'A') AND (E = 2 AND O = 'B') with a
    ''' trailing space. An item without a '|' makes valores(1) throw IndexOutOfRangeException.
    ''' </summary>
    Public Function MontaWhereEmpresaEObrasAND(campoEmpresa As String, campoObra As String, empresasObras As String) As String
        Try
            Dim resultado As String = String.Empty
            Dim itens() As String

            If String.IsNullOrWhiteSpace(empresasObras) Then
                Return String.Empty
            Else
                itens = empresasObras.Split(CChar(","))
            End If

            For x As Long = 0 To itens.GetUpperBound(0)
                Dim valores() As String = itens(x).Split(CChar("|"))
                resultado += "(" & campoEmpresa & " = " & FormatarValorSql(valores(0), "") & " AND " & campoObra & " = " & FormatarValorSql(valores(1), "'") & ") AND "
            Next

            ' Each pair ends with ") AND ", so removing the last four characters drops "AND " and
            ' leaves ") ".
            resultado = Left(resultado, Len(resultado) - 4)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert: Alter when a row already exists for the company and work, otherwise Insert.
    ''' </summary>
    Public Sub AtualizarControleAprovacoesPorObra(info As ObraAprovacoesInfo)
        Dim objObraAprovacoes As New ObraAprovacoes

        Try
            If objObraAprovacoes.ConsultarObraAprovacoesPorChave(info.Empresa_oa, info.Obra_oa).RowCount <> 0 Then
                objObraAprovacoes.Alter(info)
            Else
                objObraAprovacoes.Insert(info)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' With no row, the configuration is created and no attachment is made. With an unchanged flag,
    ''' the method returns without writing anything. Otherwise Num_ocf and the key are kept, only
    ''' the flag is replaced, and a comment attachment records the change.
    ''' </summary>
    Public Sub AtualizarControleObrasConfig(empresa As Int16, obra As String, usuario As String, permAlterarParcial As Boolean)
        Try
            Dim dataObrConfig As ObrasConfig = ConsultarObrasConfig(empresa, obra)

            If dataObrConfig.RowCount = 0 Then
                GravarObrasConfig(empresa, obra, permAlterarParcial)
            Else
                If dataObrConfig.AlterarParcialContAprov_ocf = permAlterarParcial Then
                    Return
                End If

                Dim dataAntNovo = New ObrasConfigInfo(dataObrConfig.Num_ocf, dataObrConfig.Empresa_ocf, dataObrConfig.Obra_ocf, permAlterarParcial)
                dataObrConfig.Alter(dataAntNovo)
                ' The repository's info data is passed as the previous state and dataAntNovo as
                ' the new one. The attachment code writes a comment only when their flags differ.
                GerarAnexoAlteracaoObrasConfig(empresa, obra, usuario, dataObrConfig.GetInfoData(), dataAntNovo)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills only the company, the work and the flag before AddNew, so Num_ocf is not set here.
    ''' </summary>
    Private Sub GravarObrasConfig(empresa As Int16, obra As String, permAlterarParcial As Boolean)
        Dim objRep As New ObrasConfig
        Try
            Dim objObrasConfig As New ObrasConfigInfo
            objObrasConfig.Empresa_ocf = empresa
            objObrasConfig.Obra_ocf = obra
            objObrasConfig.AlterarParcialContAprov_ocf = permAlterarParcial
            objRep.AddNew(objObrasConfig)
            objRep.Save(False)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The header line is kept only when at least one field differs, so a comment with just the
    ''' header is never stored. The comment and its link use the key "Obra {obra}-{empresa}", for
    ''' example work A01 in company 3 gives "Obra A01-3". Flags are written as "1 - Sim" or "0 -
    ''' Não".
    ''' </summary>
    Private Sub GerarAnexoAlteracaoObrasConfig(empresa As Int16, obra As String, usuario As String, configAnt As ObrasConfigInfo, configNovo As ObrasConfigInfo)
        Dim anexo As New GerAnexo
        Dim sbComentario As New System.Text.StringBuilder
        Dim sbAlteracoes As New System.Text.StringBuilder
        Try
            Dim obraEmpresa As String = $"Obra {obra}-{empresa}"

            sbComentario.AppendLine("******* Alterações nas configurações da obra ******")

            If configAnt.AlterarParcialContAprov_ocf <> configNovo.AlterarParcialContAprov_ocf Then
                sbAlteracoes.AppendLine(" ")
                sbAlteracoes.AppendLine("Permitir alterar parcialmente contrato aprovado:")
                sbAlteracoes.AppendLine($"Valor anterior: {If(configAnt.AlterarParcialContAprov_ocf, "1 - Sim", "0 - Não")}")
                sbAlteracoes.AppendLine($"Valor atual: {If(configNovo.AlterarParcialContAprov_ocf, "1 - Sim", "0 - Não")}")
            End If

            If sbAlteracoes.Length > 0 Then
                sbComentario.Append(sbAlteracoes.ToString)
                anexo.InserirComentario(GerAnexo.TipoComentario.Interna, obraEmpresa, sbComentario.ToString,
                                        Now(), usuario, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, obraEmpresa, CStr(empresa), True)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarObrasConfig(empresa As Int16, obra As String) As Talledex.UAU.Repositorio.ObrasConfig
        Dim dataObrasConfig As New Talledex.UAU.Repositorio.ObrasConfig

        Try
            ' The company is interpolated as a number, and the work code is quoted with its
            ' apostrophes doubled.
            dataObrasConfig.LoadFromSqlRepository($"SELECT * FROM ObrasConfig
                                               WHERE Empresa_ocf = {empresa}
                                                 AND Obra_ocf = '{obra.Replace("'", "''")}'", Nothing)

            Return dataObrasConfig
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 only when a row exists and its flag is True. A missing configuration row yields 0.
    ''' </summary>
    Public Function ConsultarPermissaoAlteracaoParcial(empresa As Int16, obra As String) As Byte
        Try
            Dim dataObrConfig As ObrasConfig = ConsultarObrasConfig(empresa, obra)

            ConsultarPermissaoAlteracaoParcial = If(dataObrConfig.RowCount > 0,
                                                    If(dataObrConfig.AlterarParcialContAprov_ocf, 1, 0),
                                                    0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The join matches only an ObrUsr row for this user in this company. The work is returned in
    ''' two cases: the user has access and the work is not type 5 and has status 0, 1 or 3; or the
    ''' user has no access row and the work belongs to this company. A work with an access row but
    ''' status 2 or 4, or type 5, is excluded. A same-coded work in another company needs a join
    ''' match, so it is excluded too.
    ''' </summary>
    Public Function BuscarObraFiscal(empresa As Int16, obra As String, usuario As String) As Talledex.UAU.Repositorio.Obras
        Dim Sql As New StringBuilder
        Dim objObras As New Talledex.UAU.Repositorio.Obras

        Try
            Sql.AppendLine($" SELECT Obras.Empresa_obr,
                                       Obras.cod_obr,
                                       Obras.descr_obr
                                FROM   Obras
                                       LEFT OUTER JOIN ObrUsr
                                            ON  ObrUsr.obr_uo = Obras.cod_obr
                                            AND ObrUsr.emp_uo = Obras.empresa_obr
                                            AND ObrUsr.usr_uo = '{usuario.Replace("'", "''")}'
                                            AND ObrUsr.emp_uo = {empresa}
                                WHERE  (
                                           (
                                               (Obras.TipoObra_obr <> 5)
                                               AND (Obras.status_obr IN (0, 1, 3))
                                               AND (ObrUsr.Emp_uo IS NOT NULL)
                                           )
                                           OR (
                                                  (ObrUsr.Emp_uo IS NULL)
                                                  AND (Obras.Empresa_obr = {empresa})
                                                  AND (Obras.cod_obr = '{obra.Replace("'", "''")}')
                                              )
                                       )
                                AND Obras.cod_obr = '{obra.Replace("'", "''")}' ")

            ' Only the company, code and description columns are loaded into the repository.
            objObras.loadDefaultView(Sql.ToString)

            Return objObras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the description or an empty string when the key is not found, using the work-first
    ''' key order.
    ''' </summary>
    Public Function BuscarDescrDaObra(Obra_ins As String, Empresa_ins As Short) As String
        Try
            With New Talledex.UAU.Repositorio.Obras
                .LoadByPrimaryKey(Obra_ins, Empresa_ins)
                If .RowCount > 0 Then
                    Return .Descr_obr
                Else
                    Return ""
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarDescricaoObra(codigoEmp As Int16, codObra As String) As String
        Dim strDescricao As String = ""
        Dim objObras As New Talledex.UAU.Repositorio.Obras

        Try
            ' Loads only descr_obr. strDescricao stays empty when no row matches.
            objObras.loadDefaultView($" SELECT descr_obr  FROM obras
                                    WHERE cod_obr = '{codObra.Replace("'", "''")}'
                                    AND Empresa_obr = {codigoEmp} ")

            If objObras.RowCount > 0 Then
                strDescricao = objObras.Descr_obr
            End If

            Return strDescricao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Sub InserirVinculoObraPessoa(codPessoas As Integer, codigoEmp As Short, codObra As String)
        Dim sql As String = String.Empty
        Dim objSql As New SqlClientEntity

        Try
            ' Affected rows are not checked, so an unknown company or work updates nothing and
            ' raises no error.
            sql = $"UPDATE Obras 
                    SET CodPesObra_obr = {codPessoas} 
                    WHERE Empresa_obr = {codigoEmp}
                    AND Cod_obr = '{codObra.Replace("'", "''")}'"
            objSql.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Function BuscarCeiObra(codigoEmpresa As Integer, obra As String) As String
        Dim objObras As New Talledex.UAU.Repositorio.Obras

        Try
            Dim sql As String =
               $"SELECT CEI_obr
                        FROM Obras
                        WHERE Empresa_obr = {codigoEmpresa}
                            AND cod_obr ='{obra.Replace("'", "''")}'"

            objObras.loadDefaultView(sql)
            ' Concatenating with an empty string turns a null field into "", so both a missing row
            ' and an empty CEI return "".
            If objObras.DefaultView.EOF OrElse (objObras.DefaultView.Fields("CEI_obr").Value & "") = "" Then
                Return ""
            Else
                Return objObras.DefaultView.Fields("CEI_obr").Value
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends a company and work filter that starts with AND, so it relies on the base text ending
    ''' inside a WHERE clause. The method returns True when at least one row matches.
    ''' </summary>
    Public Function ValidarObraFuncionarioNoTempo(numCapRH As Integer, dataReferencia As Date, empresa As Short, obra As String) As Boolean
        Dim sql As New StringBuilder
        sql.Append(Me.ConsultarObrasDaEmpresaLotacaoDoFuncionarioQueTenhamTomador(numCapRH, dataReferencia))
        sql.AppendLine($" AND codigo_emp = {empresa} AND cod_obr = '{obra.Replace("'", "''")}'")

        ' The repository is disposed once RowCount has been read.
        Using oRep As New Obras
            oRep.LoadFromSqlRepository(sql.ToString, Nothing)
            Return oRep.RowCount > 0
        End Using
    End Function

    ''' <summary>
    ''' Builds SQL text only; nothing is run here. DescricaoLocal falls back to the company
    ''' description when no work matches the ObraRH entry.
    ''' </summary>
    Function ConsultarObrasEEmpresasQueTenhamTomador(adicionarInnerParaBuscarPorFuncionarioNoTempo As Boolean) As String
        Dim Sql As New StringBuilder

        With Sql
            .AppendLine("SELECT Empresas.codigo_emp, Empresas.CEP_emp, ")
            .AppendLine("       Obras.descr_obr, Obras.cod_obr, ")
            .AppendLine("       CASE  ")
            .AppendLine("           WHEN Obras.Cod_obr IS NULL ")
            .AppendLine("               THEN Empresas.Desc_emp ")
            .AppendLine("       ELSE Obras.descr_obr ")
            .AppendLine("       END AS DescricaoLocal ")
            .AppendLine("FROM  ObraRH ")
            .AppendLine("       LEFT JOIN Empresas ON ObraRH.Empresa_Orh = Empresas.Codigo_emp ")
            .AppendLine("       LEFT JOIN Obras    ON Obras.cod_obr = ObraRh.Obra_Orh")
            .AppendLine("                         AND Empresas.Codigo_emp = Obras.Empresa_obr ")

            ' The added join contains {0} and {1} placeholders for the payroll date and the
            ' number, which must be filled before the text is run.
            If adicionarInnerParaBuscarPorFuncionarioNoTempo Then
                .AppendLine("       INNER JOIN CapRhEmpresa ")
                .AppendLine("          ON CapRhEmpresa.DataFolha_CapEmp = {0}")
                .AppendLine("           AND CapRhEmpresa.NumCapRh_CapEmp = {1}")
                .AppendLine("           AND CapRhEmpresa.Empresa_CapEmp = ObraRH.Empresa_Orh")
            End If

            ' The text ends with a WHERE clause, so callers can append further AND conditions.
            .AppendLine("WHERE Tomador_Orh <> 0 ")
        End With

        Return Sql.ToString()
    End Function

    Function RetornaDescricaoTipoObra(tipo As Byte) As String
        Try
            ' Any value other than 1 to 4, including 0, yields the internal label.
            Select Case tipo
                Case 1
                    Return "1 - Empreitada"
                Case 2
                    Return "2 - Incorporação"
                Case 3
                    Return "3 - Administração"
                Case 4
                    Return "4 - Vendas"
                Case Else
                    Return "5 - Interno (Gerencial)"
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Walks month by month from the work's start to its end month and returns the first MM/yyyy
    ''' with no matching volta. For example, a start of 15 March and an end of 10 May checks March,
    ''' April and May. When every month has a volta, Date.MinValue gives "01/0001".
    ''' </summary>
    Function RetornaPrimeiroMesAbertoDaObra(empresa As Int16, obra As String) As String
        Try
            Dim esh As Date 'mes de referência sendo tratado no momento
            Dim dataFim As Date 'data final da obra
            'busca as voltas abertas para a empresa/obra
            Dim objGerVolta As New GerVolta
            Dim listaVoltas As New List(Of VoltaInfo)
            Dim objReposVoltas As New Talledex.UAU.Repositorio.Volta 'repositório de voltas
            Dim objObra As New Talledex.UAU.Repositorio.Obras 'repositório de obras
            objObra.LoadByPrimaryKey(obra, empresa)
            ' listaVoltas stays an empty list when the lookup returns no rows, so the first month
            ' is then returned.
            objReposVoltas = objGerVolta.ConsultarVolta(empresa, obra, "") 'consulta as voltas existentes para a empresa/obra.

            If objReposVoltas.RowCount > 0 Then
                listaVoltas = objReposVoltas.GetToList(Of VoltaInfo)
            End If

            ' Formatting as MM/yyyy and converting back moves both limits to the first day of
            ' their month, so the comparison works month by month and includes the end month.
            esh = CDate(objObra.Dtini_obr.ToString("MM/yyyy"))
            dataFim = objObra.Dtfim_obr.ToString("MM/yyyy")

            Do While esh <= dataFim

                ' Voltas are matched by comparing their AnoMes text with the month formatted as
                ' MM/yyyy.
                Dim volta = listaVoltas.Where(Function(v) v.AnoMes = esh.ToString("MM/yyyy"))

                'se nao há uma volta fechada e confirmada no mês
                If volta.Count = 0 Then
                    'retorna o mês como primeiro aberto
                    Return esh.ToString("MM/yyyy")
                End If
                ' Advances to the first day of the next month, because esh always starts on day 1.
                esh = esh.AddMonths(1)
            Loop

            Return Date.MinValue.ToString("MM/yyyy")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Aliases the work columns and turns the type, active and status codes into text labels. A
    ''' code not listed in a CASE comes back as NULL.
    ''' </summary>
    Private Function ConsultarObrasWebhook(empresa As Integer,
                               obra As String) As Obras
        Try
            Dim sSQL As String

            ' The work code is quoted with its apostrophes doubled, and the company is
            ' interpolated as a number.
            sSQL = $"SELECT cod_obr AS Obra, 
                            descr_obr AS DescricaoObra,
                            Empresa_obr AS Empresa, 
                            Fisc_obr AS ObraFiscal, 
                            CASE
	                            WHEN TipoObra_obr = 1 THEN '1-Empreitada'
	                            WHEN TipoObra_obr = 2 THEN '2-Incorporacao'
	                            WHEN TipoObra_obr = 3 THEN '3-Administracao'
	                            WHEN TipoObra_obr = 4 THEN '4-Vendas'
	                            WHEN TipoObra_obr = 5 THEN '5-Interno' 
                            END AS TipoObra,
                            CASE
	                            WHEN AtInat_obr = 0 THEN '0-Ativo'
	                            WHEN AtInat_obr = 1 THEN '1-Inativo'
                            END AS AtivoInativo,
                            CASE
	                            WHEN status_obr = 0 THEN '0-Andamento'
	                            WHEN status_obr = 1 THEN '1-Fim Financeiro'
	                            WHEN status_obr = 2 THEN '2-Travar/Ocultar'
	                            WHEN status_obr = 3 THEN '3-Paralisada'
	                            WHEN status_obr = 4 THEN '4-Cancelada'
                            END AS Status, 
                            ender_obr AS Endereco, 
                            setor_obr AS Setor, 
                            cid_obr AS Cidade, 
                            uf_obr AS UF, 
                            cep_obr AS Cep, 
                            CodGrupo_obr AS Grupo, 
                            CEI_obr AS CEI, 
                            dtini_obr AS DataInicio, 
                            dtfim_obr AS DataFim,
                            DataCad_obr AS DataCadastro,
                            DataAlt_obr AS DataAlteracao
                    FROM Obras 
                    WHERE cod_obr = '{obra.Replace("'", "''")}' AND Empresa_obr = {empresa}"

            Using oRep As New Obras
                oRep.LoadFromSqlRepository(sSQL, Nothing)
                Return oRep
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
