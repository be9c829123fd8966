' Builds SQL text for training requests and their related involved people, resources, instructors,
' training records and efficacy rows, and loads that SQL into repository entities. It also builds
' attachment keys and decides whether a request change should produce an eSocial event. Private
' builders return a bare SELECT with its joins. Public `RetornarSQL_...PorTreinamento` and filter
' builders append WHERE clauses to it, and the `Consultar...` methods pass the result to
' `LoadFromSqlRepository`. `SolicitacaoElegivelAoESocial` is the shared eligibility rule:
' `VerificarSeDeveSerGeradoEventoESocial` and
' `VerificarSeDeveSerGeradoEventoESocialPeloTipoTreinamento` build on it, and it calls
' `ConsultarTipoTreinamentoChave` when no type info is supplied. The only state shared between
' members is the three constants and the dispose flag.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Repositorio

''' <summary>
''' No method reads instance state other than the dispose flag, so the methods can be called on one
''' instance in any order and each call builds its own SQL and entities from its parameters.
''' </summary>
<ComClass()>
Public Class GerTreinamento
    Implements IDisposable
#Region "Constantes"
#Region "Colunas"
    ''' <summary>
    ''' This exact text is compared with `Aprovacao_SolTre` in memory (eligibility and
    ''' `ExisteAprovacaoParaSolicitacaoDeTreinamento`) and is also embedded as a quoted literal in
    ''' the S-2200 query. Changing it changes both the in-memory checks and the SQL filters.
    ''' </summary>
    Private Const SOLICITACAO_APROVADA As String = "Aprovado"
    ''' <summary>
    ''' The `Status_SolTre` value a request must have to be eSocial-eligible. It is also used as a
    ''' SQL filter in the type-based check and in the employee training query.
    ''' </summary>
    Private Const STATUS_REGISTRADO As Integer = 2
    ''' <summary>
    ''' Interpolated into SQL inside quotes, so attendance is matched as `Obs_treina = '1'`, a text
    ''' comparison on that column.
    ''' </summary>
    Private Const IND_COMPARECEU_SIM As Integer = 1
#End Region
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Set only by `Dispose(Boolean)`. No other member reads it, so the query methods keep working
    ''' after `Dispose`.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The guard makes repeated `Dispose` calls no-ops. The class holds nothing to release, so
        ' setting the flag is the only effect.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' The class declares no finalizer, so this call only completes the standard dispose
        ' pattern.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Chave Relacionamento com o GED"
    ''' <summary>
    ''' Retorna a chave para o documento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Numero da Solicitação de Treinamento</param>
    ''' <returns></returns>
    Public Function RetornarChaveAnexoSolicitarTreinamento(numSolicTreinamento As Integer) As String
        ' Prefix and number are separated by one space, e.g. 15 gives `"SOLICITARTREINAMENTO 15"`.
        Return $"SOLICITARTREINAMENTO {numSolicTreinamento}"
    End Function

    ''' <summary>
    ''' Normaliza uma lista de códigos numéricos separados por vírgula
    ''' </summary>
    ''' <param name="codigos">Códigos separados por vírgula</param>
    ''' <returns></returns>
    Private Function FormatarListaCodigos(codigos As String) As String
        ' `Nothing` or an empty string is returned unchanged. The callers in this class test for
        ' empty before calling and substitute their own value.
        If String.IsNullOrEmpty(codigos) Then Return codigos
        Dim numeros As New List(Of String)
        ' Each comma-separated piece must parse as a whole `Long` after trimming. An empty piece,
        ' as in `"1,,2"` or a trailing comma, fails and throws, so a partly valid list never
        ' reaches the SQL.
        For Each item In codigos.Split(","c)
            Dim valor As Long
            If Not Long.TryParse(item.Trim(), valor) Then
                Throw New ArgumentException("Lista de códigos inválida.", NameOf(codigos))
            End If
            ' Re-formatting each value with the invariant culture drops spaces, leading zeros and
            ' plus signs, e.g. `" 007, +12,-3"` becomes `"7,12,-3"`.
            numeros.Add(valor.ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        ' Values are joined with bare commas, ready to sit inside an `IN (...)` clause.
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Retorna a chave para o documento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Numero da Solicitação de Treinamento</param>
    ''' <returns></returns>
    Public Function RetornarChaveAnexoEnvolvidosTreinamento(numSolicTreinamento As Integer, codigoEnvolvido As Integer) As String
        ' Request number first, then the involved person's code, e.g. (15, 302) gives
        ' `"ENVOLVIDOSTREINAMENTO 15-302"`.
        Return $"ENVOLVIDOSTREINAMENTO {numSolicTreinamento}-{codigoEnvolvido}"
    End Function

    ''' <summary>
    ''' Retorna a chave para o documento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Numero da Solicitação de Treinamento</param>
    ''' <returns></returns>
    Public Function RetornarChaveAnexoRecursoTreinamento(numSolicTreinamento As Integer, numRecurso As Integer) As String
        ' Unlike the sibling keys, the resource number comes first, e.g. request 15 and resource 4
        ' give `"RECURSOTREINAMENTO 4-15"`. Swapping the order would produce a different key for
        ' the same pair.
        Return $"RECURSOTREINAMENTO {numRecurso}-{numSolicTreinamento}"
    End Function

    ''' <summary>
    ''' Retorna a chave para o documento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Numero da Solicitação de Treinamento</param>
    ''' <returns></returns>
    Public Function RetornarChaveAnexoInstrutorTreinamento(numSolicTreinamento As Integer, codigoInstrutor As Integer) As String
        ' Request number first, then the instructor code, e.g. (15, 9) gives
        ' `"INSTRUTORTREINAMENTO 15-9"`.
        Return $"INSTRUTORTREINAMENTO {numSolicTreinamento}-{codigoInstrutor}"
    End Function
#End Region

#Region "Tipo Treinamento"
    ''' <summary>
    ''' Retorna o comando SQL do tipo de treinamento
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_TipoTreinamento() As String
        Try
            Dim sql = New StringBuilder
            ' The LEFT JOIN keeps training types that have no matching eSocial table row; for
            ' those, `Descricao_tes` comes back NULL. The match needs both the code and the table
            ' type to agree.
            sql.AppendLine("SELECT TipoTreinamento.*, TabelasESocial.Descricao_tes ")
            sql.AppendLine("       FROM TipoTreinamento ")
            sql.AppendLine("  LEFT JOIN TabelasESocial")
            sql.AppendLine("         ON TipoTreinamento.CodTreinaESocial_TipTre = TabelasESocial.Codigo_tes")
            sql.AppendLine("        AND TipoTreinamento.TipoTreinaESocial_TipTre = TabelasESocial.TipoTabela_tes")

            ' The text ends without WHERE or ORDER BY, so callers can append their own.
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Verificar se a atualização de uma solicitação de treinamento existe solicitações que podem ser enviadas ao e-Social
    ''' </summary>
    ''' <param name="numTipoTreinamento">Numero da Solicitação de Treinamento</param>
    ''' <returns></returns>
    Public Function VerificarSeDeveSerGeradoEventoESocialPeloTipoTreinamento(numTipoTreinamento As Int16) As Boolean
        Dim solicTreinamento As SolicitarTreinamento
        ' The SQL already restricts rows to this type, the approved text and the registered
        ' status. Only rows that pass the status part of the eligibility rule are walked below.
        solicTreinamento = ConsultarSolicitacaoTreinamentoPorTipoTreinamentoAprovacaoStatus(numTipoTreinamento,
                                                                                            SOLICITACAO_APROVADA,
                                                                                            STATUS_REGISTRADO)

        ' An empty result returns before the recordset is touched.
        If solicTreinamento.RowCount = 0 Then Return False
        ' Rows are walked until the first eligible one. No type info is passed to the check, so
        ' each row triggers its own type lookup until one qualifies.
        Do Until solicTreinamento.UAURecordset.EOF
            If SolicitacaoElegivelAoESocial(solicTreinamento.GetInfoData) Then Return True
            solicTreinamento.MoveNext()
        Loop

        ' No row qualified, for example because the type has no eSocial training code.
        Return False
    End Function

    ''' <summary>
    ''' Verifica se houve alguma alteração no tipo de treinamento que enseja a requisção de envio de evento ao E-Social
    ''' </summary>
    ''' <param name="infoTipoTreinamentoAntes"></param>
    ''' <returns></returns>
    Public Function VerificarSeHouveAlteracaoTipoTreinamentoESocial(CodTipoTreinamento As String, infoTipoTreinamentoAntes As TipoTreinamentoInfo) As Boolean
        ' Only the eSocial training code is compared, so changes to other type fields never count
        ' as relevant here.
        Dim listaPropriedades = New List(Of String) From {"CodTreinaESocial_TipTre"}
        ' A fresh info object carrying only the new code is compared with the before snapshot on
        ' that one property. `ComparacaoObjetos` returns non-empty text when it finds a
        ' difference.
        Dim alteracoes = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(New TipoTreinamentoInfo() With {.CodTreinaESocial_TipTre = CodTipoTreinamento}, infoTipoTreinamentoAntes, listaPropriedades)
        ' Empty or `Nothing` text from the comparison means the code did not change.
        Return Not String.IsNullOrEmpty(alteracoes)
    End Function

    ''' <summary>
    ''' Retorna um TipoTreinamento e pela chave
    ''' </summary>
    ''' <param name="numTreinamento">Numero do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarTipoTreinamentoChave(numTreinamento As Integer) As TipoTreinamentoInfo
        Dim tipoTreinamento As TipoTreinamento
        tipoTreinamento = New TipoTreinamento()
        ' The type number is the whole primary key, so at most one type is loaded.
        tipoTreinamento.LoadByPrimaryKey(numTreinamento)

        ' Nothing means no type has this key. SolicitacaoElegivelAoESocial treats Nothing as
        ' not eligible.
        If tipoTreinamento.RowCount = 0 Then Return Nothing

        ' Returns the info view of the single loaded type row.
        Return tipoTreinamento.GetInfoData
    End Function
#End Region

#Region "Solicitação de treinamento"
    ''' <summary>
    ''' Retorna o comando SQL para a solicitação de treinamento
    ''' </summary>
    ''' <returns></returns>
    Private Function RetornarSQL_SolicitacaoTreinamento() As String
        Try
            Dim sql = New StringBuilder
            ' The INNER JOINs drop requests whose company or training type row is missing. The
            ' LEFT JOINs keep requests that have no efficacy row or no matching work (`Obras`)
            ' row. Efficacy is matched on company plus request number, and the work on work code
            ' plus company.
            sql.AppendLine("SELECT SolicitarTreinamento.*, Empresas.Desc_Emp,Obras.Descr_obr,TipoTreinamento.Descri_TipTre,DataAvEfic_Efic, Responsavel_Efic, Procede_Efic, Caminho_Efic ")
            sql.AppendLine("       FROM SolicitarTreinamento ")
            sql.AppendLine(" INNER JOIN Empresas ")
            sql.AppendLine("         ON SolicitarTreinamento.Emp_SolTre = Empresas.Codigo_Emp ")
            sql.AppendLine(" INNER JOIN TipoTreinamento")
            sql.AppendLine("         ON SolicitarTreinamento.NumTipTre_SolTre = TipoTreinamento.Num_TipTre")
            sql.AppendLine("  LEFT JOIN EficaciaTr ")
            sql.AppendLine("         ON Empresas.Codigo_Emp = EficaciaTr.Empresa_Efic AND SolicitarTreinamento.Num_SolTre = EficaciaTr.NumSolTre_Efic")
            sql.AppendLine("  LEFT JOIN Obras ")
            sql.AppendLine("         ON Obra_SolTre = cod_obr AND emp_soltre = empresa_obr")

            ' The SELECT is returned open-ended, because every caller appends a clause starting
            ' with WHERE.
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o comando SQL com o filtro de empresas e aprovação para consulta de solicitação do treinamento
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_SolicitacaoTreinamentoPorEmpresasAprovacaoStatus(codigoEmpresas As String, Optional aprovacaoTreina As String = "", Optional statusTreina As Byte = 0) As String
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_SolicitacaoTreinamento())
                ' An empty company list becomes `IN (0)` instead of the invalid `IN ()`. Otherwise
                ' the list is normalized, e.g. `" 3, 05"` gives `IN (3,5)`, and any non-numeric
                ' entry throws `ArgumentException` before the SQL is returned.
                .AppendLine($" WHERE Emp_SolTre IN ({If(String.IsNullOrEmpty(codigoEmpresas), "0", FormatarListaCodigos(codigoEmpresas))})")
                If aprovacaoTreina <> "" Then
                    ' Single quotes are doubled, e.g. `D'Avila` becomes `'D''Avila'`. VB compares
                    ' `Nothing` equal to `""`, so both `Nothing` and the empty default skip this
                    ' filter.
                    .AppendLine($"   AND Aprovacao_SolTre = '{aprovacaoTreina.Replace("'", "''")}'")
                End If
                ' The default status 0 means no status filter. `Byte` cannot be negative, so any
                ' other value adds the condition.
                If statusTreina > 0 Then
                    .AppendLine($"   AND Status_SolTre = {statusTreina}")
                End If
            End With

            ' No ORDER BY is added here.
            ' `ConsultarSolicitacaoTreinamentoPorEmpresasAprovacaoStatus` appends one, so any
            ' further condition must be appended before that.
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma Solicitação de Treinamento pela chave
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="numSolicTreinamento">Numero da solicitação</param>
    ''' <returns></returns>
    Public Function ConsultarSolicitacaoTreinamentoPelaChave(codigoEmpresa As Integer, numSolicTreinamento As Integer) As SolicitarTreinamento
        Try
            Using solicTreinamento As New SolicitarTreinamento
                ' The primary key is composite: company code first, then request number.
                solicTreinamento.LoadByPrimaryKey(codigoEmpresa, numSolicTreinamento)

                Return solicTreinamento
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma Solicitação de Treinamento pela chave hidratando a entidade e estrangeiras
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="numSolicTreinamento">Numero da solicitação</param>
    ''' <returns></returns>
    Public Function ConsultarSolicitacaoTreinamentoCompletoPelaChave(codigoEmpresa As Integer, numSolicTreinamento As Integer) As SolicitarTreinamento
        Try
            Dim sqlSolicitacaoTreinamento = New StringBuilder()
            With sqlSolicitacaoTreinamento
                .Append(RetornarSQL_SolicitacaoTreinamento())
                ' Both keys are integers, so they are interpolated directly as single-value `IN`
                ' lists.
                .AppendLine($" WHERE Emp_SolTre IN ({codigoEmpresa})")
                .AppendLine($"   AND Num_SolTre IN ({numSolicTreinamento})")
            End With

            Using solcTreinamento = New SolicitarTreinamento
                ' Loading through the joined SELECT fills the company description, work, type
                ' description and efficacy columns, which the primary-key load does not bring.
                solcTreinamento.LoadFromSqlRepository(sqlSolicitacaoTreinamento.ToString, Nothing)
                Return solcTreinamento
            End Using
        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Retorna uma Solicitação de Treinamento vazio
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarSolicitacaoTreinamentoVazio() As SolicitarTreinamento
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_SolicitacaoTreinamento())
                ' `0=1` never matches, so the entity gets the joined query's column layout with
                ' zero rows.
                .AppendLine("  WHERE 0=1")
            End With
            Using solicitacao As New SolicitarTreinamento()
                solicitacao.LoadFromSqlRepository(sql.ToString, Nothing)
                Return solicitacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna Solicitarção de Treinamento filtrado pela empresa
    ''' </summary>
    ''' <param name="codigoEmpresas">Código das empresas</param>
    ''' <returns></returns>
    Public Function ConsultarSolicitacaoTreinamentoPorEmpresas(codigoEmpresas As String) As SolicitarTreinamento
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_SolicitacaoTreinamento())
                ' Same empty-list rule as the filter builder: empty becomes `IN (0)`, and other
                ' lists are normalized or throw.
                .AppendLine($" WHERE Emp_SolTre IN ({If(String.IsNullOrEmpty(codigoEmpresas), "0", FormatarListaCodigos(codigoEmpresas))})")
            End With
            Using solicitacao As New SolicitarTreinamento()
                solicitacao.LoadFromSqlRepository(sql.ToString, Nothing)
                Return solicitacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna Solicitarção de Treinamento filtrado pela empresa e pelo status
    ''' </summary>
    ''' <param name="codigoEmpresas">Código das empresas</param>
    ''' <param name="aprovacaoTreina">Aprovação do Treinamento</param>
    ''' <param name="statusTreina">Status do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarSolicitacaoTreinamentoPorEmpresasAprovacaoStatus(codigoEmpresas As String, Optional aprovacaoTreina As String = "", Optional statusTreina As Byte = 0) As SolicitarTreinamento
        Try
            Dim sql As New StringBuilder
            With sql
                ' Reuses the filter builder, so both methods share the empty-list, quoting and
                ' status-zero rules.
                .Append(RetornarSQL_SolicitacaoTreinamentoPorEmpresasAprovacaoStatus(codigoEmpresas, aprovacaoTreina, statusTreina))
                ' Rows come back grouped by company and then ordered by request number.
                .AppendLine(" ORDER BY Emp_SolTre, Num_SolTre ")
            End With
            Using solicitacao As New SolicitarTreinamento
                solicitacao.LoadFromSqlRepository(sql.ToString, Nothing)
                Return solicitacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna Solicitarção de Treinamento filtrado pela empresa e pelo status
    ''' </summary>
    ''' <param name="numTipoTreinamento">Número do tipo de treinamento</param>
    ''' <param name="aprovacaoTreina">Aprovação do Treinamento</param>
    ''' <param name="statusTreina">Status do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarSolicitacaoTreinamentoPorTipoTreinamentoAprovacaoStatus(numTipoTreinamento As String, Optional aprovacaoTreina As String = "", Optional statusTreina As Byte = 0) As SolicitarTreinamento
        Try
            Dim sql = New StringBuilder

            Dim solicTreinamento As New SolicitarTreinamento()
            With sql
                .Append(RetornarSQL_SolicitacaoTreinamento())
                ' `Long.Parse` throws on text that is not a whole number. Round-tripping through
                ' `Long` keeps only the number, e.g. `" 07 "` gives `NumTipTre_SolTre = 7`.
                .AppendLine($" WHERE NumTipTre_SolTre = {Long.Parse(numTipoTreinamento).ToString(Globalization.CultureInfo.InvariantCulture)}")
                ' Here both `Nothing` and the empty default skip the approval filter.
                If Not String.IsNullOrEmpty(aprovacaoTreina) Then
                    .AppendLine($"   AND Aprovacao_SolTre = '{aprovacaoTreina.Replace("'", "''")}'")
                End If
                ' A status of 0 leaves status unfiltered, as in the company-based builder.
                If statusTreina > 0 Then
                    .AppendLine($"   AND Status_SolTre = {statusTreina}")
                End If
            End With

            ' No ORDER BY is added. The type-based check only needs to know whether any row
            ' qualifies, so row order does not change its answer.
            solicTreinamento.LoadFromSqlRepository(sql.ToString, Nothing)
            Return solicTreinamento

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Validações de geraçao de Eventos no eSocial"

    ''' <summary>
    ''' Retorna se deve ser gerado evento no eSocial para o treinamento
    ''' </summary>
    ''' <returns>Retorna se deve ser gerado evento no eSocial para o treinamento</returns>
    Public Function VerificarSeDeveSerGeradoEventoESocial(infoSolicitacaoDepoisAlteracao As SolicitarTreinamentoInfo, infoSolicitacaoAntesAlteracao As SolicitarTreinamentoInfo,
                                                          Optional alteracaoEnvolvidos As Boolean = False) As Boolean
        ' Only changes to status, approval or training type count as relevant for the request
        ' itself.
        Dim listaPropriedadesSolicitacao = New List(Of String) From {"Status_SolTre",
                                                  "Aprovacao_SolTre",
                                                  "NumTipTre_SolTre"}

        ' When neither snapshot is eligible there is nothing for eSocial, e.g. a request
        ' registered but unapproved both before and after gives False. Gaining or losing
        ' eligibility passes this gate.
        If Not SolicitacaoElegivelAoESocial(infoSolicitacaoAntesAlteracao) AndAlso
           Not SolicitacaoElegivelAoESocial(infoSolicitacaoDepoisAlteracao) Then
            Return False
        End If

        ' Once either snapshot is eligible, a change to the involved people always counts, without
        ' comparing fields.
        If alteracaoEnvolvidos Then Return True

        ' Otherwise at least one of the three listed fields must differ. For example, an eligible
        ' request where only another field changed gives False.
        Dim alteracoesSolicitacao = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(infoSolicitacaoDepoisAlteracao,
                                                                                        infoSolicitacaoAntesAlteracao,
                                                                                        listaPropriedadesSolicitacao)

        Return Not String.IsNullOrEmpty(alteracoesSolicitacao)

    End Function

    ''' <summary>
    ''' Verifica se a solicitação de treinamento está elegivel para ser enviada ao eSocial
    ''' </summary>
    ''' <returns>Se está elegivel para ser enviada</returns>
    Public Function SolicitacaoElegivelAoESocial(infoSolicitacao As SolicitarTreinamentoInfo, Optional infoTipoTreinamento As TipoTreinamentoInfo = Nothing) As Boolean
        Dim treinamento = New TipoTreinamento
        ' A missing request is never eligible. This is checked before its type number is read.
        If IsNothing(infoSolicitacao) Then Return False

        If IsNothing(infoTipoTreinamento) Then
            ' With no type supplied, the type is looked up by the request's type number. The
            ' lookup yields `Nothing` when no type has that key.
            infoTipoTreinamento = ConsultarTipoTreinamentoChave(infoSolicitacao.NumTipTre_SolTre)
        End If

        ' A supplied type whose number differs from the request's type number is rejected, so a
        ' mismatched pair cannot make a request eligible.
        If IsNothing(infoTipoTreinamento) OrElse infoTipoTreinamento.Num_TipTre <> infoSolicitacao.NumTipTre_SolTre Then
            Return False
        ElseIf infoTipoTreinamento.IsColumnNull("CodTreinaESocial_TipTre") OrElse
               String.IsNullOrEmpty(infoTipoTreinamento.CodTreinaESocial_TipTre) Then
            ' The type has a NULL or empty eSocial code. `IsColumnNull` is tested first, and
            ' `OrElse` skips reading the property when the column is NULL.
            Return False
        End If

        ' Example: with the type's code set, status 2 and approval `"Aprovado"` give True, while
        ' status 1 or approval `"Pendente"` give False.
        Return infoSolicitacao.Status_SolTre = STATUS_REGISTRADO AndAlso
               infoSolicitacao.Aprovacao_SolTre = SOLICITACAO_APROVADA
    End Function

    ''' <summary>
    ''' Loads the request by primary key and compares its approval text exactly with the approved
    ''' constant.
    ''' </summary>
    Public Function ExisteAprovacaoParaSolicitacaoDeTreinamento(codigoEmpresa As Integer,
                                                                numSolicTreinamento As Integer) As Boolean
        Try
            Dim solicitarTreinamento As SolicitarTreinamento = ConsultarSolicitacaoTreinamentoPelaChave(codigoEmpresa, numSolicTreinamento)
            Return solicitarTreinamento.Aprovacao_SolTre = SOLICITACAO_APROVADA
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#End Region

#Region "Envolvido Treinamento"
    ''' <summary>
    ''' Retorna o comando SQL para os Envolvidos no Treinamento
    ''' </summary>
    ''' <returns></returns>
    Private Function RetornarSQL_EnvolvidosTreinamento() As String
        Try
            Dim sql = New StringBuilder
            ' The INNER JOIN with `Pessoas` drops involved rows whose person no longer exists, and
            ' adds the person's name to each row.
            sql.AppendLine("SELECT EnvolvidosTreinamento.CodigoPes_Treina, EnvolvidosTreinamento.Numero_Treina, ")
            sql.AppendLine(" Pessoas.nome_pes, EnvolvidosTreinamento.Obs_treina, EnvolvidosTreinamento.Anexos_Treina, EnvolvidosTreinamento.Emp_Treina ")
            sql.AppendLine("       FROM EnvolvidosTreinamento")
            sql.AppendLine(" INNER JOIN Pessoas")
            sql.AppendLine("         ON EnvolvidosTreinamento.CodigoPes_Treina = Pessoas.Cod_pes")

            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna os Envolvidos do Treinamento.
    ''' Traz o dados de CapacitacaoRH e Empresa Raiz do funcionário no tempo do término do treinamento
    ''' </summary>
    ''' <param name="numTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarEnvolvidosTreinamentoComDadosFuncionarioNoTempo(codigoEmpresa As Integer, numTreinamento As Integer, somenteComComparecimento As Boolean, Optional codigosPessoas As String = "") As EnvolvidosTreinamento
        Try
            Dim sql = New StringBuilder
            Dim envolvidosTreinamento As New EnvolvidosTreinamento()
            With sql
                .AppendLine("SELECT EnvolvidosTreinamento.CodigoPes_Treina, EnvolvidosTreinamento.Numero_Treina,")
                .AppendLine("Pessoas.nome_pes, EnvolvidosTreinamento.Obs_treina, EnvolvidosTreinamento.Anexos_Treina, EnvolvidosTreinamento.Emp_Treina,")
                ' The `EmpRaiz` columns are not defined by any join written here. They must come
                ' from the join text supplied by `GerCapacitacao` below, so that alias must stay
                ' in step with it.
                .AppendLine("CapacitacaoRH.Num_CapRH, EmpRaiz.Desc_emp, EmpRaiz.codigo_emp, EmpRaiz.Obra_CapEmp, EmpRaiz.DataFolha_CapEmp, CapacitacaoRH.dtAdimissao_CapRH")
                .AppendLine("      FROM EnvolvidosTreinamento")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("        ON EnvolvidosTreinamento.CodigoPes_Treina = Pessoas.Cod_pes")
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
                .AppendLine("INNER JOIN SolicitarTreinamento ")
                .AppendLine("		 ON SolicitarTreinamento.Emp_SolTre = EnvolvidosTreinamento.Emp_treina ")
                .AppendLine("		AND SolicitarTreinamento.Num_SolTre = EnvolvidosTreinamento.Numero_Treina")
                ' The company and the request end-date column are passed as the reference for the
                ' employee's data in time, with no fixed date. The S-2200 query below uses the
                ' opposite combination.
                .AppendLine(New GerCapacitacao().RetornarSQLJoinBuscaFuncionarioNoTempoPelaEmpresaRaiz(codigoEmpresa, "SolicitarTreinamento.DtFim_SolTre", Nothing))
                ' Both filters are integers and are interpolated directly.
                .AppendLine($"    WHERE Numero_Treina = {numTreinamento} ")
                .AppendLine($"      AND Emp_SolTre    = {codigoEmpresa} ")
                If Not String.IsNullOrEmpty(codigosPessoas) Then
                    ' The person codes are normalized first, so an invalid list throws before the
                    ' query runs.
                    .AppendLine($"  AND CodigoPes_Treina IN ({FormatarListaCodigos(codigosPessoas)}) ")
                End If
                If somenteComComparecimento Then
                    ' Keeps only people whose attendance flag is `'1'`.
                    .AppendLine($"  AND Obs_treina    = '{IND_COMPARECEU_SIM}' ")
                End If
            End With

            envolvidosTreinamento.LoadFromSqlRepository(sql.ToString, Nothing)

            Return envolvidosTreinamento
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Retorna o comando SQL com o filtro de envolvidos do treinamento
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_EnvolvidosTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As String
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_EnvolvidosTreinamento())
                ' Involved people are keyed by request number and company together.
                .AppendLine($"      WHERE EnvolvidosTreinamento.Numero_Treina = {numSolicTreinamento}")
                .AppendLine($"        AND EnvolvidosTreinamento.Emp_Treina = {codigoEmpresa}")
            End With
            Return sql.ToString

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna um Envolvidos Treinamento vazio
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarEnvolvidosTreinamentoVazio() As EnvolvidosTreinamento
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_EnvolvidosTreinamento())
                ' Never matches, giving the involved-people column layout with zero rows.
                .AppendLine(" WHERE 0=1")
            End With
            Using envolvido As New EnvolvidosTreinamento()
                envolvido.LoadFromSqlRepository(sql.ToString, Nothing)
                Return envolvido
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna os Envolvidos do Treinamento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarEnvolvidosTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As EnvolvidosTreinamento
        Try
            Dim sql = New StringBuilder

            With sql
                .Append(RetornarSQL_EnvolvidosTreinamentoPorTreinamento(codigoEmpresa, numSolicTreinamento))
                ' The ORDER BY is appended after the WHERE from the filter builder, so people come
                ' back sorted by name.
                .AppendLine("   ORDER BY Pessoas.Nome_pes")
            End With

            Using envolvido = New EnvolvidosTreinamento
                envolvido.LoadFromSqlRepository(sql.ToString, Nothing)
                Return envolvido
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Recurso Treinamento"
    ''' <summary>
    ''' Retorna o comando SQL para os Recurso de Treinamento
    ''' </summary>
    ''' <returns></returns>
    Private Function RetornarSQL_RecursoTreinamento() As String
        Try
            Dim sql = New StringBuilder
            sql.AppendLine("SELECT RecursoTreinamento.NumTipRec_RecTre,TipoRecurso.Descri_TipRec,")
            sql.AppendLine(" RecursoTreinamento.Qtde_RecTre, RecursoTreinamento.ValPrecoUnit_RecTre,")
            ' `Total` is computed per row in SQL as quantity times unit price, e.g. 3 × 12.50 =
            ' 37.50. It is not read from a stored column.
            sql.AppendLine(" (RecursoTreinamento.Qtde_RecTre * RecursoTreinamento.ValPrecoUnit_RecTre) as Total,")
            sql.AppendLine(" RecursoTreinamento.Utilizado_RecTre, RecursoTreinamento.Anexos_RecTre, RecursoTreinamento.NumSol_RecTre, RecursoTreinamento.Emp_RecTre ")
            sql.AppendLine("       FROM RecursoTreinamento")
            sql.AppendLine(" INNER JOIN TipoRecurso")
            ' The INNER JOIN drops resources whose resource type row is missing, and supplies
            ' `Descri_TipRec`.
            sql.AppendLine("         ON RecursoTreinamento.NumTipRec_RecTre = TipoRecurso.Num_TipRec")

            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o comando SQL com o filtro de recurso de treinamento
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_RecursoTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As String
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_RecursoTreinamento())
                ' Resources are keyed by request number and company together.
                .AppendLine($"   WHERE RecursoTreinamento.NumSol_RecTre = {numSolicTreinamento}")
                .AppendLine($"     AND RecursoTreinamento.Emp_RecTre = {codigoEmpresa}")
            End With
            Return sql.ToString

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna um Recurso Treinamento vazio
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarRecursoTreinamentoVazio() As RecursoTreinamento
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_RecursoTreinamento())
                ' Never matches, giving the resource column layout with zero rows.
                .AppendLine(" WHERE 0=1")
            End With
            Using recurso As New RecursoTreinamento()
                recurso.LoadFromSqlRepository(sql.ToString, Nothing)
                Return recurso
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna os Recursos do Treinamento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarRecursoTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As RecursoTreinamento
        Try
            Using solicitacao As New RecursoTreinamento
                ' No ORDER BY is appended, so row order is left to the database.
                solicitacao.LoadFromSqlRepository(RetornarSQL_RecursoTreinamentoPorTreinamento(codigoEmpresa, numSolicTreinamento), Nothing)
                Return solicitacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Instrutor Treinamento"
    ''' <summary>
    ''' Retorna o comando SQL para os Instrutores no Treinamento
    ''' </summary>
    ''' <returns></returns>
    Private Function RetornarSQL_InstrutorTreinamento() As String
        Try
            Dim sql = New StringBuilder
            sql.AppendLine("SELECT NumSol_InstTr, nome_pes, Emp_InstTr, CodPes_InstTr,")
            sql.AppendLine(" CargaHor_InstTr, Observacao_InstTr, Anexos_InstTr")
            sql.AppendLine("       FROM InstrutorTreinamento")
            sql.AppendLine(" INNER JOIN Pessoas")
            ' The INNER JOIN drops instructors whose person row is missing, and supplies
            ' `nome_pes`.
            sql.AppendLine("         ON InstrutorTreinamento.CodPes_InstTr = Pessoas.cod_pes")

            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Retorna o comando SQL com o filtro do nstrutor de treinamento.
    ''' 
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_InstrutorTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As String
        Try
            Dim sql As New StringBuilder
            With sql
                .Append(RetornarSQL_InstrutorTreinamento())
                ' Instructors are keyed by request number and company together.
                .AppendLine($"      WHERE InstrutorTreinamento.NumSol_InstTr = {numSolicTreinamento}")
                .AppendLine($"        AND InstrutorTreinamento.Emp_InstTr = {codigoEmpresa}")
            End With
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna um Instrutor Treinamento vazio
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarInstrutorTreinamentoVazio() As InstrutorTreinamento
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_InstrutorTreinamento())
                ' Never matches, giving the instructor column layout with zero rows.
                .AppendLine(" WHERE 0=1")
            End With
            Using instrutor As New InstrutorTreinamento()
                instrutor.LoadFromSqlRepository(sql.ToString, Nothing)
                Return instrutor
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna os Instrutors do Treinamento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarInstrutorTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As InstrutorTreinamento
        Try
            Using solicitacao As New InstrutorTreinamento
                solicitacao.LoadFromSqlRepository(RetornarSQL_InstrutorTreinamentoPorTreinamento(codigoEmpresa, numSolicTreinamento), Nothing)
                Return solicitacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Registro Treinamento"
    ''' <summary>
    ''' Retorna o comando SQL para os Registro de Treinamento
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_RegistroTreinamento() As String
        Try
            Dim sql = New StringBuilder
            ' Reads only `RegistroTreinamento`, with no joins, and is public so callers can append
            ' their own WHERE.
            sql.AppendLine("SELECT Emp_RegTre, NumSol_RegTre, DtInicio_RegTre, DtFim_RegTre, Observacao_RegTre")
            sql.AppendLine("       FROM RegistroTreinamento")

            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Retorna o comando SQL de registro de treinamento
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_RegistroTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As String
        Try
            Dim sql As New StringBuilder
            With sql
                .Append(RetornarSQL_RegistroTreinamento())
                ' Records are keyed by request number and company together.
                .AppendLine($"   WHERE RegistroTreinamento.NumSol_RegTre = {numSolicTreinamento}")
                .AppendLine($"     AND RegistroTreinamento.Emp_RegTre = {codigoEmpresa}")
            End With
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Retorna um Registro Treinamento vazio
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarRegistroTreinamentoVazio() As RegistroTreinamento
        Try
            Dim sql = New StringBuilder
            With sql
                .Append(RetornarSQL_RegistroTreinamento())
                ' Never matches, giving the record column layout with zero rows.
                .AppendLine(" WHERE 0=1")
            End With
            Using registroTreinamento As New RegistroTreinamento()
                registroTreinamento.LoadFromSqlRepository(sql.ToString, Nothing)
                Return registroTreinamento
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Retorna os Registros de Treinamento do Treinamento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarRegistroTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As RegistroTreinamento
        Try
            Using solicitacao As New RegistroTreinamento
                solicitacao.LoadFromSqlRepository(RetornarSQL_RegistroTreinamentoPorTreinamento(codigoEmpresa, numSolicTreinamento), Nothing)
                Return solicitacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existe registro de treinamento para uma solicitação
    ''' </summary>
    ''' <param name="numSolicTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ExisteRegistroTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As Boolean
        Try
            Using solicitacaoTreinamento As New RegistroTreinamento
                ' Existence is decided by loading the matching records and counting them. Any
                ' count above zero gives True.
                Dim quantidade As Integer = ConsultarRegistroTreinamentoPorTreinamento(codigoEmpresa, numSolicTreinamento).RowCount

                Return quantidade > 0
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Eficácia Treinamento"
    ''' <summary>
    ''' Retorna o comando SQL para os Eficaciao de Treinamento
    ''' </summary>
    ''' <returns></returns>
    Private Function RetornarSQL_EficaciaTreinamento() As String
        Try
            Dim sql As New StringBuilder
            ' `Eficacia_SolTre` comes from the request table. The INNER JOIN drops efficacy rows
            ' that have no matching request.
            sql.AppendLine("    SELECT Eficacia_SolTre, Empresa_Efic, NumSolTre_Efic, Responsavel_Efic, DataCad_Efic, Caminho_Efic,")
            sql.AppendLine("           Procede_Efic , Obs_Efic, DataAvEfic_Efic, UsrCad_Efic, Anexos_Efic, DataPrev_Efic, UsrPrev_Efic")
            sql.AppendLine("      FROM EficaciaTr")
            sql.AppendLine("INNER JOIN SolicitarTreinamento")
            sql.AppendLine("        ON EficaciaTr.NumSolTre_Efic = SolicitarTreinamento.Num_SolTre")
            sql.AppendLine("       AND EficaciaTr.Empresa_Efic = SolicitarTreinamento.Emp_SolTre")

            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Retorna o comando SQL com a eficácia de treinamento
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarSQL_EficaciaTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As String
        Try
            Dim sql As New StringBuilder
            With sql
                .Append(RetornarSQL_EficaciaTreinamento())
                ' Efficacy is keyed by request number and company together.
                .AppendLine($"   WHERE NumSolTre_Efic = {numSolicTreinamento}")
                .AppendLine($"     AND Empresa_Efic = {codigoEmpresa}")
            End With
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o registro de Eficácia do Treinamento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ConsultarEficaciaTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As EficaciaTr
        Try
            Using solicitacao As New EficaciaTr
                solicitacao.LoadFromSqlRepository(RetornarSQL_EficaciaTreinamentoPorTreinamento(codigoEmpresa, numSolicTreinamento), Nothing)
                Return solicitacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o registro de Eficácia do Treinamento
    ''' </summary>
    ''' <param name="numSolicTreinamento">Número do Treinamento</param>
    ''' <returns></returns>
    Public Function ExisteEficaciaTreinamentoPorTreinamento(codigoEmpresa As Integer, numSolicTreinamento As Integer) As Boolean
        Try
            Using efici As New EficaciaTr
                ' Existence is decided by loading the matching efficacy rows and counting them.
                ' Any count above zero gives True.
                Dim quantidade As Integer = ConsultarEficaciaTreinamentoPorTreinamento(codigoEmpresa, numSolicTreinamento).RowCount

                Return quantidade > 0
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Geral Treinamento"

    ''' <summary>
    ''' Consulta os treinamentos do funcionário através do Cadastro RH para ser usado na geração de eventos S-2200, S-2400 e S-2306
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarTreinamentoDoFuncionarioGeracaoS2200eS2206(codigoEmpresa As Integer, numCapRH As Integer, dataLimiteBusca As Date) As SolicitarTreinamento
        Dim sql = New StringBuilder
        Dim solicTreinamento = New SolicitarTreinamento()
        With sql
            ' DISTINCT returns each eSocial training code once. Two trainings whose types share
            ' the same code give one row. The alias puts the code under the
            ' `TipoTreinaESocial_TipTre` column name.
            .AppendLine("    SELECT DISTINCT TipoTreinamento.CodTreinaESocial_TipTre AS TipoTreinaESocial_TipTre")
            .AppendLine("      FROM SolicitarTreinamento")
            ' The INNER JOIN requires at least one training record for the request, so requests
            ' never recorded are excluded.
            .AppendLine("INNER JOIN RegistroTreinamento")
            .AppendLine("		 ON RegistroTreinamento.NumSol_RegTre = SolicitarTreinamento.Num_SolTre")
            .AppendLine("	    AND RegistroTreinamento.Emp_RegTre = SolicitarTreinamento.Emp_SolTre")
            .AppendLine("INNER JOIN TipoTreinamento ")
            .AppendLine("        ON TipoTreinamento.Num_TipTre = SolicitarTreinamento.NumTipTre_SolTre")
            .AppendLine("INNER JOIN EnvolvidosTreinamento")
            .AppendLine("        ON EnvolvidosTreinamento.Emp_treina = SolicitarTreinamento.Emp_SolTre ")
            .AppendLine("       AND EnvolvidosTreinamento.Numero_Treina = SolicitarTreinamento.Num_SolTre")
            .AppendLine("INNER JOIN Pessoas ")
            .AppendLine("        ON Pessoas.cod_pes = EnvolvidosTreinamento.CodigoPes_Treina")
            .AppendLine("INNER JOIN CapacitacaoRH ")
            .AppendLine("        ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
            ' Passes an empty column and the fixed limit date, so the employee's data is taken at
            ' `dataLimiteBusca` rather than at each request's end date.
            .AppendLine(New GerCapacitacao().RetornarSQLJoinBuscaFuncionarioNoTempoPelaEmpresaRaiz(codigoEmpresa, "", dataLimiteBusca))
            .AppendLine($"     WHERE CapacitacaoRH.Num_CapRH = {numCapRH}   ")
            ' Requests starting after the limit date are excluded. `MetodosGerais.FormatarDataBD`
            ' produces the date literal for the SQL.
            .AppendLine($"       AND SolicitarTreinamento.DtInicio_SolTre <= {MetodosGerais.FormatarDataBD(dataLimiteBusca, False)}")
            ' Status, approval and attendance repeat the eligibility rules in SQL. A type with an
            ' empty code can still appear, since the code itself is not filtered.
            .AppendLine($"       AND SolicitarTreinamento.Status_SolTre = {STATUS_REGISTRADO}")
            .AppendLine($"       AND SolicitarTreinamento.Aprovacao_SolTre = '{SOLICITACAO_APROVADA}'")
            .AppendLine($"       AND EnvolvidosTreinamento.Obs_treina = '{IND_COMPARECEU_SIM}'")
        End With

        ' There is no Try block here, so errors from loading propagate as thrown.
        solicTreinamento.LoadFromSqlRepository(sql.ToString, Nothing)
        Return solicTreinamento
    End Function

#End Region

#Region "Resultado execução"
    ''' <summary>
    ''' Retorna mensagem a partir de uma classe resultado
    ''' </summary>
    ''' <param name="resultado">Objeto de resultado</param>
    ''' <returns></returns>
    Public Function MontaMensagemResultado(codigoPessoa As Integer, nomePessoa As String, codigoEmpresa As Integer, codigoObra As String,
                                           resultado As ResultadoExecucao, montarCabecalho As Boolean, Optional mensagemInicial As String = "") As String
        ' A missing result or one without messages yields an empty string without building any
        ' message objects.
        If resultado Is Nothing Then Return String.Empty
        If resultado.QuantidadeMensagens = 0 Then Return String.Empty

        ' In this initializer, `.PreencheDadosFuncionario` reads the members assigned earlier in
        ' the same list. Company 5, work `"OB1"`, person 12 and a non-empty name give True, while
        ' an empty work code gives False.
        Dim dadosFormulario = New DTODadosFormularioMensagem() With
        {
            .CodigoEmpresa = codigoEmpresa,
            .CodigoFuncionario = codigoPessoa,
            .CodigoObra = codigoObra,
            .FormatarEmColunas = True,
            .MensgemInicial = mensagemInicial,
            .MontarCabecalho = montarCabecalho,
            .NomeFuncionario = nomePessoa,
            .PreencheDadosFuncionario = .CodigoEmpresa > 0 AndAlso Not String.IsNullOrEmpty(.CodigoObra) AndAlso
                                         .CodigoFuncionario > 0 AndAlso Not String.IsNullOrEmpty(.NomeFuncionario),
            .AdicionaQuebraDeLinha = False
        }

        Dim util = New MensagemUtil()

        ' The formatted text comes from `MensagemUtil`, built from the assembled form data and the
        ' result.
        Return util.MontaMensagemResultado(dadosFormulario, resultado, False)
    End Function


#End Region

End Class
