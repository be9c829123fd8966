' Manages union records for payroll: it saves and deletes each union's per-rubric task-composition
' settings, reads union data into a DTO, and computes union contributions. Saving goes through
' GravarProvDescTarefa, which validates the settings against the union's own task settings. It
' then loads any existing row by union and rubric, and either updates it and writes an annex
' comment with old and new values, or inserts it. For contributions, rows from
' BuscaContribuicaoSindicalPorFuncionarioETipoContrib feed CalculaContruibicaoSindical, which
' builds a base from salary plus SQL-summed amounts, checks the month with
' ValidarLancamentoContribuicaoSind and computes the value in CalcularContrSindicato. The class
' holds no fields, and each method creates its own entity objects, so calls share no state.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' ComClass makes Visual Basic expose the public members to COM clients, which also needs the
''' public parameterless constructor below.
''' </summary>
<ComClass()> _
Public Class GerSindicato

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Métodos de ProvDescTarefa"

    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns, so only one message is reported
    ''' at a time. Sucesso stays False until every check passes. Field checks come first and need no
    ''' database access; the union-dependent checks follow and query the union by its person code.
    ''' </summary>
    Private Function ValidarProvDescTarefa(ByVal oProvDescTarefa As Repositorio.ProvDescTarefaInfo) As ResultadoExecucao

        Try

            Dim objResultadoExecucao As New ResultadoExecucao
            Dim objSindicato As New Sindicato

            '- Inicializando resultados
            objResultadoExecucao.Sucesso = False

            ' A zero code means no union or rubric was chosen. CampoValidado names the form field
            ' the caller can point the user to.
            If oProvDescTarefa.CodPesSind_PDTar = 0 Then
                objResultadoExecucao.Mensagem = "Selecione o sindicato!"
                objResultadoExecucao.CampoValidado = "CodPessoaSindicatoTarefa"
                Return objResultadoExecucao
            End If

            If oProvDescTarefa.CodProvDesc_PDTar = 0 Then
                objResultadoExecucao.Mensagem = "Selecione a rubrica!"
                objResultadoExecucao.CampoValidado = "CodProventoDescontoTarefa"
                Return objResultadoExecucao
            End If

            ' Only 1 (add) or 2 (subtract) is accepted here, so a task composition of 0 is
            ' rejected. The hour-extra composition below does allow 0.
            If (oProvDescTarefa.ComposicaoTarefa_PDTar <> 1) And (oProvDescTarefa.ComposicaoTarefa_PDTar <> 2) Then
                objResultadoExecucao.Mensagem = "Selecione a composição de tarefa (1 - Somar/2 - Subtrair)!"
                objResultadoExecucao.CampoValidado = "ComposicaoTarefa"
                Return objResultadoExecucao
            End If

            ' Only the upper bound is tested, so 0, 1 and 2 pass and 3 is rejected.
            If oProvDescTarefa.ComposicaoHE_PDTar > 2 Then
                objResultadoExecucao.Mensagem = "Selecione a composição de hora extra (0 - Não compõe/1 - Somar/2 - Subtrair)!"
                objResultadoExecucao.CampoValidado = "ComposicaoHE"
                Return objResultadoExecucao
            End If

            ' When no union row is found, RowCount is 0 and the cross-checks below are skipped, so
            ' the record passes validation.
            objSindicato = ConsultaSindicatoPeloCodigoPessoa(oProvDescTarefa.CodPesSind_PDTar)

            If objSindicato.RowCount > 0 Then
                ' The earlier check already limits ComposicaoTarefa to 1 or 2, so this test fails
                ' exactly when the union's Tarefa_Sind is 0. This failure and the hour-extra
                ' failures leave CampoValidado unset.
                If (oProvDescTarefa.ComposicaoTarefa_PDTar = 1 Or oProvDescTarefa.ComposicaoTarefa_PDTar = 2) AndAlso objSindicato.Tarefa_Sind = 0 Then
                    objResultadoExecucao.Mensagem = "A composição das rubricas de tarefa é utilizada somente para tarefa global ou tarefa salário!"
                    Return objResultadoExecucao
                End If
                ' An hour-extra composition of 1 or 2 is accepted only when the union has
                ' Tarefa_Sind = 1 and TarefaBaseHoraExtra_Sind = 2. For example, Tarefa_Sind 1
                ' with base 1 fails the inner test, and Tarefa_Sind 2 fails through the Else
                ' branch. A composition of 0 skips this block entirely.
                If (oProvDescTarefa.ComposicaoHE_PDTar = 1 Or oProvDescTarefa.ComposicaoHE_PDTar = 2) Then
                    If objSindicato.Tarefa_Sind = 1 Then
                        If objSindicato.TarefaBaseHoraExtra_Sind <> 2 Then
                            objResultadoExecucao.Mensagem = "A composição das rubricas de hora extra é utilizada somente para tarefa global e tipo de cálculo 2!"
                            Return objResultadoExecucao
                        End If
                    Else
                        objResultadoExecucao.Mensagem = "A composição das rubricas de hora extra é utilizada somente para tarefa global e tipo de cálculo 2!"
                        Return objResultadoExecucao
                    End If
                End If
            End If

            objResultadoExecucao.Sucesso = True
            Return objResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts delegate straight to the entity, and no annex comment is written for them, unlike
    ''' updates and deletions.
    ''' </summary>
    Private Sub InserirProvDescTarefa(ByVal oProvDescTarefa As Repositorio.ProvDescTarefaInfo)

        Try

            Dim oEntidadeProvDescTarefa As New ProvDescTarefa
            oEntidadeProvDescTarefa.Insert(oProvDescTarefa)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub AlteraProvDescTarefa(ByVal oProvDescTarefa As Repositorio.ProvDescTarefaInfo)

        Try

            Dim oEntidadeProvDescTarefa As New ProvDescTarefa
            oEntidadeProvDescTarefa.Alter(oProvDescTarefa)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' This method has no access modifier, so it is Public. The entity handed to the annex as the
    ''' previous record is new and never loaded. That is harmless because the annex reads previous
    ''' values only when the action is "Alteração".
    ''' </summary>
    Sub ExcluirProvDescTarefa(ByVal oProvDescTarefa As Repositorio.ProvDescTarefaInfo, ByVal usuarioLogado As String)

        Try

            Dim objProvDescTarefaAnterior As ProvDescTarefa

            objProvDescTarefaAnterior = New ProvDescTarefa
            objProvDescTarefaAnterior.Delete(oProvDescTarefa)
            ' The annex is written after the delete. The annex method looks the union up again by
            ' CodPesSind_PDTar to build its group key.
            GravaAnexoProvDescTarefa(oProvDescTarefa, usuarioLogado, "Exclusão", objProvDescTarefaAnterior)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' A Nothing argument returns Sucesso False with no message. Validation failures copy Mensagem
    ''' and CampoValidado into the returned result. Otherwise the existing row decides between
    ''' update and insert, and Sucesso becomes True. Exceptions from the data layer are rethrown
    ''' rather than turned into a result.
    ''' </summary>
    Public Function GravarProvDescTarefa(ByVal oProvDescTarefa As Repositorio.ProvDescTarefaInfo, ByVal UsuarioLogado As String) As ResultadoExecucao

        Try

            Dim objResultadoExecucao As New ResultadoExecucao
            Dim objResultadoExecucaoProvDescTarefa As New ResultadoExecucao
            Dim objProvDescTarefaAnterior As New ProvDescTarefa

            '- Inicializando resultados
            objResultadoExecucao.Sucesso = False

            '- Se o objeto estiver nulo processo com erro
            If oProvDescTarefa Is Nothing Then
                Return objResultadoExecucao
            End If

            '- Validando rubrica de tarefa
            objResultadoExecucaoProvDescTarefa = ValidarProvDescTarefa(oProvDescTarefa)
            If Not objResultadoExecucaoProvDescTarefa.Sucesso Then
                objResultadoExecucao.Mensagem = objResultadoExecucaoProvDescTarefa.Mensagem
                objResultadoExecucao.CampoValidado = objResultadoExecucaoProvDescTarefa.CampoValidado
                Return objResultadoExecucao
            End If

            ' The lookup uses the composite key (union person code, rubric code). It runs before
            ' the update, so the entity still holds the previous values that the annex prints next
            ' to the new ones.
            objProvDescTarefaAnterior = RetornarProvDescTarefaPorChave(oProvDescTarefa.CodPesSind_PDTar, oProvDescTarefa.CodProvDesc_PDTar)
            '- Incluindo ou alterando rubrica de tarefa
            If objProvDescTarefaAnterior.RowCount > 0 Then
                ' The update runs before the annex is written. If the update throws, no annex is
                ' recorded.
                AlteraProvDescTarefa(oProvDescTarefa)
                'Gravando anexo da alteração
                GravaAnexoProvDescTarefa(oProvDescTarefa, UsuarioLogado, "Alteração", objProvDescTarefaAnterior)
            Else
                ' The insert path records no annex.
                InserirProvDescTarefa(oProvDescTarefa)
            End If

            objResultadoExecucao.Sucesso = True
            Return objResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The key order is union person code, then rubric code. The entity comes back whether or not a
    ''' row was found, so callers test RowCount.
    ''' </summary>
    Public Function RetornarProvDescTarefaPorChave(ByVal CodPessoaSindicato As Integer, ByVal codProvDesc As Integer) As ProvDescTarefa

        Try
            Dim oEntidadeProvDescTarefa As New ProvDescTarefa
            oEntidadeProvDescTarefa.LoadByPrimaryKey(CodPessoaSindicato, codProvDesc)
            Return oEntidadeProvDescTarefa

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' This lists every rubric row for one union with its description. The inner join drops any row
    ''' whose rubric has no matching ProvDesc record.
    ''' </summary>
    Public Function RetornarProvDescTarefaPorSindicato(ByVal CodPessoaSindicato As Integer) As ProvDescTarefa

        Try
            Dim oEntidadeProvDescTarefa As New ProvDescTarefa

            oEntidadeProvDescTarefa.Query.AddResultColumn("CodPesSind_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("CodProvDesc_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("ComposicaoHE_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("ComposicaoTarefa_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("DataCad_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("UsrCad_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultExpression("[ProvDesc].[Descricao_PD]", "Descricao_PD")

            ' The join matches ProvDescTarefa.CodProvDesc_PDTar to ProvDesc.CodProvDesc_PD.
            oEntidadeProvDescTarefa.Joins.Add("ProvDesc", JoinParameter.enumJoinType.Inner)
            oEntidadeProvDescTarefa.Joins("ProvDesc").CodProvDesc_PDTar.JoinColumn = "CodProvDesc_PD"

            oEntidadeProvDescTarefa.Where.CodPesSind_PDTar.Operator = DAL.WhereParameter.Operand.Equal
            oEntidadeProvDescTarefa.Where.CodPesSind_PDTar.Value = CodPessoaSindicato

            oEntidadeProvDescTarefa.Query.Load("AND")

            Return oEntidadeProvDescTarefa

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when at least one rubric of the union has a non-zero ComposicaoHE_PDTar, which
    ''' means 1 or 2 under the validation rules above.
    ''' </summary>
    Public Function ConsultaProvDescTarefaComComposicaoHE(ByVal CodPessoaSindicato As Integer) As Boolean

        Try
            Dim oEntidadeProvDescTarefa As New ProvDescTarefa

            oEntidadeProvDescTarefa.Query.AddResultColumn("CodPesSind_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("CodProvDesc_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("ComposicaoHE_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("ComposicaoTarefa_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("DataCad_PDTar")
            oEntidadeProvDescTarefa.Query.AddResultColumn("UsrCad_PDTar")

            oEntidadeProvDescTarefa.Where.CodPesSind_PDTar.Operator = DAL.WhereParameter.Operand.Equal
            oEntidadeProvDescTarefa.Where.CodPesSind_PDTar.Value = CodPessoaSindicato

            oEntidadeProvDescTarefa.Where.ComposicaoHE_PDTar.Operator = DAL.WhereParameter.Operand.Different
            oEntidadeProvDescTarefa.Where.ComposicaoHE_PDTar.Value = 0

            oEntidadeProvDescTarefa.Query.Load("AND")

            If oEntidadeProvDescTarefa.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por gravar o anexo com as parametrizações da composição das rubricas de tarefa
    ''' </summary>
    Public Function GravaAnexoProvDescTarefa(ByVal oProvDescTarefaAtual As Repositorio.ProvDescTarefaInfo, _
                                             ByVal UsuarioLogado As String, ByVal Acao As String, _
                                             ByVal ProvDescTarefaAnterior As ProvDescTarefa) As ResultadoExecucao

        ' The text starts with user, timestamp and action, then the settings. Sucesso becomes True
        ' only when the union is found and the comment is inserted, and the callers in this class
        ' do not read the result.
        Try
            Dim objGerAnexo As New GerAnexo
            Dim stpContent As New System.Text.StringBuilder
            Dim objSindicato As New Repositorio.Sindicato
            Dim objResultadoExecucao As New ResultadoExecucao

            objResultadoExecucao.Sucesso = False

            stpContent.Append("Usuário               : " & UsuarioLogado & vbNewLine)
            stpContent.Append("Data                  : " & DateTime.Now & vbNewLine)
            stpContent.Append(Acao & " de composição das rubricas de tarefa" & vbNewLine & vbNewLine)

            ' For "Alteração" the text lays out two columns, previous values from the loaded
            ' entity and current values from the info object, padded with Space. Every other
            ' action prints only the current values.
            If Acao = "Alteração" Then
                stpContent.Append("Parametrizações anteriores: " & Space(30) & "Parametrizações atuais:" & vbNewLine)
                stpContent.Append("Cod. Pesssoa Sindicato    : " & ProvDescTarefaAnterior.CodPesSind_PDTar & Space(26) & oProvDescTarefaAtual.CodPesSind_PDTar & vbNewLine & _
                                  "Cod. Rubrica    : " & ProvDescTarefaAnterior.CodProvDesc_PDTar & Space(27) & oProvDescTarefaAtual.CodProvDesc_PDTar & vbNewLine & _
                                  "Composição de tarefa      : " & ProvDescTarefaAnterior.ComposicaoTarefa_PDTar & Space(29) & oProvDescTarefaAtual.ComposicaoTarefa_PDTar & vbNewLine & _
                                  "Composição de hora extra  : " & ProvDescTarefaAnterior.ComposicaoHE_PDTar & Space(29) & oProvDescTarefaAtual.ComposicaoHE_PDTar & vbNewLine)
            Else
                stpContent.Append("Cod. Pesssoa Sindicato    : " & oProvDescTarefaAtual.CodPesSind_PDTar & vbNewLine & _
                                  "Cod. Rubrica              : " & oProvDescTarefaAtual.CodProvDesc_PDTar & vbNewLine & _
                                  "Composição de tarefa      : " & oProvDescTarefaAtual.ComposicaoTarefa_PDTar & vbNewLine & _
                                  "Composição de hora extra  : " & oProvDescTarefaAtual.ComposicaoHE_PDTar & vbNewLine)
            End If
            'Inserindo anexo no sindicato
            If Not String.IsNullOrEmpty(stpContent.ToString) Then
                ' The union lookup supplies CodigoSind_Sind for the group key, for example
                ' "SINDICATO " plus the code, uppercased. If the union is missing, nothing is
                ' stored and Sucesso stays False.
                objSindicato = Me.ConsultaSindicatoPeloCodigoPessoa(oProvDescTarefaAtual.CodPesSind_PDTar)
                If objSindicato.RowCount > 0 Then
                    objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("SINDICATO " & objSindicato.CodigoSind_Sind), stpContent.ToString, DateTime.Now, _
                                                  UsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    ' The links are updated after the comment is inserted, using the same
                    ' uppercased group key and the Comentario annex type.
                    objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("SINDICATO " & objSindicato.CodigoSind_Sind), "", True)
                    objResultadoExecucao.Sucesso = True
                End If
            End If
            Return objResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Pesquisa o sindicato pelo código de pessoa
    ''' </summary>
    ''' <param name="codigoPessoa">Código de pessoa do sindicato</param>
    ''' <returns>
    ''' Objeto sindicato
    ''' Dados da consulta por codigo de pessoa
    ''' </returns>
    Public Function ConsultaSindicatoPeloCodigoPessoa(ByVal codigoPessoa As Integer) As Sindicato

        ' The person-code filter is added only for positive codes. For zero or negative codes the
        ' load runs without that condition, so callers must check RowCount and cannot rely on an
        ' exact match.
        Dim objEntidade As New Sindicato

        Try
            With objEntidade
                If codigoPessoa > 0 Then
                    .Where.CodPes_Sind.Operator = DAL.WhereParameter.Operand.Equal
                    .Where.CodPes_Sind.Value = codigoPessoa
                End If

                .Query.Load("AND")
            End With

            Return objEntidade

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Pesquisa o sindicato pelo código do sindicato
    ''' </summary>
    ''' <param name="codigoSindicato">Código do sindicato</param>
    ''' <returns>
    ''' Objeto sindicato
    ''' Dados da consulta por codigo do sindicato
    ''' </returns>
    Public Function ConsultaSindicatoPeloCodigoSindicato(ByVal codigoSindicato As String) As Sindicato

        Dim objEntidade As New Sindicato

        Try
            With objEntidade

                ' Concatenating with "" turns Nothing into "", so both a null and an empty code
                ' skip the filter.
                If codigoSindicato & "" <> "" Then
                    .Where.CodigoSind_Sind.Operator = DAL.WhereParameter.Operand.Equal
                    .Where.CodigoSind_Sind.Value = codigoSindicato
                End If

                .Query.Load("AND")

            End With

            Return objEntidade

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The query checks whether a SindFuncao row links this union person code to the function
    ''' number. Both values are Integer parameters formatted into the SQL text.
    ''' </summary>
    Public Function VerificaSeSindicatoEstaVinculadoAFuncao(ByVal CodigoSindicato As Integer, ByVal NumeroFuncao As Integer) As Boolean
        Dim RecHelper As New RecordsetClass
        Dim strSelect As String
        strSelect = String.Format("SELECT CodPesSind_SF FROM SindFuncao WHERE CodPesSind_SF = {0} AND NumFunc_SF = {1}", CodigoSindicato, NumeroFuncao)

        Dim objEntidade As New Sindicato
        Try
            Return objEntidade.LoadSqlRecordset(strSelect).RecordCount > 0

        Catch ex As Exception
            Throw
        End Try
    End Function
#Region "Consulta Contribuição Sindical por funcionario"
    ''' <summary>
    ''' Consulta Contribuicoes Sindicais por CodigoProventoDesconto
    ''' </summary>
    ''' <param name="codigoProventoDesconto">Código do provento/desconto</param>
    ''' <remarks> 
    ''' Método desenvolvido em 11/01/2010 
    '''  </remarks>
    Public Function consultarContribuicoesSindicaisPorProventoDesconto(ByVal codigoProventoDesconto As Integer) As SindContribuicao

        ' Returns every SindContribuicao column plus the person's name. It inner-joins Sindicato
        ' and Pessoas on CodPes_SindCont, so contributions without a matching union or person are
        ' left out. Results are ordered by rubric code.
        Dim objEntidade As New SindContribuicao

        Try
            With objEntidade
                .Query.AddResultExpression("SindContribuicao.*")
                .Query.AddResultColumn("Nome_pes")
                .Joins.Add("Sindicato", JoinParameter.enumJoinType.Inner)
                .Joins("Sindicato").CodPes_SindCont.JoinColumn = "CodPes_Sind"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodPes_SindCont.JoinColumn = "Cod_pes"

                .Where.CodProvDesc_SindCont.Value = codigoProventoDesconto

                .Query.AddOrderBy("CodProvDesc_SindCont", DAL.WhereParameter.Dir.ASC)

                .Query.Load("AND")
            End With

            Return objEntidade

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Computes the employee's payroll base for one payroll date: the sum of provento rubrics minus
    ''' the sum of desconto rubrics. It returns 0 when there are no rows or the difference is not
    ''' positive.
    ''' </summary>
    Private Function BuscaBaseCalculoContruibuicaoSindicalFolha(ByVal NumCapRH As Integer, ByVal DataFolha As Date, ByVal Tipo As TipoCalculoPD) As Double
        'BASE DE DESCONTO
        Dim StrSQL As New Text.StringBuilder

        Dim RsProvDesc As Recordset
        Dim objEntidade As New Repositorio.PrdSrv
        Dim objProvDesc As New GerProventoDesconto
        Dim objEvent As New EnProventoDesconto

        Dim Result As Double = 0

        Try
            With StrSQL
                ' The inner query yields one row per Tipo_PD with the amount in either the credit
                ' or the debit column. The outer query subtracts them. For example, proventos of
                ' 3500 and descontos of 500 give BaseMensal 3000.
                .Append(" SELECT NumCapRH_PDCM, DataFolha_PDCM, (SUM(BaseCredMensal) - SUM(BaseDescMensal)) As BaseMensal " & vbNewLine)
                .Append("   FROM   ( " & vbNewLine)
                .Append("            SELECT NumCapRH_PDCM, DataFolha_PDCM, COALESCE((CASE WHEN Tipo_PD = 'P' THEN SUM(Valor_PDCM) END),0) AS BaseCredMensal, " & vbNewLine)
                .Append("                   COALESCE((CASE WHEN Tipo_PD = 'D' THEN SUM(Valor_PDCM) END),0) AS BaseDescMensal " & vbNewLine)
                .Append("            FROM   VwProvDescCalcMes " & vbNewLine)
                .Append("            WHERE  NumCapRH_PDCM = " & NumCapRH & vbNewLine)
                .Append("                 AND ContSindical_PD = 0 " & vbNewLine)
                .Append("                 AND DataFolha_PDCM = '" & Format(DataFolha, "yyyy-MM-dd") & "'" & vbNewLine)
                ' Rubrics flagged ContSindical_PD, code 100, the list returned by
                ' GetEventosFixos(38) and the SalarioMaternidadeEmpCidada rubric are excluded from
                ' the base.
                .Append("                 And CodProvDesc_PDCM Not IN (100, " & objProvDesc.GetEventosFixos(38, False, ",") & ", " & objEvent.SalarioMaternidadeEmpCidada.Codigo & ") " & vbNewLine)

                ' With BaseExtra or SalExtra only rubrics 700 to 799 count. Otherwise SalTotal
                ' keeps every rubric, and without SalTotal rubrics 700 to 799 are excluded.
                If Tipo.BaseExtra Or Tipo.SalExtra Then
                    .Append("AND CodProvDesc_PDCM >= 700 And CodProvDesc_PDCM <= 799" & vbNewLine)
                Else
                    If Tipo.SalTotal = False Then
                        .Append("AND (CodProvDesc_PDCM < 700 OR CodProvDesc_PDCM > 799)" & vbNewLine)
                    End If
                End If

                .Append("            GROUP BY NumCapRH_PDCM, DataFolha_PDCM, Tipo_PD " & vbNewLine)
                .Append("       ) CALCULO " & vbNewLine)
                .Append("   GROUP BY NumCapRH_PDCM, DataFolha_PDCM ")

            End With

            RsProvDesc = objEntidade.LoadSqlRecordset(StrSQL.ToString())

            ' An empty result leaves BOF True and returns 0. A zero or negative BaseMensal also
            ' returns 0, so callers never receive a negative base.
            If Not RsProvDesc.BOF Then
                If RsProvDesc.Fields("BaseMensal").Value > 0 Then
                    Result = RsProvDesc.Fields("BaseMensal").Value
                End If
            End If

            Return Result

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same provento-minus-desconto base as the payroll version, but it reads termination rubrics
    ''' joined to Rescisao for one employee and termination number. It also excludes rubric 301 and
    ''' the SalarioFamiliaRescisao rubric.
    ''' </summary>
    Private Function BuscaBaseCalculoContruibuicaoSindicalRescisao(ByVal TipoCalc As Byte, ByVal NumCapRH As Integer, ByVal NumRes As Integer, ByVal Tipo As TipoCalculoPD) As Double
        'BASE DE DESCONTO
        Dim StrSQL As New Text.StringBuilder

        Dim RsProvDesc As Recordset
        Dim objEntidade As New Repositorio.PrdSrv
        Dim objProvDesc As New GerProventoDesconto
        Dim objEvent As New EnProventoDesconto

        Dim Result As Double = 0

        Try
            With StrSQL
                .Append(" Select  NumCapRH_PdRes, DataRescisao_Res, (SUM(BaseCredMensal) - SUM(BaseDescMensal)) As BaseMensal  " & vbNewLine)
                .Append("      FROM( " & vbNewLine)
                .Append("               SELECT NumCapRH_PdRes, Rescisao.DataRescisao_Res, COALESCE((CASE WHEN Tipo_PD = 'P' THEN SUM(Valor_PDres) END),0) AS  BaseCredMensal,  " & vbNewLine)
                .Append("                      COALESCE((CASE WHEN Tipo_PD = 'D' THEN SUM(Valor_PDres) END),0) AS  BaseDescMensal  " & vbNewLine)
                .Append("               From VwProvDescRescisao   " & vbNewLine)
                .Append("               INNER Join Rescisao ON NumCapRH_PdRes =NumCapRH_Res " & vbNewLine)
                .Append("               And NumRes_PdRes = Num_Res " & vbNewLine)
                .Append("               WHERE  NumCapRH_PdRes = " & NumCapRH & vbNewLine)
                .Append("               And ContSindical_PD = 0 " & vbNewLine)
                .Append("               And CodProvDesc_PDres Not IN (100,301, " & objEvent.SalarioFamiliaRescisao.Codigo & ", " & objProvDesc.GetEventosFixos(38, False, ",") & ",")
                .Append("               " & objEvent.SalarioMaternidadeEmpCidada.Codigo & ") " & vbNewLine)

                If Tipo.BaseExtra Or Tipo.SalExtra Then
                    .Append("AND CodProvDesc_PDres >= 700 And CodProvDesc_PDres <= 799" & vbNewLine)
                Else
                    If Tipo.SalTotal = False Then
                        .Append("AND (CodProvDesc_PDres < 700 OR CodProvDesc_PDres > 799)" & vbNewLine)
                    End If
                End If

                .Append("               And Num_Res = " & NumRes & vbNewLine)

                ' TipoCalc 1 keeps only rubrics with VerbaDec_PD = 1. Any other value keeps only
                ' rubrics with DecTerceiro_PD = 0. CalculaContruibicaoSindical passes 1 for the
                ' payroll base type and 2 for the 13th-salary base type.
                If TipoCalc = 1 Then
                    .Append("               AND VerbaDec_PD = 1" & vbNewLine)
                Else
                    .Append("               AND DecTerceiro_PD = 0" & vbNewLine)
                End If
                .Append("               GROUP BY NumCapRH_PDres, DataRescisao_Res, Tipo_PD  " & vbNewLine)
                .Append("           ) CALCULO  " & vbNewLine)
                .Append("GROUP BY NumCapRH_PDres, DataRescisao_Res  " & vbNewLine)

            End With

            RsProvDesc = objEntidade.LoadSqlRecordset(StrSQL.ToString())

            If Not RsProvDesc.BOF Then
                If RsProvDesc.Fields("BaseMensal").Value > 0 Then
                    Result = RsProvDesc.Fields("BaseMensal").Value
                End If
            End If

            Return Result

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sums the 13th-salary amounts held in the table whose name is passed in, for one employee.
    ''' Each rubric's type and flags come from the most specific rubric definition available.
    ''' </summary>
    Private Function BuscaBaseCalculoContruibuicaoSindical13(ByVal NumCapRH As Integer, ByVal TabProvDescDecTerc As String) As Double
        'BASE DE DESCONTO
        Dim StrSQL As New Text.StringBuilder

        Dim RsProvDesc As Recordset
        Dim objEntidade As New Repositorio.PrdSrv

        Dim Result As Double = 0

        Try
            With StrSQL

                .Append(" SELECT NumCapRH_Temp, (SUM(BaseCredMensal) - SUM(BaseDescMensal)) As BaseMensal " & vbNewLine)
                ' The nested CASE picks the employee-level definition (PDF) when present, else the
                ' company-level one (PDE), else the general one (PD). The same order is repeated
                ' for ContSindical_PD, DecTerceiro_PD and the GROUP BY.
                .Append("  FROM   ( SELECT NumCapRH_Temp, COALESCE((CASE WHEN (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.Tipo_PD ELSE " & vbNewLine)
                .Append("  " & StrDup(10, vbTab) & "              (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.Tipo_PD ELSE PDF.Tipo_PD END) END) = 'P' THEN SUM(Valor_Temp) END),0) AS BaseCredMensal, " & vbNewLine)
                .Append("           COALESCE((CASE WHEN (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.Tipo_PD ELSE" & vbNewLine)
                .Append("                               (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.Tipo_PD ELSE PDF.Tipo_PD END) END) = 'D' THEN SUM(Valor_Temp) END),0) AS BaseDescMensal " & vbNewLine)
                .Append("           FROM " & TabProvDescDecTerc & vbNewLine)
                .Append("           INNER JOIN CapacitacaoRH ON Num_CapRH = NumCapRH_Temp " & vbNewLine)
                ' PD is the definition with no company and no employee. PDE matches the employee's
                ' company with no employee. PDF matches both company and employee. PDE and PDF
                ' must also have AtInat_PD = 0.
                .Append("           LEFT JOIN vwProvDesc PD ON PD.CodProvDesc_PD = CodProvDesc_temp   AND PD.NumCapRH_PDFunc = 0 AND PD.CodEmp_PDEmp = 0  " & vbNewLine)
                .Append("           LEFT JOIN vwProvDesc PDE ON PDE.CodProvDesc_PD = CodProvDesc_temp AND PDE.CodEmp_PDEmp = CapacitacaoRH.Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0 AND PDE.AtInat_PD = 0 " & vbNewLine)
                .Append("           LEFT JOIN vwProvDesc PDF ON PDF.CodProvDesc_PD = CodProvDesc_temp AND PDF.CodEmp_PDEmp = CapacitacaoRH.Empresa_CapRH AND PDF.NumCapRH_PDFunc = NumCapRH_Temp AND PDF.AtInat_PD = 0 " & vbNewLine)
                .Append("           WHERE NumCapRH_Temp = " & NumCapRH & vbNewLine)
                ' Only rubrics whose resolved ContSindical_PD and DecTerceiro_PD are both 0 count
                ' toward the base.
                .Append("           AND (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.ContSindical_PD ELSE " & vbNewLine)
                .Append("           (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.ContSindical_PD ELSE PDF.ContSindical_PD END) END) = 0 " & vbNewLine)
                .Append("           AND (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.DecTerceiro_PD ELSE " & vbNewLine)
                .Append("           (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.DecTerceiro_PD ELSE PDF.DecTerceiro_PD END) END) = 0  " & vbNewLine)
                .Append("           GROUP BY NumCapRH_Temp, " & vbNewLine)
                .Append("           (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.Tipo_PD ELSE " & vbNewLine)
                .Append("           (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.Tipo_PD ELSE PDF.Tipo_PD END) END) " & vbNewLine)
                .Append("       ) CALCULO " & vbNewLine)
                .Append("   GROUP BY NumCapRH_Temp ")

            End With

            RsProvDesc = objEntidade.LoadSqlRecordset(StrSQL.ToString())

            If Not RsProvDesc.BOF Then
                If RsProvDesc.Fields("BaseMensal").Value > 0 Then
                    Result = RsProvDesc.Fields("BaseMensal").Value
                End If
            End If

            Return Result

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the contribution rows for one employee and union. The columns Tipo_ContMes,
    ''' Mes_ContMes and TipoDesconto are exactly what CalculaContruibicaoSindical reads from the row
    ''' it receives.
    ''' </summary>
    Public Function BuscaContribuicaoSindicalPorFuncionarioETipoContrib(ByVal NumCapRH As Integer, ByVal CodSindicato As String, ByVal TipoContribuicao As String) As Recordset
        Dim StrSQL As New Text.StringBuilder

        Dim RsCont As Recordset
        Dim objEntidade As New Repositorio.PrdSrv

        Dim Result As Recordset
        Try
            With StrSQL

                .Append("SELECT Tipo_ContMes , Mes_ContMes,CodProvDesc_SindCont, TabSind.TipoCalculo_PD," & vbNewLine)
                .Append("TipoDecTerc_SindCont AS TipoDesconto" & vbNewLine)
                .Append("FROM SindContMes" & vbNewLine)
                ' The derived table resolves Porcentual_PD and TipoCalculo_PD for each union
                ' contribution rubric, using the PDF, then PDE, then PD precedence. It is tied to
                ' the employee through CapacitacaoRH.CodPesSind_CapRh.
                .Append("INNER JOIN (SELECT (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.Porcentual_PD ELSE " & vbNewLine)
                .Append("           (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.Porcentual_PD ELSE PDF.Porcentual_PD END) END) AS Porcentual_PD," & vbNewLine)
                .Append("           (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.TipoCalculo_PD ELSE " & vbNewLine)
                .Append("           (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.TipoCalculo_PD ELSE PDF.TipoCalculo_PD END) END) TipoCalculo_PD, " & vbNewLine)
                .Append("           SindContribuicao.CodPes_SindCont, SindContribuicao.Tipo_SindCont, SindContribuicao.CodProvDesc_SindCont, " & vbNewLine)
                .Append("           SindContribuicao.TipoDecTerc_SindCont, CapacitacaoRH.Num_CapRH" & vbNewLine)
                .Append("           From SindContribuicao" & vbNewLine)
                .Append("           INNER JOIN CapacitacaoRH ON SindContribuicao.CodPes_SindCont = CapacitacaoRH.CodPesSind_CapRh " & vbNewLine)
                .Append("           LEFT JOIN vwProvDesc PD ON PD.CodProvDesc_PD = CodProvDesc_SindCont   AND PD.NumCapRH_PDFunc = 0 AND PD.CodEmp_PDEmp = 0 " & vbNewLine)
                .Append("           LEFT JOIN vwProvDesc PDE ON PDE.CodProvDesc_PD = CodProvDesc_SindCont AND PDE.CodEmp_PDEmp = CapacitacaoRH.Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0 AND PDE.AtInat_PD = 0 " & vbNewLine)
                .Append("           LEFT JOIN vwProvDesc PDF ON PDF.CodProvDesc_PD = CodProvDesc_SindCont AND PDF.CodEmp_PDEmp = CapacitacaoRH.Empresa_CapRH AND PDF.NumCapRH_PDFunc = CapacitacaoRH.Num_CapRH AND PDF.AtInat_PD = 0 " & vbNewLine)
                ' Monthly rows join to the contributions on union person code, contribution type
                ' and TipoDecTerc, so each month row is matched only to a contribution of the same
                ' kind.
                .Append(") as TabSind ON TabSind.CodPes_SindCont = SindContMes.CodPes_ContMes " & vbNewLine)
                .Append("AND TabSind.Tipo_SindCont = SindContMes.Tipo_ContMes " & vbNewLine)
                .Append("AND tabSind.TipoDecTerc_SindCont = SindContMes.TipoDecTerc_ContMes " & vbNewLine)
                ' Both text arguments pass through FormatarListaInteiros, so only integer text
                ' reaches the SQL. Non-numeric input throws before the query runs.
                .Append("WHERE CodPes_ContMes = " & FormatarListaInteiros(CodSindicato) & vbNewLine)
                .Append("AND Num_CapRH = " & NumCapRH & vbNewLine)
                .Append("AND TipoDecTerc_ContMes in (" & FormatarListaInteiros(TipoContribuicao) & ")" & vbNewLine)
                ' Grouping collapses duplicate rows that the rubric joins can produce for the same
                ' type, month, rubric, calculation type and discount type.
                .Append("GROUP BY Tipo_ContMes , Mes_ContMes,CodProvDesc_SindCont, TabSind.TipoCalculo_PD, TabSind.TipoDecTerc_SindCont" & vbNewLine)
            End With


            RsCont = objEntidade.LoadSqlRecordset(StrSQL.ToString())

        Catch ex As Exception
            Throw ex
        End Try

        Result = RsCont

        Return Result


    End Function

    ''' <summary>
    ''' Splits on commas, parses each trimmed item as a Long using the invariant culture and joins
    ''' the items back. For example " 12, 007,-3" becomes "12,7,-3". An empty item or non-numeric
    ''' text throws FormatException, a value beyond Long throws OverflowException, and Nothing fails
    ''' at Split.
    ''' </summary>
    Private Shared Function FormatarListaInteiros(ByVal valores As String) As String
        Dim itens() As String = valores.Split(","c)
        For i As Integer = 0 To itens.Length - 1
            itens(i) = Long.Parse(itens(i).Trim(), System.Globalization.NumberStyles.Integer, _
                                  System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Opcao is the employee's setting for this contribution: 0 never charges, 1 charges in the
    ''' configured month, and 2 charges proportionally after admission. Any other Opcao returns
    ''' False.
    ''' </summary>
    Private Function ValidarLancamentoContribuicaoSind(ByVal Opcao As Byte, ByVal MesContrib As Integer, ByVal DataCalculo As Date, ByVal DataAdmissao As Date) As Boolean
        Dim ValidarLanc As Boolean = False

        Try
            Select Case Opcao
                Case 0 'Não
                    Return False

                Case 1  'Mensal

                    If MesContrib = Month(DataCalculo) Then
                        ValidarLanc = True
                    End If

                Case 2  'Proporcional

                    ' Proportional charging applies only in the month after admission, compared as
                    ' month and year. For an admission in March, only an April calculation
                    ' qualifies; MesContrib 3 or 4 then passes and MesContrib 5 fails because it
                    ' is above 4.
                    If Format(DateAdd("M", 1, DataAdmissao), "MM/yyyy") = Format(DataCalculo, "MM/yyyy") Then
                        ValidarLanc = True
                        If MesContrib > CDbl(Format(DateAdd("M", 1, DataAdmissao), "MM")) Then
                            ValidarLanc = False
                        End If
                    End If
            End Select

            Return ValidarLanc

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies the union row into a DTO. Nullable columns become 0, False or Nothing. Per-union
    ''' settings are read from general configuration keyed by the union person code. A missing union
    ''' or a zero code returns the default DTO instead.
    ''' </summary>
    Public Function RetornarDadosSindicato(ByVal codPesSind As Integer) As DTOSindicato
        Try
            Dim dto As New DTOSindicato
            Dim objSindicato As New Sindicato
            Dim objConfiguracoesUAU As New GerConfiguracoesUAU


            ' For an Integer, Nothing equals 0, so a zero code goes straight to the defaults.
            If codPesSind <> Nothing Then
                objSindicato = Me.ConsultaSindicatoPeloCodigoPessoa(codPesSind)
                If objSindicato.RowCount > 0 Then
                    With dto
                        .AbonoAssid_Sind = objSindicato.AbonoAssid_Sind
                        ' Each IsColumnNull guard keeps a database NULL from reaching the DTO
                        ' property. The column name in quotes must match the entity's column name
                        ' exactly.
                        If objSindicato.IsColumnNull("Anexos_Sind") Then
                            .Anexos_Sind = 0
                        Else
                            .Anexos_Sind = objSindicato.Anexos_Sind
                        End If
                        .AssidHoraExt_Sind = objSindicato.AssidHoraExt_Sind
                        .AvisoPrevioCompoeInd_Sind = objSindicato.AvisoPrevioCompoeInd_Sind
                        .AvisoPrevioDia_Sind = objSindicato.AvisoPrevioDia_Sind
                        .AvisoPrevioIndeniz_Sind = objSindicato.AvisoPrevioIndeniz_Sind
                        .AvisoPrevioNovo_Sind = objSindicato.AvisoPrevioNovo_Sind
                        .CalcSobreAqFer_Sind = objSindicato.CalcSobreAqFer_Sind
                        .CodigoSind_Sind = objSindicato.CodigoSind_Sind
                        .CodPes_Sind = objSindicato.CodPes_Sind
                        If objSindicato.IsColumnNull("DataAlt_Sind") Then
                            .DataAlt_Sind = Nothing
                        Else
                            .DataAlt_Sind = objSindicato.DataAlt_Sind
                        End If
                        .DataCad_Sind = objSindicato.DataCad_Sind
                        If objSindicato.IsColumnNull("DataDissidio_Sind") Then
                            .DataDissidio_Sind = Nothing
                        Else
                            .DataDissidio_Sind = objSindicato.DataDissidio_Sind
                        End If
                        .FeriasConvencao_Sind = objSindicato.FeriasConvencao_Sind
                        .FolhaLicenca_Sind = objSindicato.FolhaLicenca_Sind
                        If objSindicato.IsColumnNull("InsalubHoraExt_Sind") Then
                            .InsalubHoraExt_Sind = False
                        Else
                            .InsalubHoraExt_Sind = objSindicato.InsalubHoraExt_Sind
                        End If
                        ' The key has the form "EstabMatern_" plus the union person code, in
                        ' section "Estabilidade". The fallback "5" matches the IntMesesEstabMatern
                        ' value in RetornaInicializacaoSindicatoDTO.
                        .IntMesesEstabMatern = objConfiguracoesUAU.ConsultarConfigGerais("Estabilidade", String.Format("EstabMatern_{0}", objSindicato.CodPes_Sind), "5")
                        .MaiorRemHoraExt_Sind = objSindicato.MaiorRemHoraExt_Sind
                        If objSindicato.IsColumnNull("MaiorRemun_Sind") Then
                            .MaiorRemun_Sind = 0
                        Else
                            .MaiorRemun_Sind = objSindicato.MaiorRemun_Sind
                        End If
                        .MediaHoraExtraQtde_Sind = objSindicato.MediaHoraExtraQtde_Sind
                        If objSindicato.IsColumnNull("MediasAvisoPrevioSeparado_Sind") Then
                            .MediasAvisoPrevioSeparado_Sind = False
                        Else
                            .MediasAvisoPrevioSeparado_Sind = objSindicato.MediasAvisoPrevioSeparado_Sind
                        End If
                        If objSindicato.IsColumnNull("NumMesesMaior_Sind") Then
                            .NumMesesMaior_Sind = 0
                        Else
                            .NumMesesMaior_Sind = objSindicato.NumMesesMaior_Sind
                        End If
                        If objSindicato.IsColumnNull("NumMeses_Sin") Then
                            .NumMeses_Sin = 0
                        Else
                            .NumMeses_Sin = objSindicato.NumMeses_Sin
                        End If
                        If objSindicato.IsColumnNull("ParametroQtde_Sind") Then
                            .ParametroQtde_Sind = 0
                        Else
                            .ParametroQtde_Sind = objSindicato.ParametroQtde_Sind
                        End If
                        If objSindicato.IsColumnNull("PericulHoraExt_Sind") Then
                            .PericulHoraExt_Sind = False
                        Else
                            .PericulHoraExt_Sind = objSindicato.PericulHoraExt_Sind
                        End If
                        If objSindicato.IsColumnNull("PorcAssist_Sind") Then
                            .PorcAssist_Sind = 0
                        Else
                            .PorcAssist_Sind = objSindicato.PorcAssist_Sind
                        End If
                        .PorcFatorDSR_Sind = objSindicato.PorcFatorDSR_Sind
                        .PorcReducaoValeTrans_Sind = objSindicato.PorcReducaoValeTrans_Sind
                        If objSindicato.IsColumnNull("PorcValeTrans_Sind") Then
                            .PorcValeTrans_Sind = 0
                        Else
                            .PorcValeTrans_Sind = objSindicato.PorcValeTrans_Sind
                        End If
                        .QtdeAnoAvisoPrevio_Sind = objSindicato.QtdeAnoAvisoPrevio_Sind
                        .QtdeHorasDia_Sind = objSindicato.QtdeHorasDia_Sind
                        .QtdeHorasMensal_Sind = objSindicato.QtdeHorasMensal_Sind
                        If objSindicato.IsColumnNull("QtdeMesesAvisoPrevio_Sind") Then
                            .QtdeMesesAvisoPrevio_Sind = 0
                        Else
                            .QtdeMesesAvisoPrevio_Sind = objSindicato.QtdeMesesAvisoPrevio_Sind
                        End If
                        ' Each rubric setting is looked up as name_plus_union_code in section
                        ' "EventoSindicato". The fallback literals are the same ones
                        ' RetornaInicializacaoSindicatoDTO uses, so a found union and a missing
                        ' one default alike.
                        .StrConsPD_Ass = objConfiguracoesUAU.ConsultarConfigGerais("EventoSindicato", String.Format("AssiduidadeSindicato_{0}", objSindicato.CodPes_Sind), "217")
                        .StrConsPD_Faltas = objConfiguracoesUAU.ConsultarConfigGerais("EventoSindicato", String.Format("Faltas_{0}", objSindicato.CodPes_Sind), "152")
                        .StrConsPD_FaltasAtras = objConfiguracoesUAU.ConsultarConfigGerais("EventoSindicato", String.Format("FaltasEmAtraso_{0}", objSindicato.CodPes_Sind), "164")
                        .StrConsPD_FaltasDSR = objConfiguracoesUAU.ConsultarConfigGerais("EventoSindicato", String.Format("FaltasSobreDSR_{0}", objSindicato.CodPes_Sind), "954")
                        .StrConsPD_Ins = objConfiguracoesUAU.ConsultarConfigGerais("EventoSindicato", String.Format("InsalubridadeSindicato_{0}", objSindicato.CodPes_Sind), "226")
                        .StrConsPD_Per = objConfiguracoesUAU.ConsultarConfigGerais("EventoSindicato", String.Format("PericulosidadeSindicato_{0}", objSindicato.CodPes_Sind), "215")
                        .StrConsPD_Refeicao = objConfiguracoesUAU.ConsultarConfigGerais("EventoSindicato", String.Format("ProventoRefeicao_{0}", objSindicato.CodPes_Sind), "0")

                        .TarefaBaseHoraExtra_Sind = objSindicato.TarefaBaseHoraExtra_Sind
                        .Tarefa_Sind = objSindicato.Tarefa_Sind
                        .TempoCompletado_Sind = objSindicato.TempoCompletado_Sind
                        If objSindicato.IsColumnNull("TodosMesesFer_Sind") Then
                            .TodosMesesFer_Sind = False
                        Else
                            .TodosMesesFer_Sind = objSindicato.TodosMesesFer_Sind
                        End If
                        .TrctPortaria_Sind = objSindicato.TrctPortaria_Sind
                        .AvisoIndenizIntegralAcordo_Sind = objSindicato.AvisoIndenizIntegralAcordo_Sind
                        .UsrAlt_Sind = objSindicato.UsrAlt_Sind
                        .UsrCad_Sind = objSindicato.UsrCad_Sind
                        .RemuneracaoUmTercoFer_Sind = objSindicato.RemuneracaoUmTercoFer_Sind
                    End With
                Else
                    ' A code with no union row gets the same defaults as a zero code.
                    dto = Me.RetornaInicializacaoSindicatoDTO()
                End If
            Else
                dto = Me.RetornaInicializacaoSindicatoDTO()
            End If

            Return dto

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The union counts as linked when the join with AcordoReajuste returns at least one row, which
    ''' is when BOF is False.
    ''' </summary>
    Public Function VerificaSeSindicatoTemAcordoVinculado(ByVal CodigoSindicato As Integer) As Boolean
        Dim objSindicato As New Sindicato
        Dim sql As String
        Try
            sql = String.Format("SELECT CodPes_Sind FROM Sindicato INNER JOIN AcordoReajuste " + _
                               String.Format("ON CodPes_Sind = CodPesSind_Reaj WHERE CodPes_Sind = {0}", CodigoSindicato))

            If Not objSindicato.LoadSqlRecordset(sql).BOF Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Treats qtde as hours.minutes and converts it to decimal hours. qtde receives the decimal
    ''' value and qtdeConv the rounded hours.minutes form. Both start as the input, and they stay
    ''' equal when no conversion applies.
    ''' </summary>
    Public Sub VerificaCalculaFracaoHorasEmMinutos(ByRef qtde As Double, ByRef qtdeConv As Double _
                                                 , ByVal codProvdesc As String, ByVal numCapRh As Integer, ByVal codEmp As Integer)
        Dim objProvDesc As New GerProventoDesconto
        Dim rsProvDesc As Recordset = New RecordsetClass
        Try
            qtdeConv = qtde

            ' SÓ CONVERTE QUANDO FOR DIFERENTE DO EVENTO FALTAS CONVERTIDAS
            If codProvdesc <> "103" Then
                ' Rubric "103" is skipped, so both outputs keep the original value.
                rsProvDesc = objProvDesc.CarregaBuscaProvDesc(2, Nothing, numCapRh, codEmp, codProvdesc, True, True, True, True, "", False, "")

                If Not rsProvDesc.EOF Then
                    ' Only rubrics whose DiasHoras_PD is "H" are converted. A rubric that is not
                    ' found, or a day-based rubric, leaves both outputs equal to the input.
                    If rsProvDesc.Fields("DiasHoras_PD").Value = "H" Then
                        qtde = qtdeConv - Int(qtdeConv)

                        If qtde > 0 Then

                            ' Trace for 8.30: the fraction 0.30 becomes 30/60 = 0.5, so qtde is
                            ' 8.5. Back-converting 0.5 × 60 / 100 gives 0.30, so qtdeConv is 8.30.
                            ' A fraction of .75 becomes 1.25, giving 9.25 and qtdeConv 9.15.
                            qtde = (qtde * 100) / 60
                            qtde = qtde + Int(qtdeConv)
                            qtdeConv = qtde - Int(qtde)
                            qtdeConv = (qtdeConv * 60) / 100
                            qtdeConv = Int(qtde) + qtdeConv
                            qtdeConv = MetodosGerais.ArredN(qtdeConv, 2)
                            qtde = MetodosGerais.ArredN(qtde, 2)
                        Else
                            ' A whole number has no minutes part, so qtde is restored from
                            ' qtdeConv unchanged.
                            qtde = qtdeConv
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Works on the current row of ContSind only. It returns a two-element string array, value and
    ''' then percentage. It stays {"0","0"} when the row set is empty, the rubric is Nothing, the
    ''' contribution type is null, the month check fails or the calculation does not match a type.
    ''' </summary>
    Public Function CalculaContruibicaoSindical(ByVal infProvDesc As Repositorio.ProvDescInfo, ByVal NumCapRH As Integer, ByVal Empresa As Integer, ByVal TipoSalario As TipoSalario, _
                        ByVal DataFolha As Date, ByVal FuncFolha As Recordset, ByVal EmDemissao As Boolean, ByVal ConfigTelaApenasSalBase As Boolean, ByVal VlrTribINSS As Double, _
                        ByVal VlrTribINSSFer As Double, ByVal ContSind As Recordset, _
                        Optional ByVal NumRes As Integer = 0, Optional ByVal TabProvDescDecTerc As String = "") As String()

        Dim objProvDesc As New GerProventoDesconto
        Dim TipoCalculo As New TipoCalculoPD
        Dim objGerCalculoFolha As New GerCalculoFolha

        Dim VetDados() As Double
        Dim TipoContribuicao As Byte
        Dim ValidarContSind As Boolean
        Dim TipoBase As Byte

        Dim Result As String = "0|0"

        Dim BaseDescContribuicao As Double = 0
        Dim BaseDescricao As Double
        Dim SalariosSindicato As Double

        ' An empty contribution row set or a missing rubric skips everything and keeps the "0|0"
        ' default.
        If ContSind.BOF = False Then
            If Not infProvDesc Is Nothing Then
                TipoCalculo.BuscaTipoCalculoProvDesc(infProvDesc.TipoCalculo_PD)

                ' TipoDesconto is the alias for TipoDecTerc_SindCont from
                ' BuscaContribuicaoSindicalPorFuncionarioETipoContrib: 0 is the payroll base and 1
                ' is the 13th-salary base. Other values leave the salary and base at 0.
                TipoBase = ContSind.Fields("TipoDesconto").Value

                Select Case TipoBase
                    Case 0 'TIPO DO DESCONTO FOLHA

                        ' An hourly worker's salary is the rate times the hours. For example, 20 ×
                        ' 220 gives 4400, and adding a queried base of 600 makes
                        ' BaseDescContribuicao 5000.
                        SalariosSindicato = FuncFolha.Fields("Renda_SalF").Value
                        If TipoSalario.Horista Then SalariosSindicato = SalariosSindicato * FuncFolha.Fields("HoraTrab_CapRh").Value
                        ' With BaseExtra the fixed salary is dropped, so the base is only the
                        ' 700–799 rubric sum from the query.
                        If TipoCalculo.BaseExtra Then SalariosSindicato = CDbl(0)

                        BaseDescContribuicao = SalariosSindicato

                        ' ApenasSal keeps the salary alone. Otherwise NumRes 0 reads the payroll
                        ' base, and any other NumRes reads the termination base with TipoCalc 1.
                        If TipoCalculo.ApenasSal = False Then
                            Select Case NumRes

                                Case 0 'Tratamento para folha
                                    BaseDescricao = BuscaBaseCalculoContruibuicaoSindicalFolha(NumCapRH, DataFolha, TipoCalculo)

                                Case Else 'Tratamento para rescisão/folha de demissão
                                    BaseDescricao = BuscaBaseCalculoContruibuicaoSindicalRescisao(1, NumCapRH, NumRes, TipoCalculo)
                            End Select
                            BaseDescContribuicao = BaseDescContribuicao + BaseDescricao
                        End If

                    ' The 13th-salary base also feeds position 3 of the data vector.
                    Case 1 'TIPO DO DESCONTO 13º SALÁRIO

                        Select Case NumRes
                            Case 0 'Tratamento para folha
                                SalariosSindicato = FuncFolha.Fields("Renda_SalF").Value
                                If TipoSalario.Horista Then SalariosSindicato = SalariosSindicato * FuncFolha.Fields("HoraTrab_CapRh").Value

                                BaseDescContribuicao = SalariosSindicato

                                ' When a 13th-salary table name is given, the queried base
                                ' replaces the salary rather than being added to it.
                                If TabProvDescDecTerc <> "" And TipoCalculo.ApenasSal = False Then
                                    BaseDescContribuicao = BuscaBaseCalculoContruibuicaoSindical13(NumCapRH, TabProvDescDecTerc)
                                End If

                            Case Else 'Tratamento para rescisão/folha de demissão
                                ' On termination only the queried base is used, and
                                ' SalariosSindicato stays 0 for position 0 of the vector.
                                BaseDescContribuicao = BuscaBaseCalculoContruibuicaoSindicalRescisao(2, NumCapRH, NumRes, TipoCalculo)
                        End Select


                End Select

                ValidarContSind = False

                ' A null Tipo_ContMes skips the calculation and keeps the default result.
                If IsDBNull(ContSind.Fields("Tipo_ContMes").Value) = False Then

                    TipoContribuicao = ContSind.Fields("Tipo_ContMes").Value

                    Select Case TipoContribuicao
                        Case 0 'Mensalidade Sindical

                            ' Mensalidade depends only on the employee's ContSindical_CapRH option
                            ' and the month check. A null option is treated as 0, which never
                            ' charges.
                            ValidarContSind = ValidarLancamentoContribuicaoSind(IIf(IsDBNull(FuncFolha.Fields("ContSindical_CapRH").Value), 0, FuncFolha.Fields("ContSindical_CapRH").Value), _
                                                                     ContSind.Fields("Mes_ContMes").Value, DataFolha, FuncFolha.Fields("dtAdimissao_CapRH").Value)

                        Case 1 'Taxa de Assistência Confederativa
                            ' AndAlso short-circuits, so when a null field makes the month check
                            ' return False, the later comparison of that same field with 0 is
                            ' never evaluated. These types are also never charged during dismissal
                            ' or for pro-labore salaries.
                            If ValidarLancamentoContribuicaoSind(IIf(IsDBNull(FuncFolha.Fields("TxConvencao_CapRh").Value), 0, FuncFolha.Fields("TxConvencao_CapRh").Value), _
                                                                    ContSind.Fields("Mes_ContMes").Value, DataFolha, FuncFolha.Fields("dtAdimissao_CapRH").Value) _
                                                                                AndAlso (EmDemissao = False _
                                                                                And FuncFolha.Fields("TxConvencao_CapRh").Value <> 0 _
                                                                                And Not TipoSalario.ProLabore) Then
                                ValidarContSind = True
                            End If

                        Case 2 ' Contribuição Assistencial
                            If ValidarLancamentoContribuicaoSind(IIf(IsDBNull(FuncFolha.Fields("ContAssociativa_CapRh").Value), 0, FuncFolha.Fields("ContAssociativa_CapRh").Value), _
                                                                    ContSind.Fields("Mes_ContMes").Value, DataFolha, FuncFolha.Fields("dtAdimissao_CapRH").Value) _
                                                                            AndAlso (EmDemissao = False _
                                                                            And FuncFolha.Fields("ContAssociativa_CapRh").Value <> 0 _
                                                                            And Not TipoSalario.ProLabore) Then
                                ValidarContSind = True
                            End If

                        Case 3 'Contribuição Confederativa
                            If ValidarLancamentoContribuicaoSind(IIf(IsDBNull(FuncFolha.Fields("ContConfederativa_CapRh").Value), 0, FuncFolha.Fields("ContConfederativa_CapRh").Value), _
                                                                    ContSind.Fields("Mes_ContMes").Value, DataFolha, FuncFolha.Fields("dtAdimissao_CapRH").Value) _
                                                                                    AndAlso (EmDemissao = False _
                                                                                    And FuncFolha.Fields("ContConfederativa_CapRh").Value <> 0 _
                                                                                    And Not TipoSalario.ProLabore) Then
                                ValidarContSind = True
                            End If
                    End Select

                    If ValidarContSind = True Then
                        ' Vector positions: 0 is the salary, 1 and 2 are the two INSS values
                        ' passed in, and 3 is the contribution base built above.
                        VetDados = {SalariosSindicato, VlrTribINSS, VlrTribINSSFer, BaseDescContribuicao}

                        Dim ValorContribuicao As Double
                        Dim SalTotalContribuicao As Double
                        If CalcularContrSindicato(TipoContribuicao, infProvDesc, VetDados, ValorContribuicao, SalTotalContribuicao, _
                                    TipoBase, TipoCalculo, TipoSalario, NumCapRH, Empresa, ConfigTelaApenasSalBase) Then

                            ' Doubles are converted to text with the current culture before the
                            ' pipe is added, so the caller receives culture-formatted numbers.
                            Result = ValorContribuicao & "|" & SalTotalContribuicao

                        End If

                    End If
                End If

            End If

        End If

        ' Splitting always gives exactly two elements, because neither number's text contains a
        ' pipe.
        Return Result.Split("|")

    End Function

    ''' <summary>
    ''' Contribuicao selects the formula: 0 to 3 come from Tipo_ContMes, and 4 comes only from
    ''' CalculaMensalidadeSindical. TipoContribuicao receives the base type (0 payroll, 1 13th
    ''' salary). Percentual returns the rubric's Porcentual_PD, not a salary. Each formula caps the
    ''' base at ValorLimite_PD when that limit is positive.
    ''' </summary>
    Private Function CalcularContrSindicato(ByVal Contribuicao As Byte, ByVal infoProvdesc As Repositorio.ProvDescInfo, _
                        ByVal VetDados As Double(), ByRef VlrContribuicao As Double, _
                        ByRef Percentual As Double, ByVal TipoContribuicao As Byte, _
                        ByVal CalculoPD As TipoCalculoPD, ByVal Salario As TipoSalario, ByVal NumCapRH As Integer, ByVal Empresa As Integer, ByVal ConfigTelaApenasSalBase As Boolean) As Boolean
        'VETOR DE DADOS:
        '   0 - BASE DE CÁLCULO
        '   1 - VALOR INSS FOLHA
        '   2 - VALOR INSS 13º
        '   3 - VALOR DAS BASEADAS

        ' 09/06/2015 - ALTERAR BASE NO 13º - SOMAR BASEADAS NO TOTAL
        Dim SalTotalCont As Double
        Dim Result As Boolean = True

        ' A Contribuicao outside 0 to 4 matches no case and returns False, with VlrContribuicao 0
        ' and Percentual 1.
        VlrContribuicao = 0
        Percentual = 1
        Dim CalcOk As Boolean = False

        Select Case Contribuicao

            Case 0 'Mensalidade Sindical

                ' Example: a base of 5000 with ValorLimite_PD 4000 is capped to 4000. A limit of 0
                ' means no cap.
                SalTotalCont = VetDados(3)
                If SalTotalCont > infoProvdesc.ValorLimite_PD And infoProvdesc.ValorLimite_PD > 0 Then SalTotalCont = infoProvdesc.ValorLimite_PD
                Percentual = infoProvdesc.Porcentual_PD

                ' A percentage of 0 or 3.33 charges one day's worth, base / 30. For example, 3000
                ' gives 100. Any other percentage is applied directly, so 2 on 3000 gives 60.
                If Percentual = 0 Or Percentual = 3.33 Then
                    VlrContribuicao = SalTotalCont / 30 'Se for 0 calcula por DIAS
                Else
                    VlrContribuicao = SalTotalCont * (Percentual / 100)
                End If

                CalcOk = True

            Case 1, 2 ' Taxa de Assistência Confederativa ou Contribuição Assistencial
                ' On the 13th-salary base the contribution base at position 3 is always used.
                If TipoContribuicao = 1 Then    ' 13º Salário
                    SalTotalCont = VetDados(3)
                Else
                    ' Result is True at this point, so this case matches when
                    ' ConfigTelaApenasSalBase is True and uses the fixed salary only.
                    Select Case ConfigTelaApenasSalBase
                        Case Result
                            SalTotalCont = VetDados(0)
                        Case Else
                            If CalculoPD.ApenasSal Then
                                SalTotalCont = VetDados(0)    ' Situação em que no Calculo Demissionários (Rescisão) apenas é base salario fixo
                            Else
                                SalTotalCont = VetDados(3)
                            End If
                    End Select
                End If

                If SalTotalCont > infoProvdesc.ValorLimite_PD And infoProvdesc.ValorLimite_PD > 0 Then SalTotalCont = infoProvdesc.ValorLimite_PD
                Percentual = infoProvdesc.Porcentual_PD

                If Percentual = 0 Or Percentual = 3.33 Then
                    VlrContribuicao = SalTotalCont / 30 'Se for 0 calcula por DIAS
                Else
                    VlrContribuicao = SalTotalCont * (Percentual / 100)
                End If
                CalcOk = True

            ' On the payroll base, SalHora or ApenasSal uses the salary. Otherwise it uses the sum
            ' of the two INSS values, for example 2000 + 500 = 2500. A positive contribution base
            ' at position 3 then overrides either choice.
            Case 3 ' Contribuição Assistencial
                If TipoContribuicao <> 1 Then
                    Select Case True
                        Case CalculoPD.SalHora, CalculoPD.ApenasSal   ' Config. da telaDadosGlobais
                            SalTotalCont = VetDados(0)     ' Situação em que a base é apenas salario fixo
                        Case Else
                            SalTotalCont = VetDados(1) + VetDados(2)
                    End Select

                    'O INSS sindical IMPACTA SEMPRE.
                    ' SE O VALOR DE sal_contribuicao FOR MAIOR QUE ZERO ENTAO E INSS SINDICAL
                    If VetDados(3) > 0 Then
                        ' This override makes the contribution base win whenever it is above 0,
                        ' regardless of the SalHora or ApenasSal choice.
                        SalTotalCont = VetDados(3)
                    End If
                Else
                    SalTotalCont = VetDados(3)
                End If

                If infoProvdesc.ValorLimite_PD > 0 And infoProvdesc.ValorLimite_PD < SalTotalCont Then
                    SalTotalCont = infoProvdesc.ValorLimite_PD  ' Define Valor limite da tabela de contribuição assistencial
                End If

                Percentual = infoProvdesc.Porcentual_PD

                If Percentual = 0 Or Percentual = 3.33 Then
                    VlrContribuicao = SalTotalCont / 30 'Se for 0 calcula por DIAS
                Else
                    VlrContribuicao = SalTotalCont * (Percentual / 100)
                End If
                CalcOk = True

            ' Unlike the other cases, a percentage of 0 or 3.33 is not turned into a day's worth.
            ' For example, 1% on 2000 gives 20, and 0% gives 0.
            Case 4  ' Contribuição Confederativa
                SalTotalCont = VetDados(3)
                If SalTotalCont > infoProvdesc.ValorLimite_PD And infoProvdesc.ValorLimite_PD > 0 Then SalTotalCont = infoProvdesc.ValorLimite_PD
                Percentual = infoProvdesc.Porcentual_PD
                VlrContribuicao = SalTotalCont * (Percentual / 100)

                CalcOk = True

        End Select

        Return CalcOk

    End Function

    ''' <summary>
    ''' Builds the same payroll or termination base as the payroll branch of
    ''' CalculaContruibicaoSindical but skips the month and eligibility checks. It always computes
    ''' with formula 4. A Nothing rubric returns {"0","0"}.
    ''' </summary>
    Public Function CalculaMensalidadeSindical(ByVal infProvDesc As Repositorio.ProvDescInfo, ByVal NumCapRH As Integer, ByVal Empresa As Integer, ByVal Salario As TipoSalario, _
                        ByVal DataFolha As Date, ByVal FuncFolha As Recordset, ByVal ConfigTelaApenasSalBase As Boolean, ByVal VlrTribINSS As Double, _
                        ByVal VlrTribINSSFer As Double, Optional ByVal NumRes As Integer = 0) As String()

        Dim objProvDesc As New GerProventoDesconto
        Dim TipoCalculo As New TipoCalculoPD
        Dim objGerCalculoFolha As New GerCalculoFolha
        Dim objProvDescCalcMes As New Repositorio.ProvDescCalcMes

        Dim VetDados() As Double

        Dim Result As String = "0|0"

        Dim BaseDescContribuicao As Double = 0
        Dim BaseDescricao As Double
        Dim SalariosSindicato As Double


        If Not infProvDesc Is Nothing Then

            TipoCalculo.BuscaTipoCalculoProvDesc(infProvDesc.TipoCalculo_PD)

            SalariosSindicato = FuncFolha.Fields("Renda_SalF").Value

            If Salario.Horista Then SalariosSindicato = SalariosSindicato * FuncFolha.Fields("HoraTrab_CapRh").Value
            If TipoCalculo.BaseExtra Then SalariosSindicato = CDbl(0)

            BaseDescContribuicao = SalariosSindicato

            If TipoCalculo.ApenasSal = False Then
                Select Case NumRes

                    Case 0 'Tratamento para folha
                        BaseDescricao = BuscaBaseCalculoContruibuicaoSindicalFolha(NumCapRH, DataFolha, TipoCalculo)

                    Case Else 'Tratamento para rescisão/folha de demissão
                        BaseDescricao = BuscaBaseCalculoContruibuicaoSindicalRescisao(1, NumCapRH, NumRes, TipoCalculo)
                End Select
                BaseDescContribuicao = BaseDescContribuicao + BaseDescricao
            End If

            ' Vector positions match those in CalculaContruibicaoSindical: salary, the two INSS
            ' values and the contribution base.
            VetDados = {SalariosSindicato, VlrTribINSS, VlrTribINSSFer, BaseDescContribuicao}

            Dim ValorContribuicao As Double
            Dim SalTotalContribuicao As Double
            ' Formula 4 uses only position 3 and ignores the base type, so passing 0 here has no
            ' effect on the value.
            If CalcularContrSindicato(4, infProvDesc, VetDados, ValorContribuicao, SalTotalContribuicao, _
                        0, TipoCalculo, Salario, NumCapRH, Empresa, ConfigTelaApenasSalBase) Then

                Result = ValorContribuicao & "|" & SalTotalContribuicao

            End If

        End If

        Return Result.Split("|")

    End Function

    ''' <summary>
    ''' Defaults for a missing union: most flags False and numbers Nothing, QtdeAnoAvisoPrevio_Sind
    ''' 1, IntMesesEstabMatern 5. The rubric strings are the same fallbacks RetornarDadosSindicato
    ''' passes to ConsultarConfigGerais.
    ''' </summary>
    Private Function RetornaInicializacaoSindicatoDTO() As DTOSindicato
        Try
            Return New DTOSindicato With _
                    { _
                        .AbonoAssid_Sind = False _
                        , .AssidHoraExt_Sind = False _
                        , .AvisoPrevioDia_Sind = False _
                        , .AvisoPrevioIndeniz_Sind = False _
                        , .AvisoPrevioNovo_Sind = False _
                        , .CodPes_Sind = Nothing _
                        , .CalcSobreAqFer_Sind = False _
                        , .FeriasConvencao_Sind = False _
                        , .FolhaLicenca_Sind = False _
                        , .InsalubHoraExt_Sind = False _
                        , .IntMesesEstabMatern = 5 _
                        , .MaiorRemHoraExt_Sind = False _
                        , .MaiorRemun_Sind = Nothing _
                        , .NumMesesMaior_Sind = Nothing _
                        , .NumMeses_Sin = Nothing _
                        , .PericulHoraExt_Sind = False _
                        , .PorcFatorDSR_Sind = Nothing _
                        , .PorcReducaoValeTrans_Sind = Nothing _
                        , .PorcValeTrans_Sind = Nothing _
                        , .QtdeAnoAvisoPrevio_Sind = 1 _
                        , .QtdeHorasDia_Sind = Nothing _
                        , .QtdeHorasMensal_Sind = Nothing _
                        , .StrConsPD_Ass = "217" _
                        , .StrConsPD_Faltas = "152" _
                        , .StrConsPD_FaltasAtras = "164" _
                        , .StrConsPD_FaltasDSR = "954" _
                        , .StrConsPD_Ins = "226" _
                        , .StrConsPD_Per = "215" _
                        , .StrConsPD_Refeicao = "0" _
                        , .TarefaBaseHoraExtra_Sind = Nothing _
                        , .Tarefa_Sind = Nothing _
                        , .TempoCompletado_Sind = False _
                        , .TodosMesesFer_Sind = False _
                        , .TrctPortaria_Sind = False _
                        , .AvisoIndenizIntegralAcordo_Sind = False _
                        , .RemuneracaoUmTercoFer_Sind = False _
                    }

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
