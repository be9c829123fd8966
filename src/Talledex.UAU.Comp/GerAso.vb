' Reads, validates, saves and deletes Aso records and the numbered AsoExames rows that belong to
' each one, mostly by composing SQL text and passing it to the repository classes. Most queries
' start from one of two private builders that assemble a SELECT with optional joins to employee,
' company, project, person and doctor tables, and the public caller then appends its own WHERE and
' ORDER BY. Comma-separated number lists from callers pass through MontarListaNumerosSql, and text
' filters such as user, doctor and project codes have single quotes doubled before they go into
' SQL. Edits load the stored row first, write the new one, then diff the two and store the changes
' as an internal comment under the key from RetornarChaveAnexoAso, the same key ExcluirAso uses to
' remove attachments. Validation methods return a ResultadoExecucao whose messages
' MontaMensagemResultadoASO or MontaMensagemResultadoAsoExame turn into text for the user.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

''' <summary>
''' Exposed to COM through ComClass, so its public methods are callable from COM clients as well as
''' .NET code; it holds no per-instance data beyond the dispose flag, so one instance can serve any
''' number of calls.
''' </summary>
<ComClass()>
Public Class GerAso
    Implements IDisposable
#Region "DECLARACOES"
    ''' <summary>
    ''' Only set by Dispose(Boolean); nothing else in the class reads it, and no method refuses to
    ''' run after disposal.
    ''' </summary>
    Private disposedValue As Boolean
    ''' <summary>
    ''' Codes stored in Aso.TipoExame_Aso. The values are not contiguous (0 to 4, then 9), so code
    ''' that needs the valid set uses TiposExamesValidos or RetornaEnumTipoExame rather than a range
    ''' check. The Description texts are what MontaSqlCaseDescricaoTipoExame places in the SQL CASE
    ''' output.
    ''' </summary>
    Enum ETipoExame
        <ComponentModel.Description("Admissional")> Admissional = 0
        <ComponentModel.Description("Periódico, conforme NR-07 e/ou planejamento do PCMSO")> Periodico = 1
        <ComponentModel.Description("Retorno ao trabalho")> RetornoTrabalho = 2
        <ComponentModel.Description("Mudança de função ou de mudança de risco ocupacional")> MudancaFuncao = 3
        <ComponentModel.Description("Monitoração pontual, não enquadrado nos demais casos")> MonitoracaoPontual = 4
        <ComponentModel.Description("Demissional")> Demissional = 9
    End Enum

    ''' <summary>
    ''' Codes for the Resultado_Aso column; RetornarNomeEnumColuna maps that column name to this
    ''' enum's name.
    ''' </summary>
    Enum EResultadoASO
        <ComponentModel.Description("Apto")> Apto = 1
        <ComponentModel.Description("Inapto")> Inapto = 2
    End Enum

    ''' <summary>
    ''' Codes for AsoExames.OrdemExame_eAso. Zero is not a member, and ValidarDadosComplementar uses
    ''' 0 to mean the field was not filled.
    ''' </summary>
    Enum EOrdemExame
        <ComponentModel.Description("Inicial")> Inicial = 1
        <ComponentModel.Description("Sequencial")> Sequencial = 2
    End Enum

    ''' <summary>
    ''' Codes for AsoExames.IndicativoResultado_eAso, listed in the change-comment fields of
    ''' CamposParaComentariosAsoExames.
    ''' </summary>
    Enum EIndicacaoResultadoASO
        <ComponentModel.Description("Normal")> Normal = 1
        <ComponentModel.Description("Alterado")> Alterado = 2
        <ComponentModel.Description("Estável")> Estavel = 3
        <ComponentModel.Description("Agravamento")> Agravamento = 4
    End Enum

#End Region

#Region "CONSTRUTOR"

#End Region

#Region "METODOS PUBLICOS"

    ''' <summary>
    ''' Builds the shared attachment/comment key, for example 15 gives "ASO 15".
    ''' GravarComentarioAlteracaoAso, GravarComentarioAlteracaoAsoExames and ExcluirAso all use it,
    ''' so comments written on edit are the ones removed on delete; changing the format would orphan
    ''' existing attachments.
    ''' </summary>
    Public Function RetornarChaveAnexoAso(ByVal numeroAso As Integer) As String
        Return String.Format("ASO {0}", numeroAso)
    End Function

    ''' <summary>
    ''' Maps a database column name to the name of the enum that describes its codes, as a string.
    ''' Any column not listed, including Nothing, yields String.Empty, so callers can test for empty
    ''' to know there is no enum for that column.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(ByVal nomeColuna As String)
        Dim nomeEnum As Object

        Select Case nomeColuna
            Case "TipoExame_Aso"
                nomeEnum = "ETipoExame"
            Case "Resultado_Aso"
                nomeEnum = "EResultadoASO"
            Case "OrdemExame_eAso"
                nomeEnum = "EOrdemExame"
            Case "IndicativoResultado_eAso"
                nomeEnum = "EIndicacaoResultadoASO"
            Case Else
                nomeEnum = String.Empty
        End Select

        Return nomeEnum
    End Function

    ''' <summary>
    ''' GetHashCode on an enum returns its underlying integer, so this yields the six codes 0, 1, 2,
    ''' 3, 4 and 9, converted to strings because the return type is String(). ValidarDadosAso checks
    ''' TipoExame_Aso against this list; a new ETipoExame member must also be added here or it will
    ''' be rejected.
    ''' </summary>
    Public Function TiposExamesValidos() As String()
        Return {ETipoExame.Admissional.GetHashCode, ETipoExame.Periodico.GetHashCode, ETipoExame.RetornoTrabalho.GetHashCode,
               ETipoExame.MudancaFuncao.GetHashCode, ETipoExame.MonitoracaoPontual.GetHashCode, ETipoExame.Demissional.GetHashCode}
    End Function

    ''' <summary>
    ''' Produces a SQL CASE expression that turns Aso.TipoExame_Aso into its description text, so
    ''' the surrounding query must have the Aso table (or alias Aso) in its FROM clause. For
    ''' example, code 9 yields the Demissional description and an unknown code yields
    ''' descricaoPadrao. aliasColuna and descricaoPadrao are inserted as given, so callers pass
    ''' fixed literals.
    ''' </summary>
    Public Function MontaSqlCaseDescricaoTipoExame(ByVal aliasColuna As String, Optional ByVal descricaoPadrao As String = "") As String
        Dim sql As New Text.StringBuilder
        sql.AppendLine(" CASE Aso.TipoExame_Aso")

        With sql
            .AppendLine(String.Format("     WHEN {0}", ETipoExame.Admissional.GetHashCode))
            .AppendLine(String.Format("     THEN '{0}'", MetodosGerais.GetEnumDescription(ETipoExame.Admissional, True)))
            .AppendLine(String.Format("     WHEN {0}", ETipoExame.Periodico.GetHashCode))
            .AppendLine(String.Format("     THEN '{0}'", MetodosGerais.GetEnumDescription(ETipoExame.Periodico, True)))
            .AppendLine(String.Format("     WHEN {0}", ETipoExame.RetornoTrabalho.GetHashCode))
            .AppendLine(String.Format("     THEN '{0}'", MetodosGerais.GetEnumDescription(ETipoExame.RetornoTrabalho, True)))
            .AppendLine(String.Format("     WHEN {0}", ETipoExame.MudancaFuncao.GetHashCode))
            .AppendLine(String.Format("     THEN '{0}'", MetodosGerais.GetEnumDescription(ETipoExame.MudancaFuncao, True)))
            .AppendLine(String.Format("     WHEN {0}", ETipoExame.MonitoracaoPontual.GetHashCode))
            .AppendLine(String.Format("     THEN '{0}'", MetodosGerais.GetEnumDescription(ETipoExame.MonitoracaoPontual, True)))
            .AppendLine(String.Format("     WHEN {0}", ETipoExame.Demissional.GetHashCode))
            .AppendLine(String.Format("     THEN '{0}'", MetodosGerais.GetEnumDescription(ETipoExame.Demissional, True)))
            .AppendLine(String.Format("     ELSE '{0}'", descricaoPadrao))
            .AppendLine(String.Format(" END  AS {0}", aliasColuna))
        End With

        Return sql.ToString
    End Function

    ''' <summary>
    ''' Converts a stored Int16 code to the enum by explicit cases. A value that matches no case
    ''' leaves valor at its default 0, which is Admissional, so for example 7 comes back as
    ''' Admissional rather than raising an error.
    ''' </summary>
    Public Function RetornaEnumTipoExame(ByVal tipoExame As Int16) As ETipoExame
        Dim valor As ETipoExame

        Select Case tipoExame
            Case 0
                valor = ETipoExame.Admissional
            Case 1
                valor = ETipoExame.Periodico
            Case 2
                valor = ETipoExame.RetornoTrabalho
            Case 3
                valor = ETipoExame.MudancaFuncao
            Case 4
                valor = ETipoExame.MonitoracaoPontual
            Case 9
                valor = ETipoExame.Demissional
        End Select

        Return valor
    End Function

    ''' <summary>
    ''' Loads at most one Aso row by its primary key. Callers such as GravarAso and
    ''' ValidarDadosComplementar read RowCount or GetInfoData on the returned object to test
    ''' existence or get the stored values.
    ''' </summary>
    Public Function ConsultarAsoPorChave(ByVal numAso As Integer) As Repositorio.Aso
        Try
            Using objAso As New Repositorio.Aso

                objAso.LoadByPrimaryKey(numAso)
                Return objAso

            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the base query with employee columns only, no doctor joins and no type description.
    ''' Because the employee join is INNER and filters Funcionario_CapRH = 1, an Aso whose
    ''' CapacitacaoRH row is missing or not flagged as employee comes back empty.
    ''' </summary>
    Public Function ConsultarAsoComDadosFuncionarioPorNumAso(ByVal numAso As Integer) As Repositorio.Aso
        Try
            Dim objAso As New Repositorio.Aso
            Dim sql As New Text.StringBuilder

            Try
                With sql
                    .Append(RetornarBaseConsultaAsoComDadosFuncionarioMedicoEmpresaObra(String.Empty, False, True, False, False))
                    .AppendLine(String.Format(" WHERE Num_Aso = {0}", numAso))
                End With
                objAso.LoadFromSqlRepository(sql.ToString, Nothing)
                Return objAso
            Catch ex2 As Exception

                ' Rethrows with the original stack; the outer handler then throws the same
                ' exception again.
                Throw

            End Try

        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Query shaped for the S2220 event: both doctor joins (examining doctor and PCMSO responsible)
    ''' are added, but no employee join. Because the doctor joins are LEFT joins, the Aso row is
    ''' returned even when no matching doctor record exists.
    ''' </summary>
    Public Function ConsultarAsoPorNumAsoGeracaoEventoS2220(ByVal numAso As Integer) As Repositorio.Aso
        Dim objAso As New Repositorio.Aso
        Dim sql As New Text.StringBuilder

        Try
            With sql
                .Append(RetornarBaseConsultaAsoComDadosFuncionarioMedicoEmpresaObra(String.Empty, False, False, True, True))
                .AppendLine(String.Format(" WHERE Num_Aso = {0}", numAso))
            End With
            objAso.LoadFromSqlRepository(sql.ToString, Nothing)
            Return objAso
        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Uses every join the base builder offers, and when empObra is not empty also restricts the
    ''' rows to the company/project pairs it lists. numCapRH is a comma-separated list of
    ''' CapacitacaoRH numbers; an entry that is not a whole number makes MontarListaNumerosSql throw
    ''' ArgumentException before any query runs.
    ''' </summary>
    Public Function ConsultarAsoPorEmpObraNumCapRH(ByVal empObra As String, ByVal numCapRH As String, Optional ByVal utilizarNumCapMesmoVazio As Boolean = False) As Repositorio.Aso
        Dim objAso As New Repositorio.Aso
        Dim sql As New Text.StringBuilder

        Try
            With sql
                .Append(RetornarBaseConsultaAsoComDadosFuncionarioMedicoEmpresaObra(empObra, False, True, True, True))
                ' Without this flag an empty list applies no employee filter. The query then returns every
                ' ASO of the selected companies/projects, or of all of them when empObra is empty.
                Dim listaNumCapRH As String = MontarListaNumerosSql(numCapRH)
                ' With the flag set and an empty list, the clause becomes IN (0) instead of an
                ' empty IN list, which would not be valid SQL.
                If utilizarNumCapMesmoVazio OrElse Not String.IsNullOrEmpty(listaNumCapRH) Then
                    .AppendLine(String.Format("WHERE NumCapRH_Aso IN ({0})", If(String.IsNullOrEmpty(listaNumCapRH), "0", listaNumCapRH)))
                End If
                .AppendLine("ORDER BY Pessoas.Nome_pes, Aso.Num_Aso")
            End With
            objAso.LoadFromSqlRepository(sql.ToString, Nothing)
            Return objAso
        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Returns a join fragment for queries whose FROM already contains CapacitacaoRH, adding only
    ''' employees that have at least one Aso because the join is INNER.
    ''' </summary>
    Public Function MontaInnerAsoCapacitacaoRH() As String
        Dim sql As New Text.StringBuilder

        With sql
            .AppendLine("          INNER JOIN Aso")
            .AppendLine("                  ON Aso.NumCapRH_Aso = CapacitacaoRH.Num_CapRH")
        End With

        Return sql.ToString
    End Function

    ''' <summary>
    ''' numAsos is a comma list such as "3, 8,12", normalised to "3,8,12" before use; an empty or
    ''' Nothing list becomes IN (0). Results include procedure and person names because the exam
    ''' base is built with the full column set.
    ''' </summary>
    Public Function ConsultarAsoExamesDeVariosAsos(ByVal numAsos As String) As Repositorio.AsoExames
        Dim objAsoExames As New Repositorio.AsoExames
        Dim sql As New Text.StringBuilder

        Try
            With sql
                .Append(RetornarBaseConsultaAsoExamesComDadosFuncionarioEProcedimento(False))
                Dim listaNumAsos As String = MontarListaNumerosSql(numAsos)
                .AppendLine(String.Format("WHERE NumAso_eAso IN ({0})", If(String.IsNullOrEmpty(listaNumAsos), "0", listaNumAsos)))
                .AppendLine("ORDER BY Numero_eAso")
            End With
            objAsoExames.LoadFromSqlRepository(sql.ToString, Nothing)
            Return objAsoExames
        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Existence test only: SELECT 1 brings no columns, so only RowCount is meaningful. Used before
    ''' removing an employee record that still has an Aso.
    ''' </summary>
    Public Function VerificarSeFuncionarioPossuiAsoVinculado(ByVal numCapRH As Integer) As Boolean
        Try
            Using objAso As New Repositorio.Aso
                objAso.LoadFromSqlRepository(String.Format("SELECT 1 FROM Aso WHERE NumCapRH_Aso = {0}", numCapRH), Nothing)
                Return objAso.RowCount > 0
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Matches the user recorded as last editor (UsrAlt_Aso). The name is compared exactly as given
    ''' after quote doubling.
    ''' </summary>
    Public Function VerificarSeUsuarioPossuiAsoVinculado(ByVal usuario As String) As Boolean
        Try
            Using objAso As New Repositorio.Aso
                objAso.LoadFromSqlRepository(String.Format("SELECT 1 FROM Aso WHERE UsrAlt_Aso = '{0}'", Replace(usuario, "'", "''")), Nothing)
                Return objAso.RowCount > 0
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' A doctor counts as linked when the CRM/UF pair appears either as the examining doctor or as
    ''' the PCMSO responsible on any Aso; both columns of a pair must match.
    ''' </summary>
    Public Function VerificarSeMedicoPossuiAsoVinculado(ByVal crmMedico As String, ByVal UFMedico As String) As Boolean
        Try
            Using objAso As New Repositorio.Aso
                objAso.LoadFromSqlRepository(String.Format("SELECT 1 FROM Aso WHERE (CRMMedico_Aso = '{0}' AND UFMedico_Aso = '{1}')
                                                               OR (CRMRespPCMSO_Aso = '{0}' AND UFRespPCMSO_Aso = '{1}')", Replace(crmMedico, "'", "''"), Replace(UFMedico, "'", "''")), Nothing)
                Return objAso.RowCount > 0
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "METODOS PRIVADOS"

    ''' <summary>
    ''' Rebuilds a comma list of integers for an SQL IN clause. Empty entries and surrounding spaces
    ''' are dropped and each number is re-printed in invariant form, so " 12, ,007,3" becomes
    ''' "12,7,3". Any entry that is not an integer, for example "12,abc", throws ArgumentException.
    ''' Null or empty input is returned unchanged, and every caller then substitutes "0".
    ''' </summary>
    Private Function MontarListaNumerosSql(ByVal numeros As String) As String
        If String.IsNullOrEmpty(numeros) Then
            Return numeros
        End If

        Dim valores As New List(Of String)
        For Each parte As String In numeros.Split(","c)
            If String.IsNullOrWhiteSpace(parte) Then
                Continue For
            End If
            Dim valor As Long
            If Not Long.TryParse(parte.Trim, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Lista de números inválida.")
            End If
            valores.Add(valor.ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", valores)
    End Function

    ''' <summary>
    ''' Assembles the SELECT ... FROM part shared by the Aso queries, ending with a line break so
    ''' callers can append WHERE directly. The flags add column lists and their matching joins
    ''' together, so a column group is never selected without its table. The CASE description is
    ''' appended last among the columns so it follows the comma-separated list.
    ''' </summary>
    Private Function RetornarBaseConsultaAsoComDadosFuncionarioMedicoEmpresaObra(ByVal selecaoEmpObra As String, ByVal retornarDescricaoTipoExame As Boolean, ByVal adicionarDadosFuncionario As Boolean, ByVal adicionarDadosMedicoAso As Boolean, ByVal adicionarDadosMedicoPCMSO As Boolean) As String
        Dim sql As New Text.StringBuilder

        Try
            With sql
                .Append("SELECT Aso.*")

                If adicionarDadosFuncionario Then
                    ' These columns come from CapacitacaoRH, Pessoas, Obras and Empresas, which
                    ' are joined only when the same flag is set further down.
                    .Append(String.Format(", {0}", "Empresa_CapRH, Obra_CapRH, CodPes_CapRH, CodSitF_CapRH, MatFunc_CapRh,Nome_pes, Dtnasc_pes, Descr_obr, Desc_emp"))
                End If

                If adicionarDadosMedicoAso Then
                    .Append(String.Format(", {0}", "CadastroMedico.Nome_cMed, CadastroMedico.CRM_cMed, CadastroMedico.UF_cMed, CadastroMedico.OrgClasse_cMed"))
                End If

                If adicionarDadosMedicoPCMSO Then
                    ' The second join to CadastroMedico uses the alias CadastroMedicoResp, and its
                    ' columns are renamed with a Resp suffix so they do not clash with the
                    ' examining doctor's columns in the same row.
                    .Append(String.Format(", {0}", "CadastroMedicoResp.Nome_cMed  AS Nome_cMedResp, CadastroMedicoResp.CRM_cMed AS CRM_cMedResp, CadastroMedicoResp.UF_cMed AS UF_cMedResp, CadastroMedicoResp.OrgClasse_cMed AS OrgClasse_cMedResp"))
                End If

                If retornarDescricaoTipoExame Then
                    .AppendLine(String.Format(", {0}", MontaSqlCaseDescricaoTipoExame("TipoASO", "")))
                End If

                .AppendLine(" FROM Aso")

                If adicionarDadosFuncionario Then
                    .AppendLine("     INNER JOIN CapacitacaoRH  ON  Aso.NumCapRH_Aso = CapacitacaoRH.Num_CapRH")
                    ' Restricts the join to CapacitacaoRH rows with Funcionario_CapRH equal to 1;
                    ' Aso rows whose CapacitacaoRH fails this test drop out of the result.
                    .AppendLine(String.Format("                              AND Funcionario_CapRH = {0}", CShort(1)))
                    .AppendLine("     INNER JOIN Empresas       ON  CapacitacaoRH.Empresa_CapRH = Empresas.Codigo_emp")
                    .AppendLine("     INNER JOIN Obras          ON  CapacitacaoRH.Obra_CapRH = Obras.Cod_obr")
                    ' Obras is matched on both project code and company, so a project code reused
                    ' by another company does not duplicate rows.
                    .AppendLine("                               AND Empresas.Codigo_emp = Obras.Empresa_obr")
                    .AppendLine("     INNER JOIN Pessoas        ON  CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_pes")
                End If

                If adicionarDadosMedicoAso Then
                    .AppendLine("     LEFT JOIN CadastroMedico ON  Aso.CRMMedico_Aso = CadastroMedico.CRM_cMed")
                    .AppendLine("            AND Aso.UFMedico_Aso = CadastroMedico.UF_cMed")
                End If

                If adicionarDadosMedicoPCMSO Then
                    .AppendLine("     LEFT JOIN CadastroMedico AS CadastroMedicoResp  ON  Aso.CRMRespPCMSO_Aso = CadastroMedicoResp.CRM_cMed")
                    .AppendLine("           AND Aso.UFRespPCMSO_Aso = CadastroMedicoResp.UF_cMed ")
                End If

                ' This join reads CapacitacaoRH columns, so it only forms a valid query when
                ' adicionarDadosFuncionario is True, as ConsultarAsoPorEmpObraNumCapRH passes.
                ' selecaoEmpObra is a comma-separated list handed to fn_ListEmpObr, which returns
                ' Empresa/Obra pairs.
                If Not String.IsNullOrEmpty(selecaoEmpObra) Then
                    .AppendLine(String.Format("INNER JOIN   (SELECT * FROM fn_ListEmpObr('{0}',','))  AS EmpObras  ON  CapacitacaoRH.Empresa_CapRH = EmpObras.Empresa", Replace(selecaoEmpObra, "'", "''")))
                    .AppendLine("AND  CapacitacaoRH.Obra_CapRH = EmpObras.Obra")
                End If
            End With

            Return sql.ToString
        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Base SELECT for AsoExames. With somenteCamposGeracaoEvento True it returns only the table's
    ''' own columns and adds no joins; otherwise it left-joins the procedure table and the
    ''' employee's person so exams with no match are still listed.
    ''' </summary>
    Private Function RetornarBaseConsultaAsoExamesComDadosFuncionarioEProcedimento(ByVal somenteCamposGeracaoEvento As Boolean) As String
        Dim sql As New Text.StringBuilder

        Try
            With sql
                .Append("SELECT AsoExames.*")

                If Not somenteCamposGeracaoEvento Then
                    .Append(String.Format(", {0}", "TabelasESocial.Descricao_tes, TabelasESocial.Codigo_tes, Pessoas.cod_pes, Pessoas.nome_pes"))
                End If

                .AppendLine(" FROM AsoExames")
                If Not somenteCamposGeracaoEvento Then
                    .AppendLine("     LEFT JOIN TabelasESocial ON AsoExames.CodTes_eAso = TabelasESocial.Codigo_tes")
                    ' Procedure codes are matched together with the table type, since a code alone
                    ' is not unique in TabelasESocial.
                    .AppendLine(vbTab & vbTab & vbTab & "      AND AsoExames.TipoTabTes_eAso = TabelasESocial.TipoTabela_tes")
                    .AppendLine("     LEFT JOIN CapacitacaoRH  ON AsoExames.NumCapRH_eAso = CapacitacaoRH.Num_CapRH")
                    .AppendLine("     LEFT JOIN Pessoas        ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
                End If
            End With

            Return sql.ToString
        Catch ex As Exception

            Throw ex

        End Try
    End Function

#End Region

#Region "MANUTENCAO ASO"

    ''' <summary>
    ''' Saves by key existence: when a row with Num_Aso exists it is altered, otherwise the record
    ''' is inserted, so a Num_Aso of 0 or an unknown number both lead to an insert. DataAlt_Aso is
    ''' stamped with the current time in both branches. Because infoAso is ByRef, the caller's
    ''' object receives the key returned by InserirAso. Sucesso is True whenever no exception
    ''' escapes.
    ''' </summary>
    Public Function GravarAso(ByRef infoAso As Repositorio.AsoInfo) As ResultadoExecucao
        Dim objAso As New Repositorio.Aso
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            If ConsultarAsoPorChave(infoAso.Num_Aso).RowCount > 0 Then
                infoAso.DataAlt_Aso = DateTime.Now

                AlterarAso(infoAso)
                resultado.Sucesso = True
            Else
                infoAso.DataAlt_Aso = DateTime.Now
                ' Writes the generated key back into infoAso, which the caller sees through the
                ' ByRef parameter.
                infoAso.Num_Aso = InserirAso(infoAso)
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the key produced by the repository Insert; GravarAso relies on this value to update
    ''' the caller's record.
    ''' </summary>
    Public Function InserirAso(ByVal infoAso As Repositorio.AsoInfo) As Integer
        Try
            Using objAso As New Repositorio.Aso
                Return objAso.Insert(infoAso)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The stored row must be read before Alter runs: infoAsoAnterior holds the old values that
    ''' GravarComentarioAlteracaoAso compares against. Loading after the update would show no
    ''' differences and no change comment would be written.
    ''' </summary>
    Public Sub AlterarAso(ByVal infoAso As Repositorio.AsoInfo)
        Dim objAso As New Repositorio.Aso
        Dim infoAsoAnterior As New Repositorio.AsoInfo

        Try

            With objAso
                .LoadByPrimaryKey(infoAso.Num_Aso)
                infoAsoAnterior = .GetInfoData
            End With

            Using objAsoAlterar As New Repositorio.Aso
                objAsoAlterar.Alter(infoAso)
            End Using

            GravarComentarioAlteracaoAso(infoAso, infoAsoAnterior)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Checks required fields and date rules, collecting every failure as a message and putting in
    ''' CampoValidado only the first failing column (so a form can focus it). Null NumCapRH and
    ''' DataEmissao are replaced in infoAso itself with 0 and "00:00:00" so later checks can treat
    ''' them as sentinel values; the caller's object is therefore changed. Sucesso is True only when
    ''' no message was added.
    ''' </summary>
    Public Function ValidarDadosAso(ByVal infoAso As Repositorio.AsoInfo, ByVal novoRegistro As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dataEmissao As Date = Date.MinValue
        Dim dataProxExame As Date = Date.MinValue

        resultado.Sucesso = False

        With infoAso
            If .IsColumnNull(.ColumnNames.NumCapRH_Aso) Then
                .NumCapRH_Aso = 0
            End If

            If .IsColumnNull(.ColumnNames.DataEmissao_Aso) Then
                .DataEmissao_Aso = "00:00:00"
            End If

            If .NumCapRH_Aso = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O campo funcionário deve ser informado!")
                resultado.CampoValidado = .ColumnNames.NumCapRH_Aso
            End If

            If .IsColumnNull(.ColumnNames.TipoExame_Aso) Then
                resultado.AddMensagem("O campo tipo do exame deve ser informado!")
                If String.IsNullOrEmpty(resultado.CampoValidado) Then
                    resultado.CampoValidado = .ColumnNames.TipoExame_Aso
                End If
            ElseIf Not TiposExamesValidos.Contains(.TipoExame_Aso) Then
                resultado.AddMensagem(String.Format("O tipo do exame {0} informado é inválido!", .TipoExame_Aso))
                If String.IsNullOrEmpty(resultado.CampoValidado) Then
                    resultado.CampoValidado = .ColumnNames.TipoExame_Aso
                End If
            End If

            ' "00:00:00" is the sentinel written above for a null emission date. If the date is
            ' missing or does not parse, dataEmissao stays at Date.MinValue, which makes the
            ' next-exam comparison below skip itself.
            If .DataEmissao_Aso = "00:00:00" Then
                resultado.AddMensagem("O campo data de emissão deve ser informado!")
                If String.IsNullOrEmpty(resultado.CampoValidado) Then
                    resultado.CampoValidado = .ColumnNames.DataEmissao_Aso
                End If
            Else
                If Not Date.TryParse(.DataEmissao_Aso.ToString, dataEmissao) Then
                    resultado.AddMensagem("A data de emissão informada é inválida!")
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = .ColumnNames.DataEmissao_Aso
                    End If
                End If
            End If

            If Not .IsColumnNull(.ColumnNames.DataProxExame_Aso) Then
                If Not Date.TryParse(.DataProxExame_Aso.ToString, dataProxExame) Then
                    resultado.AddMensagem("A data do próximo exame informada é inválida!")
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = .ColumnNames.DataProxExame_Aso
                    End If
                Else
                    ' Both dates must have parsed for the order check; a next-exam date earlier
                    ' than the emission date is rejected, while the same date is allowed.
                    If dataEmissao <> Date.MinValue AndAlso dataProxExame <> Date.MinValue Then
                        If dataEmissao > dataProxExame Then
                            resultado.AddMensagem("A data do próximo exame não pode ser inferior a data de emissão!")
                            If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                resultado.CampoValidado = .ColumnNames.DataProxExame_Aso
                            End If
                        End If
                    End If
                End If
            End If

            ' The doctor is required only on insert, and the message appears only when both CRM
            ' and UF are null; either one filled is enough to pass.
            If novoRegistro Then
                If .IsColumnNull(.ColumnNames.CRMMedico_Aso) AndAlso .IsColumnNull(.ColumnNames.UFMedico_Aso) Then
                    resultado.AddMensagem("O campo médico deve ser informado!")
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = .ColumnNames.CRMMedico_Aso
                    End If
                End If
            End If
        End With

        ' Earlier assignments to Sucesso are overwritten here; the message count alone decides the
        ' outcome.
        resultado.Sucesso = resultado.QuantidadeMensagens = 0
        Return resultado
    End Function

    ''' <summary>
    ''' Validates a complementary exam against its parent Aso, loaded by NumAso_eAso, whose emission
    ''' date is the upper limit for the exam date. Like ValidarDadosAso, it writes sentinels (empty
    ''' code, "00:00:00", 0) into the passed object for null fields and keeps the first failing
    ''' column in CampoValidado.
    ''' </summary>
    Public Function ValidarDadosComplementar(ByVal infoAsoExame As Repositorio.AsoExamesInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dataExameComplementar As Date = Date.MinValue
        Dim infoAso As Repositorio.AsoInfo
        infoAso = ConsultarAsoPorChave(infoAsoExame.NumAso_eAso).GetInfoData

        resultado.CampoValidado = String.Empty

        With infoAsoExame
            If .IsColumnNull(.ColumnNames.CodTes_eAso) Then
                .CodTes_eAso = String.Empty
            End If

            If String.IsNullOrEmpty(.CodTes_eAso) Then
                resultado.AddMensagem("O campo código do procedimento deve ser informado!")
                resultado.CampoValidado = .ColumnNames.CodTes_eAso
            End If

            If .IsColumnNull(.ColumnNames.DataExame_eAso) Then
                .DataExame_eAso = "00:00:00"
            End If

            If .DataExame_eAso = "00:00:00" Then
                resultado.AddMensagem("O campo data do exame deve ser informado!")
                If String.IsNullOrEmpty(resultado.CampoValidado) Then
                    resultado.CampoValidado = .ColumnNames.DataExame_eAso
                End If
            Else
                If Not Date.TryParse(.DataExame_eAso.ToString, dataExameComplementar) Then
                    resultado.AddMensagem("A data do exame informada é inválida!")

                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = .ColumnNames.DataExame_eAso
                    End If
                End If
            End If

            ' The date-order check is skipped only when the exam-date column is the one recorded
            ' in CampoValidado. If the procedure code failed first and the date is missing or
            ' invalid, dataExameComplementar is still Date.MinValue, so MinValue > emission is
            ' False and no extra message is added. An exam dated after the parent's emission is
            ' rejected; the same date passes.
            If Not resultado.CampoValidado.Contains(.ColumnNames.DataExame_eAso) Then
                If dataExameComplementar > infoAso.DataEmissao_Aso Then
                    resultado.AddMensagem("Data do exame complementar deve ser igual ou anterior a data do exame principal.")
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = .ColumnNames.DataExame_eAso
                    End If
                End If
            End If


            ' 0 is the sentinel for an unset order, since EOrdemExame starts at 1.
            If .IsColumnNull(.ColumnNames.OrdemExame_eAso) Then
                infoAsoExame.OrdemExame_eAso = 0
            End If

            If infoAsoExame.OrdemExame_eAso = 0 Then
                resultado.AddMensagem("O campo Ordem do exame deve ser informado!")
                If String.IsNullOrEmpty(resultado.CampoValidado) Then
                    resultado.CampoValidado = .ColumnNames.OrdemExame_eAso
                End If
            End If
        End With

        resultado.Sucesso = resultado.QuantidadeMensagens = 0
        Return resultado
    End Function

    ''' <summary>
    ''' Deletion is blocked while any AsoExames row references the Aso; in that case the validation
    ''' result comes back with its messages and nothing is removed. On success the row is deleted
    ''' first and then every attachment under the "ASO n" key, including change comments.
    ''' </summary>
    Public Function ExcluirAso(ByVal numeroAso As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            resultado = ValidarExclusaoAso(numeroAso)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            Using objAso As New Repositorio.Aso
                objAso.Delete(numeroAso)
                Using gerAnexo As New GerAnexo
                    gerAnexo.ExcluirAnexos(RetornarChaveAnexoAso(numeroAso), 0, True, Nothing)
                End Using
            End Using

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes all Aso data for one company/project. Exams must go first: their delete finds rows
    ''' by joining through Aso to CapacitacaoRH, so if the Aso rows were deleted first those exams
    ''' could no longer be reached by that join.
    ''' </summary>
    Public Sub ExcluirAsoEAsoExamesEmpresaObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String)
        Try
            ExcluirAsoExamesEmpresaObra(codigoEmpresa, codigoObra)
            ExcluirAsoEmpresaObra(codigoEmpresa, codigoObra)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "METODOS PRIVADOS"
    Private Sub ExcluirAsoExamesEmpresaObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String)
        Dim objAsoExames As New Repositorio.AsoExames
        Dim sql As New Text.StringBuilder

        With sql
            .AppendLine("DELETE AsoExames FROM AsoExames ")
            .AppendLine("INNER JOIN Aso ")
            .AppendLine("   ON Aso.Num_Aso = AsoExames.NumAso_eAso ")
            .AppendLine("INNER JOIN CapacitacaoRH ")
            .AppendLine("   ON CapacitacaoRH.Num_CapRH = Aso.NumCapRH_Aso ")
            .AppendLine(String.Format("WHERE CapacitacaoRH.Empresa_CapRH = {0}", codigoEmpresa))
            .AppendLine(String.Format("   AND CapacitacaoRH.Obra_CapRH = '{0}'", Replace(codigoObra, "'", "''")))
        End With

        ' Runs the DELETE as plain command text through the repository, outside any transaction
        ' started here.
        objAsoExames.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
    End Sub

    Private Sub ExcluirAsoEmpresaObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String)
        Dim objAso As New Repositorio.Aso
        Dim sql As New Text.StringBuilder

        With sql
            .AppendLine("DELETE Aso FROM Aso ")
            .AppendLine("INNER JOIN CapacitacaoRH ")
            .AppendLine("   ON CapacitacaoRH.Num_CapRH = Aso.NumCapRH_Aso ")
            .AppendLine(String.Format("WHERE CapacitacaoRH.Empresa_CapRH = {0}", codigoEmpresa))
            .AppendLine(String.Format("   AND CapacitacaoRH.Obra_CapRH = '{0}'", Replace(codigoObra, "'", "''")))
        End With

        objAso.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
    End Sub

    ''' <summary>
    ''' Starts as success and fails only when an exam is linked, adding a heading line and the
    ''' reason so MontaMensagemResultado can show them together.
    ''' </summary>
    Private Function ValidarExclusaoAso(ByVal numeroAso As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim infoEventoConfirmado As New Repositorio.EventoConfirmado

            resultado.Sucesso = True

            If VerificarSeAsoPossuiExameVinculado(numeroAso) Then
                resultado.AddMensagem("Não é possível excluir o registro pelo(s) seguinte(s) motivo(s):")
                resultado.AddMensagem("Existe exame complementar vinculado.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#End Region

#Region "MANUTENCAO ASOEXAMES"

    ''' <summary>
    ''' Loads one exam by its composite key (parent Aso number plus exam number); GravarAsoExames
    ''' uses its RowCount to decide whether an update is possible.
    ''' </summary>
    Public Function ConsultarAsoExamesPorChave(ByVal numAso As Integer, ByVal numAsoExame As Integer) As Repositorio.AsoExames
        Try
            Using objAsoExames As New Repositorio.AsoExames

                objAsoExames.LoadByPrimaryKey(numAso, numAsoExame)
                Return objAsoExames

            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists the exams of one Aso in exam-number order; a numAsoExame above 0 narrows the list to
    ''' that single exam, while 0 or a negative value returns them all.
    ''' </summary>
    Public Function ConsultarExamesDoAso(ByVal numAso As Integer, Optional ByVal numAsoExame As Integer = 0) As Repositorio.AsoExames
        Try
            Dim objAsoExames As New Repositorio.AsoExames
            Dim sql As New Text.StringBuilder

            Try
                With sql
                    .Append(RetornarBaseConsultaAsoExamesComDadosFuncionarioEProcedimento(False))
                    .AppendLine(String.Format("WHERE NumAso_eAso = {0}", numAso))

                    If numAsoExame > 0 Then
                        .AppendLine(String.Format("AND Numero_eAso = {0}", numAsoExame))
                    End If
                    .AppendLine("ORDER BY Numero_eAso")
                End With
                objAsoExames.LoadFromSqlRepository(sql.ToString, Nothing)
                Return objAsoExames
            Catch ex2 As Exception

                Throw

            End Try

        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Uses the lean exam query with no joins, matching the columns needed for the S2220 event.
    ''' </summary>
    Public Function ConsultarAsoExamesPorNumAsoGeracaoEventoS2220(ByVal numAso As Integer) As Repositorio.AsoExames
        Try
            Dim objAsoExames As New Repositorio.AsoExames
            Dim sql As New Text.StringBuilder

            Try
                With sql
                    .Append(RetornarBaseConsultaAsoExamesComDadosFuncionarioEProcedimento(True))
                    .AppendLine(String.Format(" WHERE NumAso_eAso = {0}", numAso))
                End With
                objAsoExames.LoadFromSqlRepository(sql.ToString, Nothing)
                Return objAsoExames
            Catch ex2 As Exception

                Throw

            End Try

        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Loads exams that use a given procedure code; a code of 0 sets no filter, so every AsoExames
    ''' row is loaded.
    ''' </summary>
    Public Function ConsultaSeProcedimentoUsado(ByVal CodESocial As Integer) As Repositorio.AsoExames
        Try
            Using objAsoExames As New Repositorio.AsoExames
                With objAsoExames
                    If CodESocial <> 0 Then
                        .Where.CodTes_eAso.Value = CodESocial
                    End If
                    .Query.Load("AND")
                End With
                Return objAsoExames
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs a query on AsoExames through an Aso repository object; only RowCount is read, so the
    ''' mismatch in table type does not matter for the result.
    ''' </summary>
    Public Function VerificarSeAsoPossuiExameVinculado(ByVal numeroAso As Integer) As Boolean
        Try
            Using objAso As New Repositorio.Aso
                objAso.LoadFromSqlRepository(String.Format("SELECT 1 FROM AsoExames WHERE NumAso_eAso = {0}", numeroAso), Nothing)
                Return objAso.RowCount > 0
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text only, for callers that run it themselves. It uses every join plus the type
    ''' description as column TipoASO, filters one company and a CapacitacaoRH list (empty becomes
    ''' IN (0)), and keeps emission dates between the first and last day of dataMesReferencia's
    ''' month, inclusive at both ends because of BETWEEN.
    ''' </summary>
    Public Function MontarRetornarSqlConsultaAsoMesReferencia(ByVal codigoEmpresa As Integer, ByVal numCapSeparadasPorVirugula As String, ByVal dataMesReferencia As Date) As String
        Dim sql As New Text.StringBuilder

        sql.Append(RetornarBaseConsultaAsoComDadosFuncionarioMedicoEmpresaObra(String.Empty, True, True, True, True))
        sql.AppendLine(String.Format(" WHERE  Empresa_CapRH = {0}", codigoEmpresa))
        Dim listaNumCap As String = MontarListaNumerosSql(numCapSeparadasPorVirugula)
        sql.AppendLine(String.Format(" AND    NumCapRH_Aso IN ({0})", If(String.IsNullOrEmpty(listaNumCap), "0", listaNumCap)))
        sql.AppendLine(String.Format(" AND    DataEmissao_Aso BETWEEN {0} AND {1}", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataMesReferencia), False), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataMesReferencia), False)))

        Return sql.ToString
    End Function
#End Region

#Region "CONSULTAR INFORMACOES DO ASO (RELATORIO)"
    ''' <summary>
    ''' Consulta informações de acordo com o numero da capacitação para o relatório de asos com dados do funcionário
    ''' </summary>
    ''' <param name="numCapRh">Número da capacitação</param>
    ''' <returns>Objeto Aso com as informações</returns>
    Public Function ConsultarAsoFuncionarioRelatorio(ByVal numCapRh As Integer) As Aso
        ' Report query with generic column names: Coluna1 is the emission date, Coluna2 the
        ' exam-type description from the CASE, Coluna3 the next exam date and Coluna4 the
        ' observation. The CASE reads Aso.TipoExame_Aso, which works because FROM names the Aso
        ' table directly.
        Dim sql As New Text.StringBuilder
        Dim objAso As New Aso

        sql.AppendLine("SELECT ")
        sql.AppendLine(MontaSqlCaseDescricaoTipoExame("Coluna2", ""))
        sql.AppendLine(", DataEmissao_Aso AS Coluna1, DataProxExame_Aso AS Coluna3, Observacao_Aso As Coluna4")
        sql.AppendLine("  FROM   Aso ")
        sql.AppendLine(String.Format(" WHERE  NumCapRH_Aso = {0}", numCapRh))

        objAso.LoadFromSqlRepository(sql.ToString, Nothing)
        Return objAso
    End Function
#End Region

#Region "MANUTENCAO ASOEXAMES"

    ''' <summary>
    ''' A non-zero Numero_eAso means update: the exam is altered only if it exists, and if it does
    ''' not, nothing is written and Sucesso stays False. A zero number means insert: the next number
    ''' for the parent Aso is assigned into the caller's object (ByRef) before the insert.
    ''' </summary>
    Public Function GravarAsoExames(ByRef infoAsoExames As Repositorio.AsoExamesInfo) As ResultadoExecucao
        Dim objAsoExames As New Repositorio.AsoExames
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False
            If infoAsoExames.Numero_eAso <> 0 Then
                If ConsultarAsoExamesPorChave(infoAsoExames.NumAso_eAso, infoAsoExames.Numero_eAso).RowCount > 0 Then
                    AlterarAsoExames(infoAsoExames)
                    resultado.Sucesso = True
                End If
            Else
                infoAsoExames.Numero_eAso = BuscarProximoNumeroAsoExames(infoAsoExames.NumAso_eAso)
                InserirAsoExames(infoAsoExames)
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub InserirAsoExames(ByVal infoAsoExames As Repositorio.AsoExamesInfo)
        Try
            Using objAsoExames As New Repositorio.AsoExames
                objAsoExames.Insert(infoAsoExames)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' As in AlterarAso, the stored exam is read before the update so the change comment can
    ''' compare old and new values.
    ''' </summary>
    Public Sub AlterarAsoExames(ByVal infoAsoExames As Repositorio.AsoExamesInfo)
        Dim objAsoExames As New Repositorio.AsoExames
        Dim infoAsoExamesAnterior As New Repositorio.AsoExamesInfo

        Try

            With objAsoExames
                .LoadByPrimaryKey(infoAsoExames.NumAso_eAso, infoAsoExames.Numero_eAso)
                infoAsoExamesAnterior = .GetInfoData
            End With

            Using objAsoExames2 As New Repositorio.AsoExames
                objAsoExames2.Alter(infoAsoExames)
            End Using

            GravarComentarioAlteracaoAsoExames(infoAsoExames, infoAsoExamesAnterior)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the exam row and reports success; no link check is made here, and no change comment
    ''' is written.
    ''' </summary>
    Public Function ExcluirAsoExames(ByVal infoAsoExames As Repositorio.AsoExamesInfo) As ResultadoExecucao
        Dim objAsoExames As New Repositorio.AsoExames
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True
            objAsoExames.Delete(infoAsoExames)
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Computes MAX(Numero_eAso) + 1 within one Aso, with ISNULL making the first exam number 1.
    ''' For existing numbers 1, 2 and 5 the result is 6, so gaps are not reused. The number is read
    ''' here and inserted in a separate call by GravarAsoExames.
    ''' </summary>
    Public Function BuscarProximoNumeroAsoExames(ByVal numAso As Integer) As Integer
        Dim objAsoExames As New Repositorio.AsoExames

        Try
            With objAsoExames
                .Query.AddResultColumn("ISNULL(MAX(Numero_eAso), 0) + 1", "NovoNum")
                .Where.NumAso_eAso.Value = numAso
                .Query.Load("AND")
            End With

            Return CInt(objAsoExames.GetColumn("NovoNum"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "MENSAGEM DE RESULTADO"
    ''' <summary>
    ''' Thin wrappers that pass the Aso or exam key and its label to the shared formatter below.
    ''' </summary>
    Public Function MontaMensagemResultadoASO(ByVal infoAso As Repositorio.AsoInfo, ByVal resultado As ResultadoExecucao, ByVal montarCabecalho As Boolean, Optional ByVal mensagemInicial As String = "") As String
        Return MontaMensagemResultadoAsoOuAsoExame(infoAso.NumCapRH_Aso, infoAso.Num_Aso, "Núm.Aso", resultado, montarCabecalho, mensagemInicial)
    End Function

    Public Function MontaMensagemResultadoAsoExame(ByVal infoAsoExame As Repositorio.AsoExamesInfo, ByVal resultado As ResultadoExecucao, ByVal montarCabecalho As Boolean, Optional ByVal mensagemInicial As String = "") As String
        Return MontaMensagemResultadoAsoOuAsoExame(infoAsoExame.NumCapRH_eAso, infoAsoExame.Numero_eAso, "Núm.Exame", resultado, montarCabecalho, mensagemInicial)
    End Function

    ''' <summary>
    ''' Returns an empty string when there is no result or it has no messages, so callers can
    ''' concatenate the output without checks. Otherwise it looks up the employee's company,
    ''' project, person code and name from CapacitacaoRH to fill the message header.
    ''' </summary>
    Private Function MontaMensagemResultadoAsoOuAsoExame(ByVal NumCapRh As Integer, ByVal numeroAsoOuNumeroExame As Integer, ByVal descricaoCampoChave As String, ByVal resultado As ResultadoExecucao, ByVal montarCabecalho As Boolean, Optional ByVal mensagemInicial As String = "") As String
        Dim objGerCapacitacao As New GerCapacitacao

        If resultado Is Nothing Then
            Return String.Empty
        ElseIf resultado.QuantidadeMensagens = 0 Then
            Return String.Empty
        Else
            Dim infoCapacitacaoRH As CapacitacaoRH = objGerCapacitacao.ConsultarCapacitacaoRH(NumCapRh)
            Dim nomeFuncionario As String = objGerCapacitacao.RetornaNomeFuncionario(NumCapRh)

            ' Inside this initializer the dotted names refer to the members already set on the new
            ' object, so PreencheDadosFuncionario is True only when company and person codes are
            ' above 0 and project and name are non-empty.
            Dim dtoDadosFormulario As New DTODadosFormularioMensagem With {
                .CodigoEmpresa = infoCapacitacaoRH.Empresa_CapRH,
                .CodigoFuncionario = infoCapacitacaoRH.CodPes_CapRH,
                .CodigoObra = infoCapacitacaoRH.Obra_CapRH,
                .DescricaoCampoChave = descricaoCampoChave,
                .FormatarEmColunas = True,
                .MensgemInicial = mensagemInicial,
                .MontarCabecalho = montarCabecalho,
                .NomeFuncionario = nomeFuncionario,
                .ValorCampoChave = numeroAsoOuNumeroExame,
                .PreencheDadosFuncionario = (.CodigoEmpresa > 0 AndAlso Not String.IsNullOrEmpty(.CodigoObra) AndAlso .CodigoFuncionario > 0 AndAlso Not String.IsNullOrEmpty(.NomeFuncionario)),
                .AdicionaQuebraDeLinha = False
            }

            Dim msgUtil As New MensagemUtil
            Return msgUtil.MontaMensagemResultado(dtoDadosFormulario, resultado, True)
        End If
    End Function

#End Region

#Region "ALTERACOES - GERACAO DE COMENTARIO"
    ''' <summary>
    ''' Maps Aso column names to the labels shown in the change comment; only these columns are
    ''' compared, so a change to any other column leaves no comment.
    ''' </summary>
    Private Function CamposParaComentariosAso() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From
            {
                {"DataEmissao_Aso", "Data emissão"},
                {"DataProxExame_Aso", "Dt. próx. exame"},
                {"TipoExame_Aso", "Tipo do exame"},
                {"CRMMedico_Aso", "CRM do médico ASO"},
                {"UFMedico_Aso", "UF do médico ASO"},
                {"Resultado_Aso", "Resultado do ASO"},
                {"CRMRespPCMSO_Aso", "CRM Resp./Coord. PCMSO"},
                {"UFRespPCMSO_Aso", "UF Resp./Coord. PCMSO"}
            }
    End Function

    ''' <summary>
    ''' Does nothing if either record is Nothing. It diffs the two records over the listed fields;
    ''' when at least one differs it lays the text out in two columns (previous and current values,
    ''' split by the "|" in the header), stores it as an internal comment under the Aso's attachment
    ''' key with the current user and time, and then refreshes the comment links for that key.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoAso(ByVal infoAso As Repositorio.AsoInfo, ByVal infoAsoAnterior As Repositorio.AsoInfo)
        Dim nomeCampoComentario As String
        Dim valorCampoComentarioAlterados As Object
        Dim objGerAnexo As GerAnexo

        If IsNothing(infoAso) OrElse IsNothing(infoAsoAnterior) Then
            Exit Sub
        End If

        Dim objGerCalcFolha As New GerCalculoFolha
        Dim cabecalhoComparacoes As String = "Parametrizações anteriores:|Parametrizações atuais:"

        Dim dicionarioCampoNomeCampo As Dictionary(Of String, String) = CamposParaComentariosAso
        valorCampoComentarioAlterados = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAso, infoAsoAnterior, dicionarioCampoNomeCampo, vbCrLf, 26, False)

        If Not String.IsNullOrEmpty(valorCampoComentarioAlterados) Then
            nomeCampoComentario = objGerCalcFolha.DevolveMensagensEmColunas(String.Concat("**** Alterações no ASO ****", vbCrLf, cabecalhoComparacoes, vbCrLf, valorCampoComentarioAlterados), "38;38", 190)

            objGerAnexo = New GerAnexo
            With objGerAnexo
                Dim chaveAnexo = RetornarChaveAnexoAso(infoAso.Num_Aso)
                .InserirComentario(GerAnexo.TipoComentario.Interna, chaveAnexo, nomeCampoComentario, DateTime.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                .AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAnexo, CStr(0), True)
            End With
            objGerAnexo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Exam fields compared for the change comment; other AsoExames columns are not tracked.
    ''' </summary>
    Private Function CamposParaComentariosAsoExames() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From
            {
                {"DataExame_eAso", "Data do exame"},
                {"CodTes_eAso", "Proced. diagnóstico"},
                {"OrdemExame_eAso", "Ordem do exame"},
                {"IndicativoResultado_eAso", "Ind. dos resultados"}
            }
    End Function

    ''' <summary>
    ''' Same flow as GravarComentarioAlteracaoAso, but the comment is filed under the parent Aso's
    ''' key (NumAso_eAso), so exam changes appear alongside the Aso's own comments and are removed
    ''' with them by ExcluirAso.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoAsoExames(ByVal infoAsoExames As Repositorio.AsoExamesInfo, ByVal infoAsoExamesAnterior As Repositorio.AsoExamesInfo)
        Dim nomeCampoComentario As String
        Dim valorCampoComentarioAlterados As Object
        Dim objGerAnexo As GerAnexo

        If IsNothing(infoAsoExamesAnterior) OrElse IsNothing(infoAsoExames) Then
            Exit Sub
        End If

        Dim objGerCalcFolha As New GerCalculoFolha
        Dim cabecalhoComparacoes As String = "Parametrizações anteriores:|Parametrizações atuais:"

        Dim dicionarioCampoNomeCampo As Dictionary(Of String, String) = CamposParaComentariosAsoExames()
        valorCampoComentarioAlterados = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAsoExames, infoAsoExamesAnterior, dicionarioCampoNomeCampo, vbCrLf, 26, False)

        If Not String.IsNullOrEmpty(valorCampoComentarioAlterados) Then
            nomeCampoComentario = objGerCalcFolha.DevolveMensagensEmColunas(String.Concat("**** Alterações no exame complementar do ASO ****", vbCrLf, cabecalhoComparacoes, vbCrLf, valorCampoComentarioAlterados), "38;38", 190)

            objGerAnexo = New GerAnexo
            With objGerAnexo
                Dim chaveAnexo = RetornarChaveAnexoAso(infoAsoExames.NumAso_eAso)
                .InserirComentario(GerAnexo.TipoComentario.Interna, chaveAnexo, nomeCampoComentario, DateTime.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                .AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAnexo, CStr(0), True)
            End With
            objGerAnexo.Dispose()
        End If
    End Sub
#End Region

#Region "METODOS DISPOSE"
    ''' <summary>
    ''' Standard dispose pattern with nothing to release; it only records that disposal happened,
    ''' and repeated calls are harmless.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
