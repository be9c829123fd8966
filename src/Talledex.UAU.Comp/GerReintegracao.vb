' Manages employee reintegrations after a rescission: it validates, saves and deletes
' reintegration records and keeps the related rescission and rescission provento/desconto rows in
' step. GravarReintegracao and ExcluirReintegracao first run a validation chain. For saving, that
' chain checks the user, permission, required fields, business rules and type rules; for deletion,
' it checks for processing after the rescission. On success they run a fixed sequence of writes
' inside the thread's transaction: for inclusion the new sequence number, the insert, the estorno
' codes, the employee update and the rescission link; for deletion the reverse. The query methods
' build repository queries whose joins come from the nested ReintegracaoJoins class. Their results
' show whether a payroll month falls in an absence period closed by a reintegration, and whether
' every reintegration has a confirmed S-2298 event.
Imports System.ComponentModel
Imports System.Linq
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Uau.Infra.Enumeradores
Imports Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial
Imports Talledex.UAU.DAL
Imports Uau.Infra

''' <summary>
''' Exposed to COM through ComClass; holds no state apart from the dispose flag, so each method
''' creates its own repositories and helper managers.
''' </summary>
<ComClass()>
Public Class GerReintegracao
    Implements IDisposable

    ''' <summary>
    ''' Maps a column name to the name of the enum that describes its values. Only
    ''' "LeiAnistia_Reint" is recognised, by an ordinal case-sensitive comparison, and any other
    ''' name yields an empty string. Declared without a return type, so the result is typed Object.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(nomeColuna As String)
        If nomeColuna.Equals("LeiAnistia_Reint") Then
            Return "ELeiAnistia"
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Law codes stored in LeiAnistia_Reint for amnesty reintegrations.
    ''' MontaSqlESocialLeiAnoAnistia turns the Description text into the digits sent as
    ''' nrLeiAnistia, so editing a description changes the emitted value.
    ''' </summary>
    Public Enum ELeiAnistia
        <Description("LEI 6.683/1979")>
        LEI66831979 = 1
        <Description("LEI 8.632/1993")>
        LEI86321993 = 2
        <Description("LEI 8.878/1994")>
        LEI88781994 = 3
        <Description("LEI 10.559/2002")>
        LEI105592002 = 4
        <Description("LEI 10.790/2003")>
        LEI107902003 = 5
        <Description("LEI 11.282/2006")>
        LEI112822006 = 6
    End Enum

#Region "Métodos Privados"

#Region "Função Geral"

    ''' <summary>
    ''' Returns the next sequence number for the employee: MAX(NumReint_Reint) over that employee's
    ''' reintegrations plus one, or 1 when there are none. Example: existing numbers 1 and 3 give 4.
    ''' GravarReintegracao calls it inside the inclusion transaction, just before the insert.
    ''' </summary>
    Private Function GerarProximoNumeroReintegracao(ByVal NumeroCapRh As Integer)
        Dim Reintegracao As New Repositorio.Reintegracao()
        Dim NumeroRetorno As Integer = 0

        Try
            With Reintegracao
                .Aggregate.NumReint_Reint.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.NumReint_Reint.Alias = "UltimaSequencia"
                .Where.NumCapRH_Reint.Value = NumeroCapRh
                .Query.Load()
                ' The aggregate is read back by its alias; a DBNull value means the employee has
                ' no reintegration yet, hence the start at 1.
                If TypeOf .GetColumn("UltimaSequencia") Is DBNull Then
                    NumeroRetorno = 1
                Else
                    NumeroRetorno = Integer.Parse(CStr(.GetColumn("UltimaSequencia"))) + 1
                End If
            End With

            Return NumeroRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the rescission identified by employee and rescission number and returns the repository
    ''' holding the result.
    ''' </summary>
    Private Function ConsultarRescisao(ByVal NumeroCapRh As Integer, ByVal NumeroRescisao As Integer) As Repositorio.Rescisao
        Try
            Using Rescisao As New Repositorio.Rescisao()
                With Rescisao
                    .Where.NumCapRH_Res.Operator = DAL.WhereParameter.Operand.Equal
                    .Where.NumCapRH_Res.Value = NumeroCapRh
                    .Where.Num_Res.Operator = DAL.WhereParameter.Operand.Equal
                    .Where.Num_Res.Value = NumeroRescisao
                    .Query.Load()
                    Return Rescisao
                End With
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the latest rescission date among the employee's non-complementary rescissions
    ''' (Complementar_Res = 0). With no such rescission it returns Nothing, which for Date is the
    ''' default value 01/01/0001. The date comparisons in ValidarRegrasNegocio and
    ''' ValidarTipoReintegracao then see every date as on or after it.
    ''' </summary>
    Private Function ObterDataDemissaoFuncionario(NumeroCapRH As Integer) As Date
        Try
            Using rescisao As New Repositorio.Rescisao()
                With rescisao
                    .Aggregate.DataRescisao_Res.Function = AggregateParameter.Func.Max
                    .Aggregate.DataRescisao_Res.Alias = "DataRescisao"
                    .Where.NumCapRH_Res.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_Res.Value = NumeroCapRH
                    .Where.Complementar_Res.Operator = WhereParameter.Operand.Equal
                    .Where.Complementar_Res.Value = 0
                    .Query.Load()
                    ' Both tests are needed, because an aggregate query can return one row whose
                    ' MAX is NULL.
                    If .RowCount > 0 AndAlso Not .IsColumnNull("DataRescisao") Then
                        Return CDate(.GetColumn("DataRescisao"))
                    Else
                        Return Nothing
                    End If
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Links or unlinks the employee's rescissions to a reintegration with a direct UPDATE; other
    ''' operation types do nothing. Inclusion sets NumReintegracao_Res to the new number on every
    ''' rescission of the employee that is still unlinked. Exclusion sets it back to NULL only on
    ''' rows holding this reintegration number.
    ''' </summary>
    Private Sub AtualizarRescisao(ByVal NumeroCapRh As Integer, ByVal NumeroReintegracao As Integer, ByVal TipoOperReintegracao As EnumPermissaoUAU)
        Dim sqlUpdate As New System.Text.StringBuilder()
        ' These defaults describe the exclusion case; the inclusion branch below replaces both.
        Dim strValor As String = "NULL"
        Dim WhereRescisao As String = String.Format("NumReintegracao_Res = {0}", NumeroReintegracao)

        Try
            If (TipoOperReintegracao = EnumPermissaoUAU.Inclusao Or TipoOperReintegracao = EnumPermissaoUAU.Exclusao) Then
                'Verifica o tipo de operação que está sendo feito
                If (TipoOperReintegracao = EnumPermissaoUAU.Inclusao) Then
                    strValor = NumeroReintegracao.ToString()
                    WhereRescisao = "NumReintegracao_Res IS NULL"
                End If

                ' Example for inclusion of number 2 for employee 15: UPDATE Rescisao SET
                ' NumReintegracao_Res = 2 WHERE NumCapRH_Res = 15 AND NumReintegracao_Res IS NULL.
                ' Exclusion gives SET ... = NULL with AND NumReintegracao_Res = 2.
                sqlUpdate.Append(String.Format("UPDATE Rescisao SET NumReintegracao_Res = {0}", strValor))
                sqlUpdate.Append(String.Format(" WHERE NumCapRH_Res = {0}", NumeroCapRh))
                sqlUpdate.Append(String.Format("   AND {0}", WhereRescisao))

                Using Rescisao As New Repositorio.Rescisao()
                    With Rescisao
                        .ExecuteSql(sqlUpdate.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    End With
                End Using
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Método que realiza a atualização dos estornos de proventos/descontos do funcionário que possuem rescisões canceladas ou com foi alterada via reintegração.
    ''' Inserindo um novo CAP de estorno que será referente ao cancelamento da rescisão. Ou existe o caso de atualizar para REMOVER o CAP de estorno nos programas de cancelar rescisão
    ''' </summary>
    ''' <param name="NumeroCapRh"></param>
    ''' <remarks></remarks>
    Private Sub AtualizarProvDescRescisao(ByVal NumeroCapRh As Integer, ByVal TipoOperReintegracao As EnumPermissaoUAU)
        ' Both branches share the WHERE appended afterwards, which limits the update to
        ' rescissions whose NumReintegracao_Res is NULL, so call order matters. On inclusion this
        ' runs before AtualizarRescisao links the rescissions. On exclusion it runs after
        ' AtualizarRescisao has unlinked them.
        Dim sql As New System.Text.StringBuilder()

        Try

            ' For each row the estorno code is the employee-specific CapEstorno_PDFunc when
            ' ProvDescFunc has one for that code and company, otherwise the company default
            ' CapEstorno_PDEmp. The company comes from the joined CapacitacaoRH row.
            If TipoOperReintegracao = EnumPermissaoUAU.Inclusao Then
                sql.AppendLine("    UPDATE ProvDescRescisao")
                ' ISNULL prefers the employee value (alias Func); when ProvDescEmp has no row for
                ' the code, the subquery yields NULL.
                sql.AppendLine("       SET CapEstorno_PdRes = (SELECT ISNULL(Tab.Func, Tab.CapEstorno_PDEmp) AS CodProvDesc")
                sql.AppendLine("                                FROM(")
                sql.AppendLine("                                      SELECT ProvDescEmp.CapEstorno_PDEmp")
                sql.AppendLine("                                           ,(SELECT provdescfunc.CapEstorno_PDFunc")
                sql.AppendLine("                                               FROM provdescfunc")
                sql.AppendLine("                                              WHERE CodProvDesc_PDFunc = ProvDescRescisao.CodProvDesc_PdRes")
                sql.AppendLine("                                                AND CodEmp_PDFunc      = CapacitacaoRH.Empresa_CapRH")
                sql.AppendLine("                                                AND NumCapRH_PDFunc    = ProvDescRescisao.NumCapRH_PdRes")
                sql.AppendLine("                                            )AS Func")
                sql.AppendLine("                                        FROM ProvDescEmp")
                sql.AppendLine("                                       WHERE CodProvDesc_PDEmp = ProvDescRescisao.CodProvDesc_PdRes")
                sql.AppendLine("                                         AND CodEmp_PDEmp      = CapacitacaoRH.Empresa_CapRH")
                sql.AppendLine("                                      )AS Tab")
                sql.AppendLine("                              )")
                sql.AppendLine(" FROM ProvDescRescisao")
                sql.AppendLine("INNER JOIN CapacitacaoRH")
                sql.AppendLine("        ON ProvDescRescisao.NumCapRH_PdRes = CapacitacaoRH.Num_CapRH")
            ElseIf TipoOperReintegracao = EnumPermissaoUAU.Exclusao Then
                ' Exclusion needs no join: the estorno code is simply cleared on the same
                ' rescission rows.
                sql.AppendLine("    UPDATE ProvDescRescisao")
                sql.AppendLine("       SET CapEstorno_PdRes = NULL")
            End If

            ' Shared filter for both branches: this employee, and only rescissions not yet linked
            ' to any reintegration.
            sql.AppendLine(String.Format("    WHERE ProvDescRescisao.NumCapRH_PdRes = {0}", NumeroCapRh))
            sql.AppendLine("       AND ProvDescRescisao.NumRes_PdRes IN (SELECT RESCISAO.Num_Res")
            sql.AppendLine("                                               FROM RESCISAO ")
            sql.AppendLine("                                              WHERE RESCISAO.NumReintegracao_Res IS NULL")
            sql.AppendLine("                                                AND RESCISAO.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes)")

            'Realiza a atualização dos estornos de rescisão de funcionários que foram cancelados, pois os estornos devem ser reembolsados 
            'ou seja, os estornos retirados para efetuar o pagamento de descontos que estavam efetuados e os proventos que o estorno está 
            'reembolsando, pois se não tem mais rescisão, ela foi cancelada, então os estornos vão ser retornados para o reembolso ocorrer
            Using provDescResc As New Repositorio.ProvDescRescisao
                provDescResc.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns True only when the date lies inside an absence period closed by a reintegration
    ''' (rescission date &lt;= DataReferencia &lt;= return date) and no Calculo row exists for that
    ''' month. Example: rescission 2023-03-15, return 2023-06-10 and DataReferencia 2023-05-20 give
    ''' True, unless a calculation exists for 2023-05-01.
    ''' </summary>
    Public Function ValidaPeriodoAusenciaReintegracaoPorData(ByVal NumeroCapRH As Integer, ByVal DataReferencia As Date) As Boolean
        Try
            Dim Calculo As New Repositorio.Calculo()

            If ConsultarPeriodoAusenteAteReintegracao(NumeroCapRH, DataReferencia).RowCount > 0 Then
                With Calculo
                    .Where.NumCapRH_Cal.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_Cal.Value = NumeroCapRH
                    .Where.DataFolha_Cal.Operator = WhereParameter.Operand.Equal
                    ' Calculations are keyed by the first day of the payroll month.
                    .Where.DataFolha_Cal.Value = New Date(Year(DataReferencia), Month(DataReferencia), 1)
                    .Query.Load()
                End With

                Return Calculo.RowCount = 0
            End If

            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks whether MesAnoReferencia lies in one of the employee's absence periods, counted in
    ''' whole months. A period runs from the first of the rescission month up to, but not including,
    ''' the first of the return month. With blnExecutaCalculo and a match, the result becomes
    ''' whether no Calculo exists for that month; otherwise it is the match itself.
    ''' </summary>
    Public Function ValidaPeriodoAusenciaReintegracaoPorMes(ByVal NumeroCapRH As Integer, ByVal MesAnoReferencia As Date, ByVal blnExecutaCalculo As Boolean) As Boolean
        Dim Existe As Boolean = False

        Try
            Dim Calculo As New Repositorio.Calculo()
            ' Called without a date, so every reintegration of the employee is loaded with its
            ' rescission and return dates.
            Dim Reintegracao As Repositorio.Reintegracao = ConsultarPeriodoAusenteAteReintegracao(NumeroCapRH)
            Dim PeriodoInicio, PeriodoFim As Date

            'Verifica se o funcionário já sofreu reintegração
            If Reintegracao.RowCount > 0 Then
                'Verifica se existe período ausente para reintegração
                While Not Reintegracao.DefaultView.EOF
                    PeriodoInicio = CDate(Reintegracao.DefaultView.Fields("InicioPeriodo").Value)
                    PeriodoFim = CDate(Reintegracao.DefaultView.Fields("FimPeriodo").Value)

                    ' Example: rescission 2023-03-15 and return 2023-06-10 become 2023-03-01 and
                    ' 2023-06-01, covering March to May. The comparison below is exact, so
                    ' 2023-06-01, or a mid-month date such as 2023-06-15, does not match.
                    PeriodoInicio = New Date(PeriodoInicio.Year, PeriodoInicio.Month, 1)
                    PeriodoFim = New Date(PeriodoFim.Year, PeriodoFim.Month, 1)

                    If MesAnoReferencia >= PeriodoInicio And MesAnoReferencia < PeriodoFim Then
                        Existe = True
                        ' The first matching period ends the scan; later rows are not examined.
                        Exit While
                    Else
                        Reintegracao.DefaultView.MoveNext()
                    End If
                End While

                'Verifica se deve executar os cálculos para Inclusão/alteração/exclusão de eventos que geram cálculo
                If blnExecutaCalculo Then
                    'Verifica se o mês de referencia do cálculo pertence há algum período de ausencia por reintegração
                    If Existe Then
                        'Verifica se existe calculos na agenda de processamento
                        With Calculo
                            .Where.NumCapRH_Cal.Operator = WhereParameter.Operand.Equal
                            .Where.NumCapRH_Cal.Value = NumeroCapRH
                            .Where.DataFolha_Cal.Operator = WhereParameter.Operand.Equal
                            .Where.DataFolha_Cal.Value = New Date(Year(MesAnoReferencia), Month(MesAnoReferencia), 1)
                            .Query.Load()
                            ' A month that already has a calculation yields False, even though it
                            ' lies in the absence period.
                            Return (.RowCount = 0)
                        End With
                    End If
                End If
            End If

            Return Existe

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Monta o campo chave de processamento do S-2298 de reintegração
    ''' </summary>
    ''' <param name="matricula"></param>
    ''' <param name="numReint"></param>
    ''' <returns></returns>
    Private Function RetornarChaveEventoS2298(matricula As String, numReint As String) As String
        ' Example: matrícula "123" and reintegration "2" give "123|2".
        Return $"{matricula}|{numReint}"
    End Function

#Region "Consultas/Gravar/Excluir"

    ''' <summary>
    ''' Loads one reintegration with its linked rescission, employee, person name, eSocial process,
    ''' estorno CAP and eSocial reintegration-type description. CapacitacaoRH is joined before
    ''' Pessoas because the Pessoas join refers to it. With EnviaESocial the result also carries
    ''' nrLeiAnistia.
    ''' </summary>
    Public Function ConsultarReintegracao(ByVal NumeroCapRh As Integer, ByVal NumeroReintegracao As Integer, Optional EnviaESocial As Boolean = False) As Repositorio.Reintegracao
        Dim Reintegracao As New Repositorio.Reintegracao()
        Dim sqlCampos As New System.Text.StringBuilder()
        Try
            'Reintegração x ReintegracaoJoins
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_Rescisao, JoinParameter.enumJoinType.LeftJoin)
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_CapacitacaoRH, JoinParameter.enumJoinType.LeftJoin)
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_CapacitacaoRH_E_Pessoas, JoinParameter.enumJoinType.LeftJoin)
            ' ProcessoESocial and CAP are full joins; the WHERE on the reintegration keys below
            ' still limits the result to this reintegration.
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_ProcessoESocial, JoinParameter.enumJoinType.FullJoin)
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_CAP, JoinParameter.enumJoinType.FullJoin)
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_TabCodigoESocial, JoinParameter.enumJoinType.LeftJoin)

            With Reintegracao
                'Campos referentes a classe Reintegração
                sqlCampos.AppendLine("Reintegracao.*, ")
                'Campo referente a classe Rescisao
                sqlCampos.AppendLine("Rescisao.*, ")
                'Campos referentes a classe CapacitacaoRH
                sqlCampos.AppendLine("Empresa_CapRH, Obra_CapRH, CodPes_CapRH, CodSitF_CapRH, ")
                'Campo referente a classe Pessoas
                sqlCampos.AppendLine("nome_pes, ")
                'Campo referente a classe ProcessoESocial
                sqlCampos.AppendLine("NumProc_proce,")
                'Campo referente a classe CAP
                sqlCampos.AppendLine("Codigo_cger, Desc_cger, Descricao_tces")

                ' MontaSqlESocialLeiAnoAnistia starts with its own comma, since the field list
                ' above ends without one.
                If EnviaESocial Then
                    sqlCampos.AppendLine(MontaSqlESocialLeiAnoAnistia())
                End If

                ' ValidarExclusaoReintegracao reads DataRescisao_Res from this field list through
                ' Rescisao.*.
                .Query.AddResultExpression(sqlCampos.ToString())

                .Where.NumCapRH_Reint.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumCapRH_Reint.Value = NumeroCapRh
                .Where.NumReint_Reint.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumReint_Reint.Value = NumeroReintegracao
                .Query.Load()
            End With

            Return Reintegracao

        Catch ex As Exception
            Throw
        End Try
    End Function

    'Mapeamento de codigo de leis para anistia
    Private Function MontaSqlESocialLeiAnoAnistia() As String
        ' Builds a CASE expression that turns LeiAnistia_Reint into the law number and year as
        ' digits, aliased nrLeiAnistia. Each WHEN uses the enum's integer value, which GetHashCode
        ' returns for an Integer-based enum. Each THEN uses the formatted description; for
        ' example, 1 maps to '66831979'. NULL or values outside the enum give NULL.
        Dim sql As New System.Text.StringBuilder
        sql.AppendLine(",CASE LeiAnistia_Reint")

        With sql
            .AppendLine($"     WHEN {ELeiAnistia.LEI66831979.GetHashCode()}")
            .AppendLine($"     THEN '{FormataDescricaoESocialLeiAnoAnistia(MetodosGerais.GetEnumDescription(ELeiAnistia.LEI66831979, False))}'")
            .AppendLine($"     WHEN {ELeiAnistia.LEI86321993.GetHashCode()}")
            .AppendLine($"     THEN '{FormataDescricaoESocialLeiAnoAnistia(MetodosGerais.GetEnumDescription(ELeiAnistia.LEI86321993, False))}'")
            .AppendLine($"     WHEN {ELeiAnistia.LEI88781994.GetHashCode()}")
            .AppendLine($"     THEN '{FormataDescricaoESocialLeiAnoAnistia(MetodosGerais.GetEnumDescription(ELeiAnistia.LEI88781994, False))}'")
            .AppendLine($"     WHEN {ELeiAnistia.LEI105592002.GetHashCode()}")
            .AppendLine($"     THEN '{FormataDescricaoESocialLeiAnoAnistia(MetodosGerais.GetEnumDescription(ELeiAnistia.LEI105592002, False))}'")
            .AppendLine($"     WHEN {ELeiAnistia.LEI107902003.GetHashCode()}")
            .AppendLine($"     THEN '{FormataDescricaoESocialLeiAnoAnistia(MetodosGerais.GetEnumDescription(ELeiAnistia.LEI107902003, False))}'")
            .AppendLine($"     WHEN {ELeiAnistia.LEI112822006.GetHashCode()}")
            .AppendLine($"     THEN '{FormataDescricaoESocialLeiAnoAnistia(MetodosGerais.GetEnumDescription(ELeiAnistia.LEI112822006, False))}'")

            .AppendLine("     ELSE NULL")
            .AppendLine(" END AS nrLeiAnistia")
        End With

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Strips the word LEI, dots and slashes, then trims: "LEI 10.559/2002" becomes "105592002".
    ''' Replace is case-sensitive, so only uppercase LEI is removed.
    ''' </summary>
    Private Function FormataDescricaoESocialLeiAnoAnistia(descricao As String) As String
        Return descricao.Replace("LEI", "").Replace(".", "").Replace("/", "").Trim()
    End Function

    ''' <summary>
    ''' Loads all reintegrations of an employee with employee, person and eSocial process data,
    ''' without rescission or CAP joins. The number arrives as a string. Nothing or empty filters on
    ''' NumCapRH_Reint = 0; otherwise the Like operand is applied to the text exactly as passed.
    ''' </summary>
    Public Function ConsultarReintegracaoPorNumeroCapRH(ByVal NumeroCapRH As String) As Repositorio.Reintegracao
        Dim Reintegracao As New Repositorio.Reintegracao()
        Dim sqlCampos As New System.Text.StringBuilder()
        Try
            'Reintegração x ReintegracaoJoins
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_CapacitacaoRH, JoinParameter.enumJoinType.LeftJoin)
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_CapacitacaoRH_E_Pessoas, JoinParameter.enumJoinType.LeftJoin)
            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_ProcessoESocial, JoinParameter.enumJoinType.FullJoin)

            With Reintegracao
                'Campos referentes a classe Reintegração
                sqlCampos.Append("Reintegracao.*, ")
                'Campos referentes a classe CapacitacaoRH
                sqlCampos.Append("Empresa_CapRH, Obra_CapRH, CodPes_CapRH, CodSitF_CapRH, ")
                'Campo referente a classe Pessoas
                sqlCampos.Append("nome_pes, ")
                'Campo referente a classe ProcessoESocial
                sqlCampos.Append("NumProc_proce ")
                .Query.AddResultExpression(sqlCampos.ToString())

                If String.IsNullOrEmpty(NumeroCapRH) Then
                    .Where.NumCapRH_Reint.Operator = DAL.WhereParameter.Operand.Equal
                    .Where.NumCapRH_Reint.Value = 0
                Else
                    .Where.NumCapRH_Reint.Operator = DAL.WhereParameter.Operand.Like
                    .Where.NumCapRH_Reint.Value = NumeroCapRH
                End If

                .Query.Load()
            End With

            Return Reintegracao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per reintegration of the employee, with InicioPeriodo (the linked rescission
    ''' date) and FimPeriodo (the return date): the absence period that the reintegration closes.
    ''' With a DataReferencia, only periods containing it are kept, both ends inclusive. The default
    ''' Date value means no date filter.
    ''' </summary>
    Public Function ConsultarPeriodoAusenteAteReintegracao(ByVal NumeroCapRH As Integer, Optional ByVal DataReferencia As Date = Nothing) As Repositorio.Reintegracao
        Try
            Dim Reintegracao As New Repositorio.Reintegracao()
            ' Used only for its column names and to create a where condition on the Rescisao table
            ' for the joined query.
            Dim Rescisao As New Repositorio.Rescisao()
            Dim Where As DAL.WhereParameter

            ReintegracaoJoins.Join(Reintegracao, ReintegracaoJoins.JoinBetween.Reintegracao_E_Rescisao, JoinParameter.enumJoinType.LeftJoin)

            With Reintegracao
                .Query.AddResultColumn(Rescisao.ColumnNames.DataRescisao_Res, "InicioPeriodo")
                .Query.AddResultColumn(Reintegracao.ColumnNames.DataRetorno_Reint, "FimPeriodo")

                .Where.NumCapRH_Reint.Value = NumeroCapRH
                If DataReferencia <> Nothing Then
                    ' TearOff creates a standalone condition on the rescission column. It is then
                    ' attached to the reintegration query, whose own Where has no rescission
                    ' fields.
                    Where = Rescisao.Where.TearOff.DataRescisao_Res
                    With Where
                        .Operator = WhereParameter.Operand.LessThanOrEqual
                        .Value = DataReferencia
                    End With
                    .Query.AddWhereParemeter(Where)
                    .Where.DataRetorno_Reint.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataRetorno_Reint.Value = DataReferencia
                End If
                .Query.Load()
            End With

            Return Reintegracao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads a reintegration by its composite key (employee, sequence) and returns its info object,
    ''' or Nothing when no row exists. ExcluirReintegracao relies on that Nothing to report a
    ''' missing record.
    ''' </summary>
    Public Function BuscaInfoReintegracao(ByVal NumeroCapacitacao As Integer, ByVal NumeroReintegracao As Integer) As Repositorio.ReintegracaoInfo
        Try
            Using Reintegracao As New Repositorio.Reintegracao()
                Reintegracao.LoadByPrimaryKey(NumeroCapacitacao, NumeroReintegracao)

                If Reintegracao.RowCount > 0 Then
                    Return Reintegracao.GetInfoData()
                End If
            End Using

            Return Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' NumReint_Reint = 0 means inclusion; any other value means alteration. The validation chain
    ''' runs first and its result is returned in both cases; writes happen only on success.
    ''' Inclusion runs its writes in the thread's transaction and, through ByRef, hands the
    ''' generated sequence number back in InfoReintegracao.
    ''' </summary>
    Public Function GravarReintegracao(ByRef InfoReintegracao As Repositorio.ReintegracaoInfo) As ResultadoExecucao
        Dim TipoOperacao As EnumPermissaoUAU = EnumPermissaoUAU.Alteracao
        Dim GerCapacitacao As New GerCapacitacao
        Dim Resultado As ResultadoExecucao
        Dim tMgr As Talledex.UAU.DAL.TransactionMgr

        tMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr

        Try
            'Verifica se a operação será de inclusão
            TipoOperacao = IIf(InfoReintegracao.NumReint_Reint = 0, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao)

            'Valida a gravação da reintegração
            Resultado = ValidarGravacaoReintegracao(InfoReintegracao, TipoOperacao)

            If (Resultado.Sucesso) Then
                If TipoOperacao = EnumPermissaoUAU.Inclusao Then
                    'Inicia a transação
                    tMgr.BeginTransaction()

                    ' Order matters. The number must exist before the insert and before
                    ' AtualizarRescisao copies it into the rescissions. AtualizarProvDescRescisao
                    ' must run while those rescissions are still unlinked, because it only touches
                    ' rescissions with NumReintegracao_Res NULL.
                    With InfoReintegracao
                        'Insere a reintegração
                        InfoReintegracao.NumReint_Reint = GerarProximoNumeroReintegracao(.NumCapRH_Reint)
                        InserirReintegracao(InfoReintegracao)

                        'Atualiza o provdesc/descrescisao
                        AtualizarProvDescRescisao(.NumCapRH_Reint, EnumPermissaoUAU.Inclusao)

                        'Atualiza o funcionario
                        GerCapacitacao.AtualizarFuncionarioSobreRescisaoReintegracao(.NumCapRH_Reint, Enumeradores.AcaoRegistro.Inserir, Nothing)

                        'Atualiza o número da reintegração na rescisão
                        AtualizarRescisao(.NumCapRH_Reint, .NumReint_Reint, EnumPermissaoUAU.Inclusao)
                    End With

                    tMgr.CommitTransaction()

                Else
                    ' Alteration runs outside BeginTransaction and leaves rescissions, estorno
                    ' codes and the employee record untouched.
                    AlterarReintegracao(InfoReintegracao)
                End If
            End If

            Return Resultado

        Catch ex As Exception
            'Cancela a transação
            tMgr.RollbackTransaction()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the reintegration named by the key fields of InfoReintegracao. The record is
    ''' reloaded first, so every other field, UsrAlt_Reint included, is the stored value from then
    ''' on. After ValidarExclusaoReintegracao passes, the dependent updates and the delete run in
    ''' one transaction; the returned result carries the validation messages.
    ''' </summary>
    Public Function ExcluirReintegracao(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo) As ResultadoExecucao
        Dim GerCapacitacao As New GerCapacitacao
        Dim ReturnExclusao As ResultadoExecucao
        Dim tMgr As Talledex.UAU.DAL.TransactionMgr

        tMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr

        Try
            'Busca as informações de reintegração para excluir
            InfoReintegracao = BuscaInfoReintegracao(InfoReintegracao.NumCapRH_Reint, InfoReintegracao.NumReint_Reint)

            ' Nothing means no record exists for that key; this is reported without opening a
            ' transaction.
            If InfoReintegracao Is Nothing Then
                ReturnExclusao = New ResultadoExecucao() With {.Sucesso = False}
                ReturnExclusao.AddMensagem("A reintegração informada não foi encontrada. Verifique.")
                Return ReturnExclusao
            End If

            'Valida a exclusão
            ReturnExclusao = ValidarExclusaoReintegracao(InfoReintegracao)

            If ReturnExclusao.Sucesso Then
                'Inicia a transação
                tMgr.BeginTransaction()

                ' Reverse of inclusion. The employee update receives the full record before it is
                ' deleted. AtualizarRescisao unlinks the rescissions so that
                ' AtualizarProvDescRescisao, which reaches only unlinked rescissions, can clear
                ' their estorno codes. The private two-argument overload then deletes the row
                ' last.
                With InfoReintegracao
                    'Atualiza o indicador de reintegração na classe de funcionário
                    GerCapacitacao.AtualizarFuncionarioSobreRescisaoReintegracao(.NumCapRH_Reint, Enumeradores.AcaoRegistro.Excluir, InfoReintegracao)

                    'Remove o número da reintegração na rescisão
                    AtualizarRescisao(.NumCapRH_Reint, .NumReint_Reint, EnumPermissaoUAU.Exclusao)

                    'Remove o estorno das rescisões
                    AtualizarProvDescRescisao(.NumCapRH_Reint, EnumPermissaoUAU.Exclusao)

                    'Inicia a exclusão da reintegração
                    ExcluirReintegracao(.NumCapRH_Reint, .NumReint_Reint)
                End With

                'Confirma a transação
                tMgr.CommitTransaction()
            End If

            Return ReturnExclusao

        Catch ex As Exception
            tMgr.RollbackTransaction()
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Verifica se existe evento S2298 confirmado por Matrícula
    ''' </summary>
    ''' <param name="matricula"></param>
    ''' <param name="numReint">Apenas numRecisao pois deve considerar reintegrações excluídas. Neste caso, deve-se considerar reintegração nula</param>
    ''' <returns>Booleana</returns>
    Private Function VerificarExistenciaEventoConfirmado(matricula As String, numReint As String) As Boolean

        ' Returns True when an active, confirmed S-2298 event exists under the key
        ' matricula|numReint; the final 0 is passed to the events query as given.
        Dim GerESocialEventos As New GerESocialEventos

        Try

            Return GerESocialEventos.ConsultarEventoConfirmadoAtivoPorTipoEID(TipoEvento.EnumeradorEventosEsocial.S2298.Codigo, RetornarChaveEventoS2298(matricula, numReint), 0).RowCount > 0

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the employee has no reintegration or every reintegration has a confirmed
    ''' S-2298 event, and False at the first one without. Each event key uses the matrícula returned
    ''' by RetornarMatriculaNoTempo for the first-of-month date derived from that reintegration's
    ''' return date.
    ''' </summary>
    Public Function ValidarCalculoReintegracaoSemEventoConfirmado(numCapRH As Integer) As Boolean

        Try

            ' Passed as text because the lookup takes a string; see
            ' ConsultarReintegracaoPorNumeroCapRH for how that text is matched.
            Dim Reintegracao As Repositorio.Reintegracao = ConsultarReintegracaoPorNumeroCapRH(CStr(numCapRH))

            If Reintegracao.RowCount = 0 Then
                Return True
            End If

            ' GetColumn reads the current row, so the MoveNext at the end of each pass keeps the
            ' cursor in step with i.
            For i = 0 To Reintegracao.RowCount - 1

                Dim numReint As Integer = CInt(Reintegracao.GetColumn("NumReint_Reint"))
                Dim matricula As String = New GerCapacitacao().RetornarMatriculaNoTempo(numCapRH, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(Reintegracao.GetColumn("DataRetorno_Reint"))))

                If Not VerificarExistenciaEventoConfirmado(matricula, CStr(numReint)) Then
                    Return False
                End If

                Reintegracao.MoveNext()

            Next

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Validações"


    ''' <summary>
    ''' Starts as success and adds the permission manager's message when the user lacks the
    ''' permission for the program and operation. Callers then check Sucesso on the returned object.
    ''' </summary>
    Private Function ValidarPermissao(LoginUsuario As String, ProgramaPermissao As String, Permissao As EnumPermissaoUAU) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao() With {.Sucesso = True}
        Dim ValidacaoPermissao As Talledex.UAU.Comp.Seguranca.ValidadePermissao
        Dim GerPermissoes As New GerPermissoes

        Try
            ValidacaoPermissao = GerPermissoes.UsuarioPossuiPermissao(LoginUsuario, ProgramaPermissao, Permissao)

            If Not ValidacaoPermissao.TemPermissao Then
                Resultado.AddMensagem(ValidacaoPermissao.MensValidacao)
            End If

            Return Resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks required fields in a fixed order and returns at the first missing one, so only one
    ''' message is given at a time. The sequence number is required only for alteration, because
    ''' inclusion generates it later in GravarReintegracao. Sucesso becomes True only after every
    ''' check passes.
    ''' </summary>
    Private Function ValidarCamposObrigatorios(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo, ByVal TipoOperacao As EnumPermissaoUAU) As ResultadoExecucao
        Dim resposta As New ResultadoExecucao() With {.Sucesso = False}
        Try
            With InfoReintegracao
                If TipoOperacao = EnumPermissaoUAU.Alteracao Then
                    If .IsColumnNull(.ColumnNames.NumReint_Reint) Then
                        resposta.AddMensagem("O número de sequência da reintegração deve ser informado. Verifique.")
                        Return resposta
                    End If
                End If

                If .IsColumnNull(.ColumnNames.NumCapRH_Reint) Then
                    resposta.AddMensagem("O número do funcionário deve ser informado. Verifique.")
                    Return resposta
                End If

                If .IsColumnNull(.ColumnNames.TipoReintegracao_Reint) Then
                    resposta.AddMensagem("O tipo de reintegração deve ser informado. Verifique.")
                    Return resposta
                End If

                If .IsColumnNull(.ColumnNames.DataRetorno_Reint) Then
                    resposta.AddMensagem("A data de retorno deve ser informada. Verifique.")
                    Return resposta
                End If

                If .IsColumnNull(.ColumnNames.UsrAlt_Reint) Then
                    resposta.AddMensagem("O usuário que alterou o cadastro deve ser informado. Verifique.")
                    Return resposta
                End If

                If .IsColumnNull(.ColumnNames.DataAlt_Reint) Then
                    resposta.AddMensagem("A data de cadastro/alteração da reintegração deve ser informada. Verifique.")
                    Return resposta
                End If

                ' The estorno CAP is required for every operation; it is also the column the CAP
                ' join in ReintegracaoJoins links on.
                If .IsColumnNull(Reintegracao.ColumnNames.CAPEstorno_Reint) Then
                    resposta.AddMensagem("O cap de estorno do líquido da rescisão na reintegração, deve ser preenchido, verifique.")
                    Return resposta
                End If
            End With

            resposta.Sucesso = True
            Return resposta

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Judicial or administrative: an effect date, when given, must lie between the demission date
    ''' and the return date, both inclusive, and a process number is required. Amnesty, reversal,
    ''' reconduction, military reinclusion and other: an effect date, when given, must equal the
    ''' return date. Type codes outside both Cases pass unchecked.
    ''' </summary>
    Private Function ValidarTipoReintegracao(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao()
        Dim GerCapacitacao As New GerCapacitacao

        Try
            With InfoReintegracao
                Select Case .TipoReintegracao_Reint
                    Case EnumReintegracaoTipo.JudicialOuAdministrativa.Codigo
                        Dim dadosCap As CapacitacaoRH = GerCapacitacao.ConsultarCapacitacaoRH(.NumCapRH_Reint)
                        If dadosCap.DefaultView.RecordCount > 0 Then
                            Dim dtmDtDemissao As Date
                            'buscar pelo primeiro dia ativo  
                            If dadosCap.GetInfoData().IsColumnNull(CapacitacaoRH.ColumnNames.DtDemissao_CapRH) Then
                                dtmDtDemissao = ObterDataDemissaoFuncionario(.NumCapRH_Reint)
                            Else
                                dtmDtDemissao = dadosCap.GetInfoData().DtDemissao_CapRH
                            End If

                            If Not .IsColumnNull(.ColumnNames.DataEfeito_Reint) Then
                                'Validar data de efeito
                                If .DataEfeito_Reint < dtmDtDemissao OrElse .DataEfeito_Reint > .DataRetorno_Reint Then
                                    Resultado.AddMensagem("No caso de reintegração por decisão judicial, a data de efeito deve ser uma data igual ou posterior à data de desligamento do trabalhador, e anterior ou igual a data de retorno. Verifique.")
                                    Return Resultado
                                End If
                            End If
                        End If
                        ' The process number is checked even when the employee record was not
                        ' found.
                        If .IsColumnNull(.ColumnNames.NumProcesso_Reint) Then
                            Resultado.AddMensagem("No caso de reintegração por decisão judicial, o número do processo deve ser informado. Verifique.")
                            Return Resultado
                        End If
                    Case EnumReintegracaoTipo.PorAnistiaLegal.Codigo, EnumReintegracaoTipo.ReversaoServidorPublico.Codigo, EnumReintegracaoTipo.ReconducaoServidorPublico.Codigo, EnumReintegracaoTipo.ReinclusaoMilitar.Codigo, EnumReintegracaoTipo.Outros.Codigo
                        ' Only amnesty needs the law; the other types in this Case share just the
                        ' date rule.
                        If .TipoReintegracao_Reint = EnumReintegracaoTipo.PorAnistiaLegal.Codigo AndAlso .IsColumnNull(.ColumnNames.LeiAnistia_Reint) Then
                            Resultado.AddMensagem("No caso de reintegração por anistia legal, o número da lei deve ser informado. Verifique.")
                            Return Resultado
                        End If

                        If Not .IsColumnNull(.ColumnNames.DataEfeito_Reint) Then
                            ' Example: return 2023-06-10 with effect 2023-06-01 is rejected here,
                            ' though the judicial branch would accept it.
                            If .DataRetorno_Reint <> .DataEfeito_Reint Then
                                Resultado.AddMensagem("No caso de reintegração que não seja por decisão judicial, a data de retorno deve ser igual a data de efeito. Verifique.")
                                Return Resultado
                            End If
                        End If
                End Select
            End With

            Resultado.Sucesso = True

            Return Resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks that the employee exists and that the return date is on or after the demission date,
    ''' then applies ValidarTipoReintegracao. For inclusion the demission date must be on the
    ''' employee record. An unknown employee returns failure without adding a message.
    ''' </summary>
    Private Function ValidarRegrasNegocio(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo, ByVal TipoPermissao As EnumPermissaoUAU) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao() With {.Sucesso = False}
        Dim GerCapacitacao As New GerCapacitacao

        Try
            Dim dadosCap As CapacitacaoRH
            Dim dtDemissao As Date

            With InfoReintegracao
                'Recupera os dados do funcionário
                dadosCap = GerCapacitacao.ConsultarCapacitacaoRH(.NumCapRH_Reint)

                'Verifica se o número do funcionário é válido
                If dadosCap.DefaultView.RecordCount > 0 Then

                    'Verifica se é inclusão
                    If TipoPermissao = EnumPermissaoUAU.Inclusao Then
                        'Trata a data de demissão ser nula quando for funcionário em admissão prevista
                        With dadosCap
                            If .GetInfoData().IsColumnNull(CapacitacaoRH.ColumnNames.DtDemissao_CapRH) Then
                                Resultado.AddMensagem("A data de desligamento do funcionário não foi identificada. Verifique.")
                                Return Resultado
                            Else
                                dtDemissao = .GetInfoData().DtDemissao_CapRH
                            End If
                        End With
                    Else
                        ' Alteration reads the date from the rescission history instead of the
                        ' employee record.
                        dtDemissao = ObterDataDemissaoFuncionario(.NumCapRH_Reint)
                    End If

                    'A data de retorno deve ser posterior ou igual à data de demissão
                    If .DataRetorno_Reint < dtDemissao Then
                        Resultado.AddMensagem("A data de retorno deve ser igual ou posterior a data de desligamento do funcionário. Verifique.")
                        Return Resultado
                    End If

                    ' A failure from the type rules is returned as it is, with its own message.
                    Resultado = ValidarTipoReintegracao(InfoReintegracao)
                    If Not Resultado.Sucesso Then
                        Return Resultado
                    End If

                Else
                    Return Resultado
                End If
            End With

            Resultado.Sucesso = True
            Return Resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saving chain, in order: user present, permission on FLFICHAREG for the operation, required
    ''' fields, business rules. The result of the first failing step is returned.
    ''' </summary>
    Private Function ValidarGravacaoReintegracao(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo, ByVal TipoPermissao As EnumPermissaoUAU) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao() With {.Sucesso = False}

        Try
            With InfoReintegracao
                'Já realizada a validação no campo de usuário
                If .IsColumnNull(.ColumnNames.UsrAlt_Reint) Then
                    Resultado.AddMensagem("O usuário logado deve ser informado. Verifique.")
                    Return Resultado
                End If

                'Validação da permissão do usuário
                Resultado = ValidarPermissao(InfoReintegracao.UsrAlt_Reint, "FLFICHAREG", TipoPermissao)
                If Not Resultado.Sucesso Then
                    Return Resultado
                End If

                'Validação dos Campos obrigatórios
                Resultado = ValidarCamposObrigatorios(InfoReintegracao, TipoPermissao)
                If Not Resultado.Sucesso Then
                    Return Resultado
                End If

                'Validações das regras de negócio exigidar para a reintegração
                Return ValidarRegrasNegocio(InfoReintegracao, TipoPermissao)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletion chain. The processing checks do not stop at the first hit: each one found adds its
    ''' message and increments qtdeProcessos, so all the messages come back together. The checks run
    ''' only when the reintegration has a linked rescission with a date.
    ''' </summary>
    Private Function ValidarExclusaoReintegracao(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao() With {.Sucesso = False}
        Dim qtdeProcessos As Integer = 0

        Try
            With InfoReintegracao
                'Já realizada a validação no campo de usuário
                If .IsColumnNull(.ColumnNames.UsrAlt_Reint) Then
                    Resultado.AddMensagem("O usuário logado deve ser informado. Verifique.")
                    Return Resultado
                    'verificar se o número de reintegração esta nulo
                ElseIf .IsColumnNull(.ColumnNames.NumReint_Reint) AndAlso .IsColumnNull(.ColumnNames.NumCapRH_Reint) Then
                    Resultado.AddMensagem("O número da reintegração e/ou o número do funcionário não foram informados. Verifique.")
                    Return Resultado
                End If

            End With

            Dim msg As String = ""
            With InfoReintegracao
                'Consulto os infos de cap, reintegração e rescisao
                Dim dadosReinteg As Repositorio.Reintegracao = ConsultarReintegracao(.NumCapRH_Reint, .NumReint_Reint)

                ' Validação da permissão do usuário
                Resultado = ValidarPermissao(.UsrAlt_Reint, "FLFICHAREG", EnumPermissaoUAU.Exclusao)
                If Not Resultado.Sucesso Then
                    Return Resultado
                End If

                'Validar se existe calculo com data superior a data da rescisão/reintegração cancelada
                If Not dadosReinteg.IsColumnNull("DataRescisao_Res") Then
                    ' msg is filled by the callee with the specific reason it found.
                    If ExisteMesFolhaFechadoAposReintFunc(dadosReinteg.GetInfoData(), CDate(dadosReinteg.GetColumn("DataRescisao_Res")), msg) Then
                        Resultado.AddMensagem(msg)
                        qtdeProcessos += 1
                    End If
                    If ExisteCalcFeriasGeradoAposReintFunc(dadosReinteg.GetInfoData(), CDate(dadosReinteg.GetColumn("DataRescisao_Res"))) Then
                        Resultado.AddMensagem("Existe cálculo de férias geradas após a data da rescisão cancelada do funcionário.")
                        qtdeProcessos += 1
                    End If
                    If ExisteAdiantGeradoAposReintFunc(dadosReinteg.GetInfoData(), CDate(dadosReinteg.GetColumn("DataRescisao_Res"))) Then
                        Resultado.AddMensagem("Existe cálculo de adiantamento gerado após a data da rescisão cancelada do funcionário.")
                        qtdeProcessos += 1
                    End If
                    If ExisteCalcDecTercGeradoAposReintFunc(dadosReinteg.GetInfoData(), CDate(dadosReinteg.GetColumn("DataRescisao_Res"))) Then
                        Resultado.AddMensagem("Existe cálculo de 13º gerado após a data da rescisão cancelada do funcionário.")
                        qtdeProcessos += 1
                    End If
                End If

            End With

            ' Example: a monthly calculation and a 13th-salary calculation after the rescission
            ' give two messages and qtdeProcessos = 2, so deletion is refused.
            Resultado.Sucesso = (qtdeProcessos = 0)

            Return Resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs one SQL query that counts, for the reintegration's employee, rows in CALCULO and
    ''' CALCULOMES, unlinked rescissions and loans from the rescission month onward. It returns True
    ''' with a message for the first condition found. Months are compared as YYYYMM integers: a
    ''' rescission on 2023-03-15 gives 202303, so a calculation dated 2023-03-01 counts.
    ''' </summary>
    Private Function ExisteMesFolhaFechadoAposReintFunc(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo,
                                                        ByVal dtmDataRescisao As Date, ByRef msg As String) As Boolean

        Dim Str As New System.Text.StringBuilder
        Dim Empresa As New Repositorio.EmpRH
        Dim dtr As New Recordset


        Try
            Str.Append(" SELECT ISNULL(QtdeCalculo,0) AS QTDECALCULO,")
            Str.Append("        ISNULL(QtdeCalculoMes,0) AS QTDECALCULOMES,")
            Str.Append("        ISNULL(QtdeRescisao,0) AS QTDERESCISAO, ")
            Str.Append("        ISNULL(QtdeEmprestimo,0) AS QTDEEMPRESTIMO ")
            ' The outer query yields the row for this reintegration key; each LEFT JOIN adds one
            ' per-employee count, and ISNULL turns a missing count into 0.
            Str.Append(" FROM   Reintegracao  R ")

            'Somente calculos gerados a partir do mês e ano de rescisao
            Str.Append(" LEFT JOIN (SELECT CA.NumCapRH_Cal, COUNT(*) AS QtdeCalculo ")
            Str.Append("            FROM   CALCULO CA ")
            Str.Append(" 	        WHERE ")
            ' Example: a rescission on 2023-12-05 gives 202312, and January 2024 gives 202401,
            ' which is greater, so year boundaries compare correctly.
            Str.Append(String.Format(" (YEAR(CA.DataFolha_Cal) * 100 + MONTH(CA.DataFolha_Cal)) >= {0} ", dtmDataRescisao.Year * 100 + dtmDataRescisao.Month))
            Str.Append(" 	        GROUP BY CA.NumCapRH_Cal ")
            Str.Append(" ) AS TabCalc ON R.NumCapRH_Reint = TabCalc.NumCapRH_Cal ")

            'Somente calculos gerados a partir do mês e ano de rescisao
            Str.Append(" LEFT JOIN (SELECT CALM.NumCapRH_CalM, COUNT(*) AS QtdeCalculoMes ")
            Str.Append("            FROM  CALCULOMES CALM  ")
            Str.Append("            WHERE ")
            Str.Append(String.Format(" (YEAR(CALM.DataFolha_CalM) * 100 + MONTH(CALM.DataFolha_CalM)) >= {0}", dtmDataRescisao.Year * 100 + dtmDataRescisao.Month))
            Str.Append("            GROUP BY CALM.NumCapRH_CalM ")
            Str.Append(" ) AS TabCalcM ON R.NumCapRH_Reint = TabCalcM.NumCapRH_CalM ")

            'Somente rescisões geradas a partir do mês e ano da rescisao e que ainda não foram reintegradas
            Str.Append(" LEFT JOIN (SELECT RE.NumCapRH_Res, COUNT(*) AS QtdeRescisao")
            Str.Append("            FROM RESCISAO RE  	")
            ' Only rescissions not linked to any reintegration are counted, so the rescission
            ' linked to this reintegration is excluded.
            Str.Append("            WHERE RE.NumReintegracao_Res IS NULL	  	")
            Str.Append(String.Format(" AND (YEAR(RE.DataRescisao_Res) * 100 + MONTH(RE.DataRescisao_Res)) >= {0} ", dtmDataRescisao.Year * 100 + dtmDataRescisao.Month))
            Str.Append("            GROUP BY RE.NumCapRH_Res ")
            Str.Append(" ) AS TabRes ON R.NumCapRH_Reint = TabRes.NumCapRH_Res ")

            'Somente empréstimos criados a partir do mês e ano da data de rescisão
            Str.Append(" LEFT JOIN (SELECT ef.NumCapRH_timo, COUNT(*) AS QtdeEmprestimo")
            Str.Append("            FROM  EmprestimoFunc AS ef  	")
            Str.Append("            WHERE  ")
            ' Loans of Tipo_timo 2 are dated by the parcel start date and all others by the loan
            ' start date, matching the message below.
            Str.Append(String.Format(" (YEAR(CASE WHEN ef.Tipo_timo = 2 THEN ef.DataInicioParc_timo ELSE ef.DataInicio_timo END) * 100 + MONTH(CASE WHEN ef.Tipo_timo = 2 THEN ef.DataInicioParc_timo ELSE ef.DataInicio_timo END)) >= {0}", dtmDataRescisao.Year * 100 + dtmDataRescisao.Month))

            Str.Append("            GROUP BY ef.NumCapRH_timo  ")
            Str.Append(" ) AS TabEmprestimo ON R.NumCapRH_Reint = TabEmprestimo.NumCapRH_timo ")

            Str.Append(" WHERE ")
            ' Restricts the outer query to this reintegration, so the counts belong to its
            ' employee.
            Str.Append(String.Format(" R.NumCapRH_Reint = {0}", InfoReintegracao.NumCapRH_Reint))
            Str.Append(String.Format(" AND R.NumReint_Reint = {0}", InfoReintegracao.NumReint_Reint))

            ' The counts are read from the current row of the returned recordset.
            dtr = Empresa.LoadSqlRecordset(Str.ToString(), Nothing, CommandTypeEnum.adCmdText)

            ' The order of these tests decides the message: both calculation kinds first, then
            ' each alone, then rescissions, then loans.
            If dtr.Fields("QTDECALCULO").Value > 0 AndAlso dtr.Fields("QTDECALCULOMES").Value > 0 Then
                msg = "Existe calculo de folha mês aberto e fechado, para o período da ocorrência de reintegração ou superior à data de retorno."
                Return True
            End If

            If dtr.Fields("QTDECALCULO").Value > 0 Then
                msg = "Existe cálculo de folha mês fechado, para o período da ocorrência de reintegração ou superior à data de retorno."
                Return True
            End If

            If dtr.Fields("QTDECALCULOMES").Value > 0 Then
                msg = "Existe calculo de folha mês, para o período da ocorrência de reintegração ou superior à data de retorno."
                Return True
            End If

            If dtr.Fields("QTDERESCISAO").Value > 0 Then
                msg = "Existe calculo de rescisão, para o período da ocorrência de reintegração ou superior à data de retorno."
                Return True
            End If

            If dtr.Fields("QTDEEMPRESTIMO").Value > 0 Then
                msg = "Existe empréstimo para o período da ocorrência de reintegração ou superior à data de retorno." & vbCrLf &
                    "   Para empréstimos do tipo eConsignado, verifique a data de início da parcela." & vbCrLf &
                    "   Para os demais tipos de empréstimo, confira a data de início."
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' True when the employee has vacation starting on or after the rescission date. Full dates are
    ''' compared here, not months as in ExisteMesFolhaFechadoAposReintFunc.
    ''' </summary>
    Private Function ExisteCalcFeriasGeradoAposReintFunc(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo,
                                                         ByVal dtmDataRescisao As Date) As Boolean

        Try
            Using Ferias As New Repositorio.Ferias()
                With Ferias
                    .Where.NumCapRH_Fer.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_Fer.Value = InfoReintegracao.NumCapRH_Reint
                    .Where.DataInicio_Fer.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataInicio_Fer.Value = dtmDataRescisao

                    .Query.Load()

                    Return (.RowCount > 0)
                End With
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' True when a fortnightly advance has a payroll date on or after the rescission date. Full
    ''' dates are compared: with a rescission on 2023-03-15, an advance with DataFolha 2023-03-01 is
    ''' not counted.
    ''' </summary>
    Private Function ExisteAdiantGeradoAposReintFunc(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo,
                                                     ByVal dtmDataRescisao As Date) As Boolean
        Try
            Using Adiantamento As New Repositorio.AdiantamentoQuinz()
                With Adiantamento
                    .Where.NumCapRH_AdQ.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_AdQ.Value = InfoReintegracao.NumCapRH_Reint
                    .Where.DataFolha_AdQ.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataFolha_AdQ.Value = dtmDataRescisao

                    .Query.Load()

                    Return (.RowCount > 0)
                End With
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same test for 13th-salary calculations on DataFolha_DTer, comparing full dates against the
    ''' rescission date.
    ''' </summary>
    Public Function ExisteCalcDecTercGeradoAposReintFunc(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo,
                                                         ByVal dtmDataRescisao As Date) As Boolean
        Dim DecTerc As New Repositorio.DecimoTerceiro()

        Try
            Using DecimoTerc As New Repositorio.DecimoTerceiro()
                With DecimoTerc
                    .Where.NumCapRH_DTer.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_DTer.Value = InfoReintegracao.NumCapRH_Reint
                    .Where.DataFolha_DTer.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataFolha_DTer.Value = dtmDataRescisao

                    .Query.Load()

                    Return (.RowCount > 0)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Inserts the record as given; GravarReintegracao sets the sequence number through
    ''' GerarProximoNumeroReintegracao before calling it.
    ''' </summary>
    Private Sub InserirReintegracao(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo)
        Try
            Using Reintegracao As New Repositorio.Reintegracao()
                Reintegracao.Insert(InfoReintegracao)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Updates the stored record from the info object; used for every save that is not an
    ''' inclusion.
    ''' </summary>
    Private Sub AlterarReintegracao(ByVal InfoReintegracao As Repositorio.ReintegracaoInfo)
        Try
            Using Reintegracao As New Repositorio.Reintegracao()
                Reintegracao.Alter(InfoReintegracao)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by composite key; runs last in the exclusion sequence, after the dependent rows have
    ''' been updated.
    ''' </summary>
    Private Sub ExcluirReintegracao(ByVal NumeroCapRh As Integer, ByVal NumeroReintegracao As Integer)
        Try
            Using Reintegracao As New Repositorio.Reintegracao()
                Reintegracao.Delete(NumeroCapRh, NumeroReintegracao)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    'Inner class - Joins
    Public NotInheritable Class ReintegracaoJoins
        ''' <summary>
        ''' Relationships that Join can add to a Reintegracao query; the numeric values only select
        ''' a case in Join.
        ''' </summary>
        Public Enum JoinBetween
            Reintegracao_E_CapacitacaoRH = 0
            Reintegracao_E_CapacitacaoRH_E_Pessoas = 1
            Reintegracao_E_ProcessoESocial = 2
            Reintegracao_E_Rescisao = 3
            Reintegracao_E_CAP = 4
            Reintegracao_E_TabCodigoESocial = 5
        End Enum

        ''' <summary>
        ''' Adds the chosen join to the repository's join list; a value not listed adds nothing. The
        ''' joins are independent except Pessoas, which links through the CapacitacaoRH join and
        ''' needs it added first.
        ''' </summary>
        Public Shared Sub Join(ByRef repReintegracao As Repositorio.Reintegracao, ByVal RelacionamentoEntre As JoinBetween, ByVal JoinTipo As DAL.JoinParameter.enumJoinType)
            Try
                Select Case RelacionamentoEntre
                    Case JoinBetween.Reintegracao_E_CapacitacaoRH
                        Reintegracao_Join_CapacitacaoRH(repReintegracao, JoinTipo)
                    Case JoinBetween.Reintegracao_E_ProcessoESocial
                        Reintegracao_Join_ProcessoESocial(repReintegracao, JoinTipo)
                    Case JoinBetween.Reintegracao_E_CapacitacaoRH_E_Pessoas
                        Reintegracao_Join_Pessoas(repReintegracao, JoinTipo)
                    Case JoinBetween.Reintegracao_E_Rescisao
                        Reintegracao_Join_Recisao(repReintegracao, JoinTipo)
                    Case JoinBetween.Reintegracao_E_CAP
                        Reintegracao_Join_Cap(repReintegracao, JoinTipo)
                    Case JoinBetween.Reintegracao_E_TabCodigoESocial
                        Reintegracao_Join_TabCodigoESocial(repReintegracao, JoinTipo)
                End Select

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Joins a derived table of TabCodigoESocial rows limited to the reintegration type codes,
        ''' matching TipoReintegracao_Reint to CodESocial_tces. ConsultarReintegracao takes
        ''' Descricao_tces from it.
        ''' </summary>
        Private Shared Sub Reintegracao_Join_TabCodigoESocial(repReintegracao As Repositorio.Reintegracao, joinTipo As JoinParameter.enumJoinType)
            Try
                Dim sql As String = $"SELECT * FROM TabCodigoESocial WHERE Tipo_tces = {New EnumCodigoReferencia().TipoReintegracao.Codigo}"
                With repReintegracao
                    ' The derived table is joined under the alias TabCodigoESocial, and the column
                    ' binding on the next line refers to that alias.
                    .Joins.Add(sql, "TabCodigoESocial", joinTipo, True)
                    .Joins("TabCodigoESocial").TipoReintegracao_Reint.JoinColumn = "CodESocial_tces"
                End With

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Links NumCapRH_Reint to Num_CapRH; Empresa_CapRH, Obra_CapRH, CodPes_CapRH and
        ''' CodSitF_CapRH come from this join.
        ''' </summary>
        Private Shared Sub Reintegracao_Join_CapacitacaoRH(ByRef repReintegracao As Repositorio.Reintegracao, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repReintegracao
                    'CampoDeReintegracao = CampoDoFuncionario
                    .Joins.Add("CapacitacaoRH", JoinTipo)
                    .Joins("CapacitacaoRH").NumCapRH_Reint.JoinColumn = "Num_CapRH"
                End With

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Links the reintegration's process number to Numero_proce, which supplies NumProc_proce.
        ''' </summary>
        Private Shared Sub Reintegracao_Join_ProcessoESocial(ByRef repReintegracao As Repositorio.Reintegracao, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repReintegracao
                    'CampoDeReintegracao = CampoDoProcessoESocial
                    .Joins.Add("ProcessoESocial", JoinTipo)
                    .Joins("ProcessoESocial").NumProcesso_Reint.JoinColumn = "Numero_proce"
                End With

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Chains through the CapacitacaoRH join: Pessoas.Cod_pes equals CapacitacaoRH.CodPes_CapRH
        ''' and supplies nome_pes. Joins("CapacitacaoRH") must already exist when this runs.
        ''' </summary>
        Private Shared Sub Reintegracao_Join_Pessoas(ByRef repReintegracao As Repositorio.Reintegracao, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repReintegracao
                    'Pessoas.CampoDePessoas = CapacitacaoRH.CampoDeCapacitacaoRH
                    .Joins.Add("Pessoas", JoinTipo)
                    .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.CodPes_CapRH, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"     'A coluna de ligação é a CodPes
                End With

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Joins on two columns, employee and reintegration number, so only the rescission linked
        ''' to this reintegration appears, not every rescission of the employee.
        ''' </summary>
        Private Shared Sub Reintegracao_Join_Recisao(ByRef repReintegracao As Repositorio.Reintegracao, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repReintegracao
                    'Rescisao.CampoDeRescisao = Reintegracao.CampoDeReintegracao
                    .Joins.Add("Rescisao", JoinTipo)
                    .Joins("Rescisao").NumCapRH_Reint.JoinColumn = "NumCapRH_Res"
                    .Joins("Rescisao").NumReint_Reint.JoinColumn = "NumReintegracao_Res"
                End With

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Links the reintegration's estorno CAP to Codigo_cger, the source of Codigo_cger and
        ''' Desc_cger in ConsultarReintegracao.
        ''' </summary>
        Private Shared Sub Reintegracao_Join_Cap(ByRef repReintegracao As Repositorio.Reintegracao, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repReintegracao
                    .Joins.Add("CAP", JoinTipo)
                    .Joins("CAP").CAPEstorno_Reint.JoinColumn = "Codigo_cger"       'A coluna de ligação é a CAP
                End With

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
    End Class

#Region "IDisposable Support"
    ''' <summary>
    ''' Set once Dispose has run, so repeated calls find it True.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Dispose pattern with nothing to release; only the flag changes.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Suppresses finalization; the class defines no finalizer of its own.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
