' Validates and saves the links between a health plan and the companies it covers. Each link has a
' plan code, a company code, a sequence number, and start and end dates. Saving runs date
' normalization, then a chain of validations, then the insert or update inside the thread's
' transaction. Updates also close beneficiaries and write a change note on the plan before the row
' itself changes. Deletion checks whether the plan is closed and looks for beneficiaries and
' discount launches, then writes a removal note and deletes. GravarEncerramento closes every
' open-ended link by sending each one back through GravarPlanoSaudeEmpresa.
Option Explicit On

Imports UAUADODB
Imports UAUADODB.CommandTypeEnum
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
''' <summary>
''' ComClass exposes the public members to COM callers. Besides the disposal flag, the class keeps
''' no state between calls: every method builds its own entities and manager objects.
''' </summary>
<ComClass()> _
Public Class GerPlanoSaudeEmpresa
	Implements IDisposable

#Region "PublicFuntion"
#Region "Métodos para manipulação da tabela"

  ''' <summary>
  ''' Grava o plano de saúde com as informações de inserção ou alteração
  ''' </summary>
  Public Function GravarPlanoSaudeEmpresa(ByVal infoPlanoSaude As PlanoSaudeEmpresaInfo) As ResultadoExecucao
    Dim resultadoExecucao As New ResultadoExecucao
    Dim plsEmpresa As New PlanoSaudeEmpresa
    Dim gerPlsBenef As New GerPlanoSaudeBeneficiarios
    Dim resultadoExecAux As New ResultadoExecucao
    Dim transaction As Object 'TransactionUAU

    ' The transaction object is late-bound, so BeginTransaction, CommitTransaction and
    ' RollbackTransaction are resolved at run time. It is fetched before the Try so that the Catch
    ' block can reach it.
    transaction = DAL.TransactionMgr.ThreadTransactionMgr

    Try
      resultadoExecucao.Sucesso = True

      ' The start date is moved to the first day of its month, so a start typed as 17/05 is stored
      ' and validated as 01/05.
      infoPlanoSaude.DataInicio_PlsEmp = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoPlanoSaude.DataInicio_PlsEmp)

      If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_PlsEmp) Then

        ' The end date is also moved to the start of its month, not to the end. An end of 20/09
        ' becomes 01/09, and that value is what the validations and the beneficiary closing
        ' receive.
        infoPlanoSaude.DataTermino_PlsEmp = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoPlanoSaude.DataTermino_PlsEmp)

      End If

            ' Valida gravação
            resultadoExecucao = ValidarGravarPlanoSaudeEmpresa(infoPlanoSaude)

            ' When validation fails, no transaction is begun, and the result carrying every
            ' accumulated message is returned as is.
            If resultadoExecucao.Sucesso Then

                transaction.BeginTransaction()

                ' A sequence number of zero marks a new link. New links are only inserted, with no
                ' launch check, no beneficiary closing and no change note.
                If infoPlanoSaude.NumSeq_PlsEmp = 0 Then
                    InsertPlanoSaudeEmpresa(infoPlanoSaude)
                Else
                    ' Verifica se houve alguma mudança de vigência para outrar validações: EXEMPLO: lançamentos fora da vigencia
                    plsEmpresa = ConsultarPlanoSaudeEmpresa(infoPlanoSaude.Codpls_PlsEmp, infoPlanoSaude.CodEmp_PlsEmp)
                    If plsEmpresa.RowCount > 0 Then
                        Dim plsEmpresaAnterior As PlanoSaudeEmpresaInfo = plsEmpresa.GetInfoData
                        ' The launch check receives both records, but it fails only through
                        ' ValidaLancamentosComVigenciaInformada, which is given the new dates.
                        resultadoExecAux = ValidarAlteraçaoPlanoSaudeEmpresa(plsEmpresaAnterior, infoPlanoSaude)

                        If Not resultadoExecAux.Sucesso Then
                            ' The transaction was already begun, so every early exit must roll it
                            ' back before returning.
                            transaction.RollbackTransaction()
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.AddMensagem(resultadoExecAux.Mensagem)
                            Return resultadoExecucao
                        End If
                    End If

                    If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_PlsEmp) Then
                        ' With an end date, the plan's beneficiaries for this company are closed
                        ' at that date inside the same transaction. A failure there undoes
                        ' everything done so far.
                        resultadoExecAux = gerPlsBenef.GravarEncerramento(infoPlanoSaude.Codpls_PlsEmp,
                                                                                                           infoPlanoSaude.DataTermino_PlsEmp, infoPlanoSaude.CodEmp_PlsEmp)
                        If Not resultadoExecAux.Sucesso Then
                            transaction.RollbackTransaction()
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.AddMensagem(resultadoExecAux.Mensagem)
                            Return resultadoExecucao
                        End If
                    End If

                    ' The change note must be written before the update. It compares the stored
                    ' row with the incoming values, and after the update both would be equal, so
                    ' only the start date would be logged.
                    GravandoAnexoPlanoSaudeEmpresaEmPlanoSaude(infoPlanoSaude)
                    UpdatePlanoSaudeEmpresa(infoPlanoSaude)
                End If
                ' The commit happens only after the insert, or after every update step has
                ' succeeded.
                transaction.CommitTransaction()
            End If

            Return resultadoExecucao
        Catch ex As Exception
            ' Unlike the other public methods, this one does not rethrow. Any exception rolls back
            ' and is turned into a failed result that carries the exception message.
            transaction.RollbackTransaction()
            resultadoExecucao.Sucesso = False
            resultadoExecucao.AddMensagem(ex.Message)
            Return resultadoExecucao
        End Try

    End Function

    ''' <summary>
    ''' Valida se pode realmente alterar a vigência de uma empresa
    ''' </summary>
    Private Function ValidarAlteraçaoPlanoSaudeEmpresa(ByVal infoPlanoSaudeEmpAnterior As PlanoSaudeEmpresaInfo,
                                                       ByVal infoPlanoSaudeEmpAtual As PlanoSaudeEmpresaInfo) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim resultadoExecAux As New ResultadoExecucao
        Dim gerPlsDesc As New GerPlanoSaudeDesconto
        Dim plsDesconto As New PlanoSaudeDescontos
        Dim plsBenef As New PlanoSaudeBeneficiarios

        Try
            resultadoExecucao.Sucesso = True

            ' Launches are tested against the new vigency. A failure adds the message but does not
            ' stop the method; the caller decides whether to roll back.
            If Not gerPlsDesc.ValidaLancamentosComVigenciaInformada(infoPlanoSaudeEmpAtual) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Não foi possível alterar a vigência da empresa pois existe(m) lançamento(s) cadastrado(s) que ficaram fora da vigência informada.")
            End If


            Return resultadoExecucao
        Catch ex As Exception
            ' Exceptions are rethrown to GravarPlanoSaudeEmpresa, whose Catch rolls back the
            ' transaction.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe beneficiários no mês que foi inserido Empresa
    ''' </summary>
    Private Function VerificaExisteBeneficiarioNoMes(ByVal infoPlanoSaudeEmpAtual As PlanoSaudeEmpresaInfo) As ResultadoExecucao

        Dim sqlSelecionarBenef As New StringBuilder
        Dim plsBenef As New PlanoSaudeBeneficiarios
        Dim rsBenef As New Recordset
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = True

            With sqlSelecionarBenef
                ' The query joins beneficiaries to the company link through the plan code and
                ' keeps rows of this company and plan that fall outside the link's vigency.
                .AppendLine("SELECT * FROM PlanoSaudeBeneficiarios")
                .AppendLine("INNER JOIN PlanoSaudeEmpresa ON PlanoSaudeBeneficiarios.CodPlano_psb =	PlanoSaudeEmpresa.Codpls_PlsEmp")
                .AppendLine(String.Format("WHERE CodEmp_PlsEmp = {0} ", infoPlanoSaudeEmpAtual.CodEmp_PlsEmp))
                .AppendLine(String.Format("AND CodPlano_psb = {0} ", infoPlanoSaudeEmpAtual.Codpls_PlsEmp))
                ' The parenthesis opened here is closed at the final AppendLine. Without an end
                ' date the condition is just DataInicio_psb < start; with one, an OR branch is
                ' appended inside the same parenthesis.
                .AppendLine(String.Format("AND (DataInicio_psb < {0}", FormatarDataBD(infoPlanoSaudeEmpAtual.DataInicio_PlsEmp)))


                If Not infoPlanoSaudeEmpAtual.IsColumnNull(infoPlanoSaudeEmpAtual.ColumnNames.DataTermino_PlsEmp) Then
                    .AppendLine(String.Format("OR (DataTermino_PlsEmp > {0} OR DataTermino_psb IS NULL)", FormatarDataBD(infoPlanoSaudeEmpAtual.DataTermino_PlsEmp)))
                End If

                .AppendLine(")")

            End With

            rsBenef = plsBenef.LoadSqlRecordset(sqlSelecionarBenef.ToString)

            ' Any returned row makes the result fail. No message is added, so callers only see
            ' Sucesso = False.
            If Not rsBenef.EOF Then
                resultadoExecucao.Sucesso = False
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Exclui o plano de saúde com a chave informada
    ''' </summary>
    Public Function ExcluirPlanoSaudeEmpresa(ByVal infoPlanoSaude As PlanoSaudeEmpresaInfo) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim resultadoExecAux As New ResultadoExecucao
        Dim gerPlsBenef As New GerPlanoSaudeBeneficiarios
        Dim gerPlanoSaude As New GerPlanoSaude

        resultadoExecucao.Sucesso = True

        Try
            ' A closed plan blocks deletion at once, before any other check runs.
            If gerPlanoSaude.VerificarSePlanoSaudeEncerrado(infoPlanoSaude.Codpls_PlsEmp) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Não será possível excluir empresa(s), pois o plano de saúde está encerrado!")
                Return resultadoExecucao
            End If

            ' The beneficiary result becomes the base result, so its messages come first. The
            ' launch check's message is appended after them.
            resultadoExecucao = gerPlsBenef.ValidarBeneficiarios(infoPlanoSaude)
            resultadoExecAux = VerificaLancamentoPlanoSaudeEmp(infoPlanoSaude)

            If Not resultadoExecAux.Sucesso Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(resultadoExecAux.Mensagem)
            End If

            ' The removal note and the delete run only when both checks passed. The note is
            ' written first, because it reads the company description for the link being removed.
            If resultadoExecucao.Sucesso Then
                GraveAnexoDeExclusaoPlanoSaudeEmp(infoPlanoSaude)
                DeletePlanoSaudeEmpresa(infoPlanoSaude)
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

  ''' <summary>
  ''' Inseri o plano de saúde com as informações da inserção
  ''' </summary>
  Private Sub InsertPlanoSaudeEmpresa(ByVal infoPlanoSaude As PlanoSaudeEmpresaInfo)
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      ' This and the two wrappers below each use a fresh entity and rethrow unchanged. They
      ' neither begin nor end a transaction themselves.
      plsEmpresa.Insert(infoPlanoSaude)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Atualiza o plano de saúde com as informações do usuário
  ''' </summary>
  Private Sub UpdatePlanoSaudeEmpresa(ByVal infoPlanoSaude As PlanoSaudeEmpresaInfo)
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      plsEmpresa.Alter(infoPlanoSaude)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Exclui o plano de saúde com a chave informada
  ''' </summary>
  Private Sub DeletePlanoSaudeEmpresa(ByVal infoPlanoSaude As PlanoSaudeEmpresaInfo)
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      plsEmpresa.Delete(infoPlanoSaude)
    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Grava encerramento das empresas do plano que não possuem data de término
  ''' </summary>
  Public Function GravarEncerramento(ByVal codigoPlano As Integer,
                                      ByVal dataTermino As Date) As ResultadoExecucao

    Dim resultadoExecucao As New ResultadoExecucao
    Dim plsEmpresa As New PlanoSaudeEmpresa
    Dim plsEmpresaInfo As New PlanoSaudeEmpresaInfo

    Try
      resultadoExecucao.Sucesso = True

      ' Only links with no end date are loaded, so links that already have one keep their own end.
      plsEmpresa = ConsultarSemDataTermino(codigoPlano)

      While Not plsEmpresa.DefaultView.EOF
        plsEmpresaInfo = New PlanoSaudeEmpresaInfo

        plsEmpresaInfo = plsEmpresa.GetInfoData

        ' Every open link receives the same end date, which GravarPlanoSaudeEmpresa then moves to
        ' the first day of its month before validating.
        plsEmpresaInfo.DataTermino_PlsEmp = dataTermino

        ' Each row goes through the full save path, including validation, beneficiary closing and
        ' the change note. The loop stops at the first failure, and rows saved before it are not
        ' undone here. With no open links, the loop never runs and the result stays successful.
        resultadoExecucao = GravarPlanoSaudeEmpresa(plsEmpresaInfo)

        If Not resultadoExecucao.Sucesso Then
          Exit While
        End If

        plsEmpresa.DefaultView.MoveNext()
      End While
      Return resultadoExecucao
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Grava no plano de saúde o anexo com as alterações da empresa
  ''' </summary>
  Private Sub GravandoAnexoPlanoSaudeEmpresaEmPlanoSaude(ByVal infoPlanoSaudeEmpresa As PlanoSaudeEmpresaInfo)
    Dim infoPlsaude As PlanoSaudeInfo
    Dim strMensagemAnexo As String = ""
    Dim plsEmpresa As New PlanoSaudeEmpresa
    Dim gerEmpresa As New GerEmpresas
    Dim strVlrAnterior As String = "VAZIO"
    Dim strVlrNovo As String = "VAZIO"
    Dim gerPlsaude As New GerPlanoSaude

    Try
      ' The plan record is loaded first, because GravarAnexoPlanoSaude attaches the note to it.
      infoPlsaude = gerPlsaude.ConsultarPlanoSaude(infoPlanoSaudeEmpresa.Codpls_PlsEmp).GetInfoData

      strMensagemAnexo = ""

      With plsEmpresa
        .Where.Codpls_PlsEmp.Value = infoPlanoSaudeEmpresa.Codpls_PlsEmp
        .Where.NumSeq_PlsEmp.Value = infoPlanoSaudeEmpresa.NumSeq_PlsEmp
        ' The stored row is read by plan and sequence number, which still holds the values from
        ' before the update.
        .Query.Load("AND")

        ' When no stored row exists, the message stays empty and an empty note is still passed to
        ' GravarAnexoPlanoSaude.
        If .RowCount > 0 Then
          strMensagemAnexo = "Alteração Plano Saúde Empresa" + vbNewLine

          strMensagemAnexo = strMensagemAnexo + "Empresa " & infoPlanoSaudeEmpresa.CodEmp_PlsEmp & " - " & gerEmpresa.ConsultarEmpresaChave(infoPlanoSaudeEmpresa.CodEmp_PlsEmp).Desc_emp + vbNewLine

          ' "VAZIO" stands for a missing date on either side. A null stored value and a null new
          ' value therefore compare equal, and no change is logged.
          strVlrAnterior = "VAZIO"
          strVlrNovo = "VAZIO"
          If Not TypeOf (.GetColumn("DataInicio_PlsEmp")) Is DBNull Then
            ' Dates are compared as strings produced with the current culture. A stored start of
            ' 01/03 against a new 01/05 yields two lines, "anterior" and "novo".
            strVlrAnterior = CType(Convert.ToDateTime(.GetColumn("DataInicio_PlsEmp")), String)
          End If
          If Not infoPlanoSaudeEmpresa.IsColumnNull(infoPlanoSaudeEmpresa.ColumnNames.DataInicio_PlsEmp) Then
            strVlrNovo = CType(Convert.ToDateTime(infoPlanoSaudeEmpresa.DataInicio_PlsEmp), String)
          End If
          If strVlrAnterior <> strVlrNovo Then
            strMensagemAnexo = strMensagemAnexo + "Data início anterior: " & strVlrAnterior + vbNewLine

            strMensagemAnexo = strMensagemAnexo + "Data início novo: " & strVlrNovo + vbNewLine
          Else
            ' The start date is always logged: as a pair when it changed, otherwise as a single
            ' line. The end date below is logged only when it changed.
            strMensagemAnexo = strMensagemAnexo + "Data início : " & strVlrAnterior + vbNewLine
          End If

          strVlrAnterior = "VAZIO"
          strVlrNovo = "VAZIO"
          If Not TypeOf (.GetColumn("DataTermino_PlsEmp")) Is DBNull Then
            strVlrAnterior = CType(Convert.ToDateTime(.GetColumn("DataTermino_PlsEmp")), String)
          End If
          If Not infoPlanoSaudeEmpresa.IsColumnNull(infoPlanoSaudeEmpresa.ColumnNames.DataTermino_PlsEmp) Then
            strVlrNovo = CType(Convert.ToDateTime(infoPlanoSaudeEmpresa.DataTermino_PlsEmp), String)
          End If
          If strVlrAnterior <> strVlrNovo Then
            strMensagemAnexo = strMensagemAnexo + "Data término anterior: " & strVlrAnterior + vbNewLine

            strMensagemAnexo = strMensagemAnexo + "Data término novo: " & strVlrNovo + vbNewLine
          End If

        End If

      End With

      gerPlsaude.GravarAnexoPlanoSaude(infoPlsaude, strMensagemAnexo)

    Catch ex As Exception
      Throw
    End Try

  End Sub

  Private Sub GraveAnexoDeExclusaoPlanoSaudeEmp(ByVal infoPlanoSaudeEmp As PlanoSaudeEmpresaInfo)

    Dim plsaude As New PlanoSaude
    Dim gerEmp As New GerEmpresas
    Dim gerPlsaude As New GerPlanoSaude
    Dim gerAnexo As New GerAnexo
    Dim sqlMensagemAnexo As New StringBuilder

    Try

      plsaude = gerPlsaude.ConsultarPlanoSaude(infoPlanoSaudeEmp.Codpls_PlsEmp)

      ' Comments are keyed by the text "PLANOSAUDE " followed by the plan code, so the note lands
      ' with the plan's other comments.
      Dim codigoAnexo As String = "PLANOSAUDE " & plsaude.Cod_pls


      With sqlMensagemAnexo
        .AppendLine("Exclusão de empresa no plano de saúde: ")
        .AppendLine(String.Format("Empresa retirada: {0} - {1}", infoPlanoSaudeEmp.CodEmp_PlsEmp, gerEmp.ConsultarEmpresaChave(infoPlanoSaudeEmp.CodEmp_PlsEmp).Desc_emp))
      End With

      ' The note is stored as an internal comment stamped with the current time and with the user
      ' from the link's UsrAlt_PlsEmp field.
      gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, codigoAnexo, sqlMensagemAnexo.ToString, Now, infoPlanoSaudeEmp.UsrAlt_PlsEmp, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

      gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, codigoAnexo, 0, True)

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Consulta o plano de saúde com a chave especificada
  ''' </summary>
  Public Function ConsultarPlanoSaudeEmpresa(ByVal CodigoPlano As Integer, ByVal codigoEmpresa As Integer) As PlanoSaudeEmpresa
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      With plsEmpresa
        ' Extra columns for display are the plan as "code - description" and the company name and
        ' CGC.
        .Query.AddResultExpression("CAST(PlanoSaude.Cod_pls AS NVARCHAR) + ' - ' + planosaude.Descricao_pls", "descPlanoSaude")
        ' Style 103 formats as dd/mm/yyyy. Taking the rightmost 7 characters leaves mm/yyyy, so
        ' MesInicio and MesTermino hold month and year only.
        .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10),DataInicio_PlsEmp,103),7)", "MesInicio")
        .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10),DataTermino_PlsEmp,103),7)", "MesTermino")
        .Query.AddResultExpression("Empresas.Desc_emp", "Desc_emp")
        .Query.AddResultExpression("Empresas.CGC_emp", "CGC_emp")

        ' The inner joins mean a link whose plan or company row is missing is not returned.
        .Joins.Add("PlanoSaude", JoinParameter.enumJoinType.InnerJoin)
        .Joins("PlanoSaude").Codpls_PlsEmp.JoinColumn = "Cod_pls"

        .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
        .Joins("Empresas").CodEmp_PlsEmp.JoinColumn = "Codigo_emp"

        .Where.Codpls_PlsEmp.Value = CodigoPlano
        ' UseParameter = False makes the plan code part of the query text rather than a bound
        ' parameter. The company code below is handled the same way.
        .Where.Codpls_PlsEmp.UseParameter = False
        ' A company code of zero or less leaves the company unfiltered, so every company of the
        ' plan is returned.
        If codigoEmpresa > 0 Then
          .Where.CodEmp_PlsEmp.Value = codigoEmpresa
          .Where.CodEmp_PlsEmp.UseParameter = False
        End If

        .Query.Load("AND")

      End With

      Return plsEmpresa
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Consulta a vigencia da empresa dentro do plano de saúde
  ''' </summary>
  Public Function ConsultarPlanoSaudeEmpresaPorVigencia(ByVal infoEmpPlanoSaude As PlanoSaudeEmpresaInfo) As PlanoSaudeEmpresa
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      With plsEmpresa
        .Where.CodEmp_PlsEmp.Value = infoEmpPlanoSaude.CodEmp_PlsEmp
        .Where.Codpls_PlsEmp.Value = infoEmpPlanoSaude.Codpls_PlsEmp
        ' The filter reads as: same company and plan, starting on or before the given start, and
        ' either with no end or ending on or after the given end. In other words, links whose
        ' vigency covers the given period.
        .Where.DataInicio_PlsEmp.Operator = WhereParameter.Operand.LessThanOrEqual
        .Where.DataInicio_PlsEmp.Value = infoEmpPlanoSaude.DataInicio_PlsEmp

        .Query.AddConjunction(WhereParameter.Conj.And)
        .Query.OpenParenthesis()

        .Where.DataTermino_PlsEmp.Operator = WhereParameter.Operand.IsNull

        Dim where As New WhereParameter(PlanoSaudeEmpresa.ColumnNames.DataTermino_PlsEmp, PlanoSaudeEmpresa.Parameters.DataTermino_PlsEmp,
                                   WhereParameter.Operand.GreaterThanOrEqual)
        where.Conjuction = WhereParameter.Conj.Or
        where.Value = infoEmpPlanoSaude.DataTermino_PlsEmp

        .Query.AddWhereParemeter(where)

        .Query.CloseParenthesis()
        .Query.Load("AND")
      End With
      Return plsEmpresa
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Consulta o plano de saúde com a chave especificada
  ''' </summary>
  Public Function ConsultarPlanoSaudeEmpresaPorCodigo(ByVal Numero As Integer) As PlanoSaudeEmpresa
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      With plsEmpresa
        ' Only the sequence number is filtered, although LoadByPrimaryKey elsewhere uses plan plus
        ' sequence. Rows from more than one plan can therefore match.
        .Where.NumSeq_PlsEmp.Value = Numero
        .Query.Load("AND")

      End With
      Return plsEmpresa
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Consulta todos os planos de saúde deste plano
  ''' </summary>
  Public Function ConsultarPlanoSaudeEmpresaPorPlano(ByVal plano As Integer) As PlanoSaudeEmpresa
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      With plsEmpresa
        .Where.Codpls_PlsEmp.Value = plano
        .Query.Load("AND")

      End With

      Return plsEmpresa
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Consulta as empresas do plano de saúde que não possuem data de término
  ''' </summary>
  Private Function ConsultarSemDataTermino(ByVal codigoPlano As Integer) As PlanoSaudeEmpresa
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      With plsEmpresa
        .Where.Codpls_PlsEmp.Value = codigoPlano
        ' Used by GravarEncerramento to find the links to close, and by
        ' ValidaPlanoSaudeEmpresaSemDataTermino to block a plan operation while any remain.
        .Where.DataTermino_PlsEmp.Operator = WhereParameter.Operand.IsNull
        .Query.Load("AND")

      End With

      Return plsEmpresa
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Consulta o plano de saúde entre datas especificado
  ''' </summary>
  Private Function ConsultarPlanoSaudeEmpresaPorPeriodo(ByVal codigoPlano As Integer, ByVal dataInicio As Date, ByVal dataTermino As Date) As PlanoSaudeEmpresa
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      With plsEmpresa
        .Where.Codpls_PlsEmp.Value = codigoPlano
        .Query.AddConjunction(WhereParameter.Conj.And)
        .Query.OpenParenthesis()

        ' Together with the OR parameter below, the filter keeps links of the plan that start
        ' before the given start or end after the given end. A null end never satisfies the second
        ' branch.
        .Where.DataInicio_PlsEmp.Operator = WhereParameter.Operand.LessThan
        .Where.DataInicio_PlsEmp.Value = dataInicio

        Dim where As New WhereParameter(PlanoSaudeEmpresa.ColumnNames.DataTermino_PlsEmp, PlanoSaudeEmpresa.Parameters.DataTermino_PlsEmp,
                                   WhereParameter.Operand.GreaterThan)
        where.Conjuction = WhereParameter.Conj.Or
        where.Value = dataTermino

        .Query.AddWhereParemeter(where)

        .Query.CloseParenthesis()

        .Query.Load("AND")
      End With

      Return plsEmpresa
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Consulta o plano de saúde inferior à data inicio informada
  ''' </summary>
  Public Function ConsultarPlanoSaudeInferiorDataInicio(ByVal codigoPlano As Integer, ByVal dataInicio As Date) As PlanoSaudeEmpresa
    Dim plsEmpresa As New PlanoSaudeEmpresa

    Try
      With plsEmpresa
        .Where.Codpls_PlsEmp.Value = codigoPlano
        ' Returns links of the plan that begin before the given date, meaning before the plan's
        ' start when called from ValidaPlanoSaudeEmpresaPorVigencia.
        .Where.DataInicio_PlsEmp.Operator = WhereParameter.Operand.LessThan
        .Where.DataInicio_PlsEmp.Value = dataInicio
        .Query.Load("AND")

      End With

      Return plsEmpresa
    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region

    ''' <summary>
    ''' Valida se algum plano de saúde existe empresa(s) sem data de término
    ''' </summary>
    ''' <param name="codigoPlano">Código do plano de saúde</param>
    Public Function ValidaPlanoSaudeEmpresaSemDataTermino(ByVal codigoPlano As Integer) As ResultadoExecucao
        Dim plsEmpresa As New PlanoSaudeEmpresa
        Dim resultadoExecucao As New ResultadoExecucao

        resultadoExecucao.Sucesso = True ' Intancia que tudo foi executado com sucesso, pois pode não existir empresa com lançamento

        Try
            ' The entity is disposed right after its row count is read. Any open-ended link makes
            ' the result fail with one message.
            With DirectCast(ConsultarSemDataTermino(codigoPlano), BusinessEntity)
                If .RowCount > 0 Then
                    resultadoExecucao.AddMensagem("Existem registros de empresa que não possuem data de término!")
                    resultadoExecucao.Sucesso = False
                End If

                .Dispose()
            End With

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se uma vigência de plano de saúde ficou fora da vigência de suas empresas devido a alguma alteração
    ''' </summary>
    Public Function ValidaPlanoSaudeEmpresaPorVigencia(ByVal infoPlanoSaude As PlanoSaudeInfo, ByVal encerramento As Boolean) As ResultadoExecucao
        Dim plsEmpresa As New PlanoSaudeEmpresa
        Dim resultadoExecucao As New ResultadoExecucao

        resultadoExecucao.Sucesso = True ' Intancia que tudo foi executado com sucesso, pois pode não existir empresa com lançamento

        Try
            'Se estiver gravando Data de término, no caso de Encerramento, o Agrupador CGE  Fica fora da data, mas na gravação de Plano de Saúde não é permitido menor que data inicio
            If encerramento Then
                plsEmpresa = ConsultarPlanoSaudeEmpresaPorPeriodo(infoPlanoSaude.Cod_pls, infoPlanoSaude.DataInicio_pls, infoPlanoSaude.DataTermino_pls)
            Else
                plsEmpresa = ConsultarPlanoSaudeInferiorDataInicio(infoPlanoSaude.Cod_pls, infoPlanoSaude.DataInicio_pls)
            End If


            ' The chosen query already returns only offending links, so any row means at least one
            ' company vigency lies outside the plan's bounds.
            With DirectCast(plsEmpresa, BusinessEntity)
                If .RowCount > 0 Then
                    resultadoExecucao.AddMensagem("Existem registros de empresa com vigências fora do início e/ou fim do plano de saúde!")
                    resultadoExecucao.Sucesso = False
                End If

                .Dispose()
            End With

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Private Methods "

  ''' <summary>
  ''' Método de validação do registro antes de gravar
  ''' </summary>
  ''' <param name="infoPlanoSaude">PlanoSaudeEmpresaInfo</param>
  ''' <returns>ResultadoExecucao</returns>
  Private Function ValidarGravarPlanoSaudeEmpresa(ByVal infoPlanoSaude As PlanoSaudeEmpresaInfo) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim resultadoExecAux As New ResultadoExecucao
        Dim terminoVigenciaEmpresa As Date
        Dim gerPlanoSaude As New GerPlanoSaude
        Try
            resultadoExecucao.Sucesso = True

            ' An old-model plan returns at once with only this message. Every later check runs
            ' unconditionally and accumulates its messages.
            If gerPlanoSaude.VerificarSePlanoSaudeModeloAntigo(infoPlanoSaude.Codpls_PlsEmp) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Planos de saúde do modelo antigo não podem ser alterados." & vbCrLf & "É permitido apenas o encerramento.")
                Return resultadoExecucao
            End If

            If infoPlanoSaude.IsColumnNull("Codpls_PlsEmp") Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Informe o plano de saúde!")
            End If

            If infoPlanoSaude.Codpls_PlsEmp = 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Informe o plano de saúde!")
            End If

            If infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataInicio_PlsEmp) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Informe a data de início!")
            End If

            ' Both dates were already moved to month start by the caller, so an end in the same
            ' month as the start fails this check. A start of 01/05 with an end of 20/05, saved as
            ' 01/05, is rejected.
            If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_PlsEmp) AndAlso
                   (infoPlanoSaude.DataTermino_PlsEmp <= infoPlanoSaude.DataInicio_PlsEmp) Then

                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Informe a data de término maior que a data de início!")
            End If

            If infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_PlsEmp) Then
                ' Without an end date, the record is checked as if it ended on the last day of its
                ' start month. A start of 01/03 is tested as 01/03 to 31/03 in the overlap check,
                ' while the stored end date stays empty. The plan-bound check gets no end date.
                terminoVigenciaEmpresa = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, infoPlanoSaude.DataInicio_PlsEmp).Date
            Else
                terminoVigenciaEmpresa = infoPlanoSaude.DataTermino_PlsEmp
            End If

            ' Nothing for a Date is its default value, which ValidaVigenciaEmpresaComPlanoSaude
            ' tests with = Nothing to recognise a missing company end.
            resultadoExecAux = ValidaVigenciaEmpresaComPlanoSaude(infoPlanoSaude.Codpls_PlsEmp, infoPlanoSaude.DataInicio_PlsEmp, If(infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_PlsEmp), Nothing, terminoVigenciaEmpresa))
            If Not resultadoExecAux.Sucesso Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(resultadoExecAux.Mensagem)
            End If

            ' The overlap check receives the month-end substitute, so an open-ended link still
            ' occupies at least its first month.
            resultadoExecAux = ConsultaPlanoSaudeEmpresaNaMesmaVigencias(infoPlanoSaude.NumSeq_PlsEmp, infoPlanoSaude.Codpls_PlsEmp, infoPlanoSaude.CodEmp_PlsEmp, infoPlanoSaude.DataInicio_PlsEmp, terminoVigenciaEmpresa)
            If Not resultadoExecAux.Sucesso Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(resultadoExecAux.Mensagem)
            End If

            resultadoExecAux = ValidarDataIntervaloPlanoSaudeTabela(infoPlanoSaude)
            If Not resultadoExecAux.Sucesso Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(resultadoExecAux.Mensagem)
            End If

            ' The sequence number is passed so the check can tell whether an existing link's start
            ' actually changed.
            resultadoExecAux = ValidarDataInicioEmMesFechado(infoPlanoSaude.CodEmp_PlsEmp, infoPlanoSaude.Codpls_PlsEmp, infoPlanoSaude.NumSeq_PlsEmp, infoPlanoSaude.DataInicio_PlsEmp)
            If Not resultadoExecAux.Sucesso Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(resultadoExecAux.Mensagem)
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se o mês informado no campo Data de Ínicio da Vigência esta fechado
    ''' </summary>
    ''' <param name="CodEmpresa">Codigo da Empresa</param>
    ''' <param name="InicioVigenca">Data de Ínicio da Vigência</param>
    Private Function ValidarDataInicioEmMesFechado(ByVal CodEmpresa As Short, ByVal codPlanoSaude As Integer, ByVal NumSequencia As Integer, ByVal InicioVigenca As Date) As ResultadoExecucao
    Dim resultadoExecucao As New ResultadoExecucao
    Dim Empresa As New GerEmpresas
    Dim planoEmp As New PlanoSaudeEmpresa

    Try

      resultadoExecucao.Sucesso = True

      ' For an existing link, the closed-month check applies only when the start date differs from
      ' the stored one. Other edits to a link that starts in a closed month still pass.
      If NumSequencia <> 0 Then
        planoEmp.LoadByPrimaryKey(codPlanoSaude, NumSequencia)

        If planoEmp.DataInicio_PlsEmp <> InicioVigenca Then
          ' The month start of the new date is passed, matching how GravarPlanoSaudeEmpresa
          ' normalizes the start.
          If Empresa.VerificaSeEmMesFechado(CodEmpresa, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, InicioVigenca), False) Then
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = "O mês informado para o início da vigência está fechado"
          End If
        End If
      Else
        If Empresa.VerificaSeEmMesFechado(CodEmpresa, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, InicioVigenca), False) Then
          resultadoExecucao.Sucesso = False
          resultadoExecucao.Mensagem = "O mês informado para o início da vigência está fechado"
        End If
      End If

      Return resultadoExecucao

    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Verifica se a data de ínicio informada é ínferior aos demais lançamentos já realizados para a mesma Empresa/Plano de Saúde e, se for o caso verifica se o campo Data de Fim está preenchido
  ''' </summary>
  Private Function ValidarDataIntervaloPlanoSaudeTabela(ByVal infoPlanoSaudeTabela As PlanoSaudeEmpresaInfo) As ResultadoExecucao

    Dim plsEmp As New PlanoSaudeEmpresa
    Dim resultExec As New ResultadoExecucao
    Dim rs As New Recordset
    Dim sqlBuilder As New StringBuilder

    Try

      resultExec.Sucesso = True

      ' MIN over the company's other links of this plan gives the earliest start already recorded.
      ' The current link is excluded when it is being edited.
      sqlBuilder.AppendLine("SELECT MIN(DataInicio_PlsEmp) AS DataInicio_PlsEmp FROM PlanoSaudeEmpresa")

      sqlBuilder.AppendLine(String.Format(" WHERE CodEmp_PlsEmp = {0} ", infoPlanoSaudeTabela.CodEmp_PlsEmp))
      sqlBuilder.AppendLine(String.Format(" AND Codpls_PlsEmp = {0}", infoPlanoSaudeTabela.Codpls_PlsEmp))

      'Se o NumSeq_PlsEmp <> 0, é porque está sendo feita uma alteração de lançamento
      If infoPlanoSaudeTabela.NumSeq_PlsEmp <> 0 Then
        sqlBuilder.AppendLine(String.Format(" AND NumSeq_PlsEmp <> {0}", infoPlanoSaudeTabela.NumSeq_PlsEmp))
      End If

      rs = plsEmp.LoadSqlRecordset(sqlBuilder.ToString)

      ' MIN returns NULL when there are no other links, so a company's first link always passes
      ' this check.
      If Not IsDBNull(rs.Fields("DataInicio_PlsEmp").Value) Then
        ' A start earlier than every recorded one is accepted only with an end date. With others
        ' starting at 01/06, a new start of 01/03 without an end fails, and the same start with an
        ' end passes here.
        If infoPlanoSaudeTabela.DataInicio_PlsEmp < rs.Fields("DataInicio_PlsEmp").Value And
                                    infoPlanoSaudeTabela.IsColumnNull(infoPlanoSaudeTabela.ColumnNames.DataTermino_PlsEmp) Then

          resultExec.Sucesso = False
          resultExec.AddMensagem("Para empresas com data de início da vigência inferior a data de início das empresas gravadas, deve-se informar a data de término da vigência")
        End If
      End If

      Return resultExec

    Catch ex As Exception
      Throw ex
    End Try

  End Function

  ''' <summary>
  ''' Valida a vigencia da empresa com o plano de saúde ao qual está vinculada
  ''' </summary>
  Private Function ValidaVigenciaEmpresaComPlanoSaude(ByVal codPlanoSaude As Integer, ByVal inicioVigenciaEmp As Date, ByVal terminoVigenciaEmp As Date) As ResultadoExecucao
    Dim resultadoExecucao As New ResultadoExecucao
    Dim plsaude As New PlanoSaude

    Try
      resultadoExecucao.Sucesso = True

      With plsaude
        .Where.Cod_pls.Value = codPlanoSaude
        .Query.Load("AND")

        ' If the plan does not exist, no rule applies and the result stays successful.
        If .RowCount > 0 Then
          ' A plan with an end date requires the company link to have one as well.
          If .DataTermino_pls <> Nothing AndAlso terminoVigenciaEmp = Nothing Then
            resultadoExecucao.Sucesso = False
            resultadoExecucao.AddMensagem("Para plano de saúde que possuem data de término da vigência deve-se informar o término da vigência para a empresa!")
          End If

          ' The company start must lie inside the plan period; when the plan has no end, only the
          ' lower bound is checked.
          If inicioVigenciaEmp < plsaude.DataInicio_pls OrElse
             (plsaude.DataTermino_pls <> Nothing AndAlso inicioVigenciaEmp > plsaude.DataTermino_pls) Then
            resultadoExecucao.Sucesso = False
            resultadoExecucao.AddMensagem("O início da vigência da empresa ficou fora da vigência do plano da saúde!")
          End If

          ' When no company end was passed, the default Date value is never greater than the plan
          ' end, so only a real end date can fail here.
          If (plsaude.DataTermino_pls <> Nothing AndAlso terminoVigenciaEmp > plsaude.DataTermino_pls) Then
            resultadoExecucao.Sucesso = False
            resultadoExecucao.AddMensagem("O término da vigência da empresa ficou fora do período da vigência do plano de saude")
          End If
        End If
      End With

      Return resultadoExecucao
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Consulta se a empresa está gravada no mesmo plano de saúde dentro de uma vigencia já existente
  ''' </summary>
  ''' <param name="numSequencia">Número sequência da vigencia da empresa</param>
  ''' <param name="codPlanoSaude">Código plano de Saúde</param>
  ''' <param name="codEmpresa">Código da Empresa</param>
  ''' <param name="inicioVigencia">inicio da vigencia</param>
  ''' <param name="TerminoVigencia">Termino da vigencia</param>
  ''' <returns>ResultadoExecucao</returns>
  Private Function ConsultaPlanoSaudeEmpresaNaMesmaVigencias(ByVal numSequencia As Integer, ByVal codPlanoSaude As Integer, ByVal codEmpresa As Integer, ByVal inicioVigencia As Date, ByVal TerminoVigencia As Date) As ResultadoExecucao
    Dim resultadoExecucao As New ResultadoExecucao
    Dim plsEmpresa As New PlanoSaudeEmpresa
    Dim sqlSelect As New StringBuilder
    Dim rs As New UAUADODB.Recordset

    Try

            resultadoExecucao.Sucesso = True

            sqlSelect.Append(" SELECT * FROM PlanoSaudeEmpresa ")
            sqlSelect.Append(String.Format(" WHERE Codpls_PlsEmp = {0} ", codPlanoSaude))
            sqlSelect.Append(String.Format(" AND CodEmp_PlsEmp = {0}", codEmpresa))

            ' On edit, the link's own row is excluded so it does not conflict with itself.
            If numSequencia <> 0 Then
                sqlSelect.Append(String.Format(" AND NumSeq_PlsEmp <> {0}", numSequencia))
            End If
            ' Another link conflicts if it ends inside the new period, starts inside it, or starts
            ' before it and is either open-ended or ends after it. A new 01/03–31/03 against an
            ' open link starting 01/01 matches the last branch.
            sqlSelect.Append(String.Format(" AND (((DataTermino_PlsEmp BETWEEN {0} AND {1})", FormatarDataBD(inicioVigencia), FormatarDataBD(TerminoVigencia)))
            sqlSelect.Append(String.Format("		OR (DataTermino_PlsEmp IS NULL AND DataTermino_PlsEmp >= {0})", FormatarDataBD(TerminoVigencia)))
            sqlSelect.Append(String.Format("		OR (DataInicio_PlsEmp BETWEEN {0} AND {1})", FormatarDataBD(inicioVigencia), FormatarDataBD(TerminoVigencia)))
            sqlSelect.Append(String.Format("		OR (DataInicio_PlsEmp <= {0} AND (DataTermino_PlsEmp IS NULL OR DataTermino_PlsEmp >= {1}))))", FormatarDataBD(inicioVigencia), FormatarDataBD(TerminoVigencia)))

            rs = DirectCast(plsEmpresa, BusinessEntity).LoadSqlRecordset(sqlSelect.ToString)

            ' Any conflicting row fails the save with a single message, no matter how many rows
            ' match.
            If rs.RecordCount > 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Existe registro com período de vigência ainda valido no período informado para esta empresa!")
            End If

      Return resultadoExecucao
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Verifica se tem algum lanaçamento no plano de saúde empresa
  ''' </summary>
  ''' <param name="infoPlanoSaude">infoPlanoSaude</param>
  Private Function VerificaLancamentoPlanoSaudeEmp(ByVal infoPlanoSaude As PlanoSaudeEmpresaInfo) As ResultadoExecucao

    Dim resultadoExecucao As New ResultadoExecucao
    Dim plsaudeDesc As New PlanoSaudeDescontos

    Try
      resultadoExecucao.Sucesso = True

      With plsaudeDesc
        ' Every discount launch for this company and plan blocks deletion, whatever its date.
        .Where.CodEmp_psd.Value = infoPlanoSaude.CodEmp_PlsEmp
        .Where.CodPlano_psd.Value = infoPlanoSaude.Codpls_PlsEmp
        .Query.Load("AND")

        If .RowCount > 0 Then
          resultadoExecucao.Sucesso = False
          resultadoExecucao.AddMensagem("Não será possível excluir empresa, pois existe(m) lançamento(s) ativos!")
        End If
      End With
      Return resultadoExecucao

    Catch ex As Exception
      Throw ex
    End Try
  End Function
#End Region

#Region "IDisposable Support"

  ''' <summary>
  ''' The only instance field. It records that Dispose ran.
  ''' </summary>
  Private disposedValue As Boolean

  ' O Visual Basic acrescenta o código a seguir para implementar corretamente o padrão Descartável.
  Protected Overridable Sub Dispose(disposing As Boolean)
    ' No resources are released; Dispose only sets the flag, so repeated calls have no further
    ' effect.
    If Not disposedValue Then
    End If
    disposedValue = True
  End Sub

  ' Este código é adicionado pelo Visual Basic para implementar corretamente o padrão Descartável.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
    Dispose(True)
  End Sub

#End Region

End Class
