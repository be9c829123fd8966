' Validates, saves, closes and deletes health-plan beneficiary rows, where each row is an employee
' (titular) or one of their dependents covered by a plan from a start month to an optional end
' month with a contribution percentage; it also serves read queries for screens and for the annual
' tax-return (DIRF) totals. GravarPlanoSaudeBeneficiario is the write entry point: it runs
' ValidarGravarPlanoSaudeBeneficiario, then either numbers and inserts the row or writes a change
' note on the plan and updates it. The validator changes the info object in place (dates moved to
' the first of their month, placeholders for null end and dependent, employee code for dependents)
' and calls many private checks. Each check returns its own ResultadoExecucao, whose failure and
' message are copied into one result, so every message is collected instead of stopping at the
' first. No state is shared between calls: methods build their own repository and manager objects,
' and Dispose only sets a flag.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL.Enumeradores

''' <summary>
''' ComClass exposes the public members of this class to COM clients through a generated class
''' interface, so renaming a public method or changing its signature also changes what COM callers
''' see.
''' </summary>
<ComClass()>
Public Class GerPlanoSaudeBeneficiarios
    Implements IDisposable

    Public Enum EnumAcaoUsuario
        Inclusao = 0
        Alteracao = 1
    End Enum

    ''' <summary>
    ''' Saves one beneficiary row, but only when validation succeeds: a zero Cod_psb inserts, any
    ''' other code updates. The info object is changed in place along the way (start and end moved
    ''' to the first of their months, generated code, employee code, nulls restored), so the caller
    ''' sees these values afterwards. blnEncerra = True marks the call as closing the coverage;
    ''' GravarEncerramento passes it, and the validator uses it to require no payroll calculations
    ''' after the end and to skip the employee-situation check. Validation failures come back in the
    ''' result; exceptions are rethrown unchanged.
    ''' </summary>
    Public Function GravarPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo, Optional ByVal blnEncerra As Boolean = False) As ResultadoExecucao

        Dim oResultadoExec = New ResultadoExecucao
        Dim oGerCapacitacao = New GerCapacitacao
        Dim infoCapRH As CapacitacaoRHInfo = New CapacitacaoRHInfo
        Dim oCapRh As CapacitacaoRH
        Dim oGerPessoas As New GerPessoas


        Try
            oResultadoExec.Sucesso = True

            ' The validator writes placeholders into the info object: a null CodDep_psb becomes 0
            ' and a null DataTermino_psb becomes the default Date, so its comparisons can treat
            ' them as plain values. The two tests below turn those placeholders back into database
            ' nulls before anything is written.
            oResultadoExec = ValidarGravarPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario, blnEncerra)

            If (infoPlanoSaudeBeneficiario.CodDep_psb = 0) Then
                infoPlanoSaudeBeneficiario.SetColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().CodDep_psb)
            End If
            ' Comparing a Date with Nothing tests for the default Date value, which is what
            ' validation stores when no end month was given.
            If (infoPlanoSaudeBeneficiario.DataTermino_psb = Nothing) Then
                infoPlanoSaudeBeneficiario.SetColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().DataTermino_psb)
            End If

            If (oResultadoExec.Sucesso) Then

                ' A row without a dependent belongs to the employee alone, so CodFunc_psb is
                ' cleared. On a dependent row CodFunc_psb holds the employee's person code. When
                ' it is still null it is filled from the CapacitacaoRH record (CodPes_CapRH) found
                ' by employment number. Validation normally sets it already through
                ' BuscarCodigoPessoa.
                If (infoPlanoSaudeBeneficiario.IsColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().CodDep_psb)) Then
                    infoPlanoSaudeBeneficiario.SetColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().CodFunc_psb)
                Else
                    If (infoPlanoSaudeBeneficiario.IsColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().CodFunc_psb)) Then
                        infoCapRH = oGerCapacitacao.ConsultarCapacitacaoRHPelaChave(infoPlanoSaudeBeneficiario.NumCapRh_psb).GetInfoData
                        infoPlanoSaudeBeneficiario.CodFunc_psb = infoCapRH.CodPes_CapRH
                    End If

                End If

                ' A zero Cod_psb marks a new row. Codes are numbered per plan: the new code is the
                ' highest non-zero Cod_psb of the same CodPlano_psb plus one. With codes 1, 2 and
                ' 5 in that plan the new row gets 6, and the first row of an empty plan gets 1.
                If (infoPlanoSaudeBeneficiario.Cod_psb = 0) Then
                    infoPlanoSaudeBeneficiario.Cod_psb = getMaxCodigoPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario.CodPlano_psb, True)
                    InsertPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario)
                Else
                    ' For an existing row the change note is written before the update, because it
                    ' compares the values still stored in the database with the incoming ones. Run
                    ' after UpdatePlanoSaudeBeneficiario, it would find no differences.
                    GravandoAnexoPlanoSaudeBeneficiarioEmPlanoSaude(infoPlanoSaudeBeneficiario)
                    UpdatePlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario)
                End If

            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a plain-text change note for an existing beneficiary and attaches it to the plan
    ''' through GerPlanoSaude.GravarAnexoPlanoSaude. The stored row is looked up by plan, code,
    ''' employment number and, when present, dependent. The note starts with a header naming the
    ''' employee and the dependent. Each tracked field that differs from the incoming value (start
    ''' month, end month, percentage, card expiry, adhesion date) then adds a pair of 'anterior' and
    ''' 'novo' lines.
    ''' </summary>
    Private Sub GravandoAnexoPlanoSaudeBeneficiarioEmPlanoSaude(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo)

        Dim infoPl As PlanoSaudeInfo
        Dim msgAnexoPlan As String = ""
        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim DtIniciolAnt As String = ""
        Dim DtIniciolNovo As String = ""
        Dim oPlanoSaude As New GerPlanoSaude
        Dim oCapacitacao = New CapacitacaoRH
        Dim oPessoas As New GerPessoas

        Try
            ' The plan info is loaded first because the note is stored against the plan, not
            ' against the beneficiary row.
            infoPl = oPlanoSaude.ConsultarPlanoSaude(infoPlanoSaudeBeneficiario.CodPlano_psb).GetInfoData

            msgAnexoPlan = ""
            With oPlSaudeBen
                .Where.CodPlano_psb.Value = infoPlanoSaudeBeneficiario.CodPlano_psb
                .Where.Cod_psb.Value = infoPlanoSaudeBeneficiario.Cod_psb
                .Where.NumCapRh_psb.Value = infoPlanoSaudeBeneficiario.NumCapRh_psb

                ' This runs after GravarPlanoSaudeBeneficiario has turned a zero CodDep_psb into
                ' null. A titular row therefore adds no dependent filter, and a dependent row
                ' matches only that dependent.
                If (infoPlanoSaudeBeneficiario.IsColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().CodDep_psb) = False) Then
                    .Where.CodDep_psb.Value = infoPlanoSaudeBeneficiario.CodDep_psb
                End If

                .Query.Load()


                ' When no stored row matches, nothing is appended and msgAnexoPlan stays empty; it
                ' is still passed to GravarAnexoPlanoSaude at the end.
                If (.RowCount > 0) Then
                    oCapacitacao.LoadByPrimaryKey(infoPlanoSaudeBeneficiario.NumCapRh_psb)
                    msgAnexoPlan = "Alteração Plano Saúde Beneficiário" + vbNewLine
                    ' The employee's name comes from the person code on the CapacitacaoRH record
                    ' loaded by employment number, not from CodFunc_psb on the beneficiary row.
                    msgAnexoPlan = msgAnexoPlan + "Funcionário " + CStr(oCapacitacao.CodPes_CapRH) + " - " + oPessoas.ConsultarPessoasPorChave(oCapacitacao.CodPes_CapRH).Nome_pes + vbNewLine

                    If (infoPlanoSaudeBeneficiario.IsColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().CodDep_psb) = False) Then
                        msgAnexoPlan = msgAnexoPlan + "Dependente " + CStr(infoPlanoSaudeBeneficiario.CodDep_psb) + " - " + oPessoas.ConsultarPessoasPorChave(infoPlanoSaudeBeneficiario.CodDep_psb).Nome_pes + vbNewLine
                    End If


                    ' Validation has already moved the incoming start to the first of its month. A
                    ' stored start on the first of the same month therefore compares equal and
                    ' adds no lines.
                    If (Convert.ToDateTime(.GetColumn(.ColumnNamesCOM().DataInicio_psb)) <> infoPlanoSaudeBeneficiario.DataInicio_psb) Then
                        msgAnexoPlan = msgAnexoPlan + "Data início anterior: " + CStr(Convert.ToDateTime(.GetColumn(.ColumnNamesCOM().DataInicio_psb))) + vbNewLine
                        msgAnexoPlan = msgAnexoPlan + "Data início novo: " + CStr(infoPlanoSaudeBeneficiario.DataInicio_psb) + vbNewLine
                    End If


                    ' Dates are compared as text, with 'VAZIO' standing for an empty value on
                    ' either side. A null stored end and a null new end both give 'VAZIO' and add
                    ' nothing. A null stored end with a new end gives 'VAZIO' against the date
                    ' text, so the pair of lines is written. The Date values reach the String
                    ' variables through implicit conversion.
                    DtIniciolAnt = "VAZIO"
                    DtIniciolNovo = "VAZIO"

                    If (.GetColumn(.ColumnNamesCOM().DataTermino_psb) IsNot DBNull.Value) Then
                        DtIniciolAnt = Convert.ToDateTime(.GetColumn(.ColumnNamesCOM().DataTermino_psb))
                    End If

                    If (infoPlanoSaudeBeneficiario.IsColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().DataTermino_psb) = False) Then
                        DtIniciolNovo = Convert.ToDateTime(infoPlanoSaudeBeneficiario.DataTermino_psb)
                    End If


                    If (DtIniciolAnt <> DtIniciolNovo) Then
                        msgAnexoPlan = msgAnexoPlan + "Data término anterior: " + DtIniciolAnt + vbNewLine
                        msgAnexoPlan = msgAnexoPlan + "Data término novo: " + DtIniciolNovo + vbNewLine
                    End If

                    ' The percentage is compared as a raw Double with no rounding, so any
                    ' difference in stored precision adds an 'anterior' and 'novo' pair to the
                    ' note.
                    If (Convert.ToDouble(.GetColumn(.ColumnNamesCOM().Perc_psb)) <> infoPlanoSaudeBeneficiario.Perc_psb) Then
                        msgAnexoPlan = msgAnexoPlan + "Percentual anterior: " + CStr(Convert.ToDouble(.GetColumn(.ColumnNamesCOM().Perc_psb))) + vbNewLine
                        msgAnexoPlan = msgAnexoPlan + "Percentual novo: " + CStr(infoPlanoSaudeBeneficiario.Perc_psb) + vbNewLine
                    End If

                    ' The same two variables are reused for each date field, so they are reset to
                    ' 'VAZIO' before every comparison. Without the reset, the previous field's
                    ' text would carry into the next comparison.
                    DtIniciolAnt = "VAZIO"
                    DtIniciolNovo = "VAZIO"

                    If (.GetColumn(.ColumnNames.DtVencCarteira_psb) IsNot DBNull.Value) Then
                        DtIniciolAnt = Convert.ToDateTime(.GetColumn(.ColumnNames.DtVencCarteira_psb))
                    End If

                    If (infoPlanoSaudeBeneficiario.IsColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().DtVencCarteira_psb) = False) Then
                        DtIniciolNovo = Convert.ToDateTime(infoPlanoSaudeBeneficiario.DtVencCarteira_psb)
                    End If

                    If (DtIniciolAnt <> DtIniciolNovo) Then
                        msgAnexoPlan = msgAnexoPlan + "Data vencimento carteira anterior: " + DtIniciolAnt + vbNewLine
                        msgAnexoPlan = msgAnexoPlan + "Data vencimento carteira novo: " + DtIniciolNovo + vbNewLine
                    End If

                    DtIniciolAnt = "VAZIO"
                    DtIniciolNovo = "VAZIO"

                    If (.GetColumn(.ColumnNames.DataAdesao_psb) IsNot DBNull.Value) Then
                        DtIniciolAnt = Convert.ToDateTime(.GetColumn(.ColumnNames.DataAdesao_psb))
                    End If

                    If (infoPlanoSaudeBeneficiario.IsColumnNull(infoPlanoSaudeBeneficiario.ColumnNames().DataAdesao_psb) = False) Then
                        DtIniciolNovo = Convert.ToDateTime(infoPlanoSaudeBeneficiario.DataAdesao_psb)
                    End If

                    If (DtIniciolAnt <> DtIniciolNovo) Then
                        msgAnexoPlan = msgAnexoPlan + "Data adesão anterior: " + DtIniciolAnt + vbNewLine
                        msgAnexoPlan = msgAnexoPlan + "Data adesão novo: " + DtIniciolNovo + vbNewLine
                    End If
                End If

            End With

            oPlanoSaude.GravarAnexoPlanoSaude(infoPl, msgAnexoPlan)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a plan-company link can be removed. It fails when
    ''' ConsultarEmpresaDosBeneficiarios returns at least one beneficiary of that plan, employed
    ''' through that company, whose coverage is open or ends after the link's end. A recordset
    ''' already at EOF means there is no such beneficiary, and the result stays successful.
    ''' </summary>
    Public Function ValidarBeneficiarios(infoPlanoSaude As PlanoSaudeEmpresaInfo) As ResultadoExecucao

        Dim oResultadoExec = New ResultadoExecucao
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios
        Dim rsPlanoSaude As New UAUADODB.Recordset

        oResultadoExec.Sucesso = True

        Try
            rsPlanoSaude = ConsultarEmpresaDosBeneficiarios(infoPlanoSaude)
            If (rsPlanoSaude.EOF = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Não será possível excluir empresa, pois existe(m) beneficiários ativos!")
            End If


        Catch ex As Exception
            Throw
        End Try

        Return oResultadoExec

    End Function

    ''' <summary>
    ''' Returns the highest Cod_psb used in a plan, ignoring zero, through a MAX aggregate aliased
    ''' 'UltimoCodigo'. With blnProximo = True it returns the next free code: a highest code of 4
    ''' gives 5, and an empty plan gives 1 because MAX yields DBNull. With blnProximo = False it
    ''' returns the current highest code, or 0 for an empty plan.
    ''' </summary>
    Private Function getMaxCodigoPlanoSaudeBeneficiario(CodigoPlano As Integer, blnProximo As Boolean) As Integer

        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios
        Dim Codigo As Integer


        Try
            With oPlanoSaudeBeneficairios
                .Aggregate.Cod_psb.Function = AggregateParameter.Func.Max
                .Aggregate.Cod_psb.Alias = "UltimoCodigo"
                .Where.Cod_psb.Operator = WhereParameter.Operand.NotEqual
                .Where.Cod_psb.Value = 0
                .Where.CodPlano_psb.Operator = WhereParameter.Operand.Equal
                .Where.CodPlano_psb.Value = CodigoPlano

                .Query.Load()

                If .GetColumn("UltimoCodigo") Is DBNull.Value Then
                    Codigo = 1
                    If blnProximo = False Then
                        Codigo = 0
                    End If
                Else
                    ' The aggregate value is converted through its string form and then parsed, so
                    ' it must be a whole number; Integer.Parse throws on anything else.
                    Codigo = Integer.Parse(CType(.GetColumn("UltimoCodigo"), String)) + 1
                    If blnProximo = False Then
                        Codigo -= 1
                    End If
                End If

            End With
            Return Codigo

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes a beneficiary only when ValideExclusaoPlanoSaudeBeneficiario succeeds, and returns
    ''' that validation result so the caller sees every blocking message. The removal note on the
    ''' plan is written first; the row and its attachments are deleted afterwards. An exception
    ''' while writing the note stops before anything is deleted.
    ''' </summary>
    Public Function ExcluirPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec As New ResultadoExecucao
        Dim oPlanoSaudeBeneficiario As New PlanoSaudeBeneficiarios

        oResultadoExec.Sucesso = True

        Try
            Dim resValidacao As ResultadoExecucao = ValideExclusaoPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario)
            If (resValidacao.Sucesso) Then
                GraveAnexoDeExclusaoPlanoSaudeBenef(infoPlanoSaudeBeneficiario)
                DeletePlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario.CodPlano_psb, infoPlanoSaudeBeneficiario.Cod_psb)
            End If

            Return resValidacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Receives a row that has already been validated and numbered by GravarPlanoSaudeBeneficiario
    ''' and hands it to the repository insert.
    ''' </summary>
    Private Sub InsertPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo)

        Dim oPlanoSaudeBeneficiario As New PlanoSaudeBeneficiarios

        Try
            With oPlanoSaudeBeneficiario
                .Insert(infoPlanoSaudeBeneficiario)
            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Public and unvalidated: it writes the given values through the repository as they are,
    ''' without ValidarGravarPlanoSaudeBeneficiario and without the change note that
    ''' GravarPlanoSaudeBeneficiario adds.
    ''' </summary>
    Public Sub UpdatePlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo)

        Dim oPlanoSaudeBeneficiario As New PlanoSaudeBeneficiarios

        Try
            With oPlanoSaudeBeneficiario
                .Alter(infoPlanoSaudeBeneficiario)
            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes the row by plan and beneficiary code, then the attachments filed under a key built
    ''' from the same pair. For plan 3 and beneficiary 12 the key is 'PLANOSAUDEBENEFICIARIOS 3-12'.
    ''' Changing this format would leave attachments stored under the old key behind.
    ''' </summary>
    Private Sub DeletePlanoSaudeBeneficiario(codigoPlano As Integer, codigoPsb As Integer)

        Dim oPlanoSaudeBeneficiario As New PlanoSaudeBeneficiarios
        Dim oGerAnexo As New GerAnexo

        Try
            With oPlanoSaudeBeneficiario
                .Delete(codigoPlano, codigoPsb)
                Dim codigoAnexo As String = String.Format("PLANOSAUDEBENEFICIARIOS {0}-{1}", codigoPlano, codigoPsb)
                oGerAnexo.ExcluirAnexos(codigoAnexo, 0, True, Nothing)
            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Encerra os beneficiários sem data de término do plano; quando informada a empresa, somente os beneficiários dessa empresa.
    ''' </summary>
    Public Function GravarEncerramento(codigoPlano As Integer, dataTermino As Date, Optional ByVal CodEmpresa As Short = 0) As ResultadoExecucao

        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim oInfoPlSaudeBen As New PlanoSaudeBeneficiariosInfo
        Dim oCapRh As New CapacitacaoRH
        Dim oInfoCapRh As New CapacitacaoRHInfo
        Dim oGerCapacitacao = New GerCapacitacao
        Dim oResultadoExec As New ResultadoExecucao

        oResultadoExec.Sucesso = True

        Try
            ' Open rows (no DataTermino_psb) are closed one at a time. A row normally ends at
            ' dataTermino. When the employee's demission date is earlier, the end becomes the
            ' first day of the demission month instead. Closing at month 6 for an employee
            ' dismissed on day 17 of month 4 ends the row on day 1 of month 4.
            oPlSaudeBen = ConsultarSemDataTermino(codigoPlano, CodEmpresa)

            ' Rows are walked through DefaultView's cursor. GetInfoData reads a row on each pass
            ' before moveNext advances, so moveNext must stay the last step of the loop body.
            While oPlSaudeBen.DefaultView.EOF = False

                oInfoPlSaudeBen = New PlanoSaudeBeneficiariosInfo
                oInfoPlSaudeBen = oPlSaudeBen.GetInfoData

                'Verifica se funcionário está demitido ou não. Caso esteja demitido, a vigência do plano será até a data de demissão
                oInfoCapRh = oGerCapacitacao.ConsultarCapacitacaoRHPelaChave(oInfoPlSaudeBen.NumCapRh_psb).GetInfoData()
                oInfoPlSaudeBen.DataTermino_psb = dataTermino

                If Not oInfoCapRh.IsColumnNull(oInfoCapRh.ColumnNames.DtDemissao_CapRH) Then
                    If (oInfoCapRh.DtDemissao_CapRH < dataTermino) Then
                        oInfoPlSaudeBen.DataTermino_psb = oInfoCapRh.DtDemissao_CapRH
                        oInfoPlSaudeBen.DataTermino_psb = RetornaInicioFimMes(TipoDataRetorno.InicioMes, oInfoPlSaudeBen.DataTermino_psb)
                    End If
                End If

                ' Each row goes through the full save with blnEncerra = True. The loop stops at
                ' the first row that fails validation, and rows saved earlier in this call stay
                ' closed. The failing row's result, with its messages, is returned. When there are
                ' no open rows the loop never runs, and the initial successful result is returned.
                oResultadoExec = GravarPlanoSaudeBeneficiario(oInfoPlSaudeBen, True)
                If (oResultadoExec.Sucesso = False) Then
                    Exit While
                End If

                oPlSaudeBen.DefaultView.moveNext()

            End While

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fails when the plan has at least one beneficiary row without an end month. Only the row
    ''' count is used, so the loaded entity is disposed right after the test.
    ''' </summary>
    Public Function ValidaPlanoSaudeBeneficiariosSemDataTermino(codigoPlano As Integer) As ResultadoExecucao

        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim oResultadoExec As New ResultadoExecucao

        oResultadoExec.Sucesso = True

        Try
            Dim bus As BusinessEntity = ConsultarSemDataTermino(codigoPlano)
            If (bus.RowCount > 0) Then
                oResultadoExec.AddMensagem("Existem registros de beneficiários que não possuem data de término!")
                oResultadoExec.Sucesso = False
            End If
            bus.Dispose()

        Catch ex As Exception
            Throw
        End Try

        Return oResultadoExec

    End Function

    ''' <summary>
    ''' Checks the beneficiary rows against the plan's validity. With encerramento = True it reports
    ''' rows that start before the plan start or end after the plan end. Otherwise it reports only
    ''' rows that start before the plan start. A null end does not satisfy the 'greater than'
    ''' condition, so open rows do not fail here; ValidaPlanoSaudeBeneficiariosSemDataTermino covers
    ''' them.
    ''' </summary>
    Public Function ValidaPlanoSaudeBeneficiariosPorVigencia(infoPlanoSaude As PlanoSaudeInfo, encerramento As Boolean) As ResultadoExecucao

        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim oResultadoExec As New ResultadoExecucao

        oResultadoExec.Sucesso = True

        Try
            If (encerramento) Then
                oPlSaudeBen = ConsultarPlanoSaudeBeneficiariosPorPeriodo(infoPlanoSaude.Cod_pls, infoPlanoSaude.DataInicio_pls, infoPlanoSaude.DataTermino_pls)
            Else
                oPlSaudeBen = ConsultarPlanoSaudeInferiorDataInicio(infoPlanoSaude.Cod_pls, infoPlanoSaude.DataInicio_pls)
            End If

            If (oPlSaudeBen.RowCount > 0) Then
                oResultadoExec.AddMensagem("Existem registros de beneficiários com vigências fora do período de início e/ou fim do plano de saúde!")
                oResultadoExec.Sucesso = False
            End If
            oPlSaudeBen.Dispose()

        Catch ex As Exception
            Throw
        End Try

        Return oResultadoExec

    End Function

    ''' <summary>
    ''' Collects the reasons a beneficiary cannot be deleted. A closed plan returns at once with a
    ''' single message. Otherwise three independent checks each add their own message: discount
    ''' entries exist for the beneficiary, a rescission calculation exists within the row's
    ''' validity, or payroll calculations exist in or after the start month.
    ''' </summary>
    Private Function ValideExclusaoPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim oPlSaudeDesc As New PlanoSaudeDescontos
        Dim oResultadoExec As New ResultadoExecucao
        Dim oResultadoPesq As New ResultadoExecucao
        Dim oGerPlanoSaude As New GerPlanoSaude
        Dim oGerPlSDesc As New GerPlanoSaudeDesconto
        Dim oGerCalcFolha As New GerCalculoFolha
        Dim oGerCalculoRescisao As New GerCalculoRescisao

        oResultadoExec.Sucesso = True
        Try


            If (oGerPlanoSaude.VerificarSePlanoSaudeEncerrado(infoPlanoSaudeBeneficiario.CodPlano_psb) = True) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Não será possível excluir beneficiário(s), pois o plano de saúde está encerrado!")
                Return oResultadoExec
            Else
                ' Null end and dependent columns are replaced by the default Date and 0, so the
                ' checks below receive plain values. A default end is passed to
                ' VerificarExisteRescisao as it is.
                If (infoPlanoSaudeBeneficiario.IsColumnNull("DataTermino_psb")) Then infoPlanoSaudeBeneficiario.DataTermino_psb = Nothing
                If (infoPlanoSaudeBeneficiario.IsColumnNull("CodDep_psb")) Then infoPlanoSaudeBeneficiario.CodDep_psb = 0
                If oGerPlSDesc.ConsultarPlanoSaudeDescontoPorBeneficiario(infoPlanoSaudeBeneficiario.Cod_psb, infoPlanoSaudeBeneficiario.CodPlano_psb).RowCount > 0 Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Existem lançamentos para o beneficiário.")
                End If

                If oGerCalculoRescisao.VerificarExisteRescisao(infoPlanoSaudeBeneficiario.DataInicio_psb, infoPlanoSaudeBeneficiario.DataTermino_psb, infoPlanoSaudeBeneficiario.NumCapRh_psb) Then
                    oResultadoExec.AddMensagem("Existe calculo rescisão para o funcionário!")
                    oResultadoExec.Sucesso = False
                End If

                If oGerCalcFolha.VerifiqueCalculosPosterioresFuncionario(infoPlanoSaudeBeneficiario.DataInicio_psb, infoPlanoSaudeBeneficiario.NumCapRh_psb) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Existem cálculos de folha de pagamento no mês ou em meses posteriores para o funcionário em questão.")
                End If

            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Central validation for GravarPlanoSaudeBeneficiario. It first normalizes the info object in
    ''' place (start and end to the first of their month, employee code for dependents, placeholders
    ''' for a null end and dependent). It then runs the field, employment, dependent, overlap, plan,
    ''' company, payroll and transfer checks. Every failure sets Sucesso to False and adds a
    ''' message, and later checks still run, so the caller gets the whole list. For edits that add
    ''' or shorten an end month, blnEncerra may be switched on here.
    ''' </summary>
    Private Function ValidarGravarPlanoSaudeBeneficiario(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo, Optional ByVal blnEncerra As Boolean = False) As ResultadoExecucao

        Dim oResultadoExec = New ResultadoExecucao
        Dim oResultadoDepVal = New ResultadoExecucao
        Dim oCapRh As New CapacitacaoRH
        Dim msg As New StringBuilder
        Dim oDepend As New Dependente
        Dim oGerEmpresas As New GerEmpresas
        Dim dataTermino As Date
        Dim dtIniNova As Date
        Dim dtFimOld As Date
        Dim dtFimNew As Date
        Dim Faixa As Byte
        Dim msgAuxGeraAnexo As String
        Dim blnAte31 As Boolean
        Dim oCalcFolha As New GerCalculoFolha
        Dim oPlBenPesq As New PlanoSaudeBeneficiarios

        Try
            ' The stored version of the row, if any, is loaded by plan and code. Faixa records the
            ' case for the rest of the method: 1 when a stored row exists (an edit), 0 otherwise
            ' (an insert, since a zero code matches nothing).
            oPlBenPesq.LoadByPrimaryKey(infoPlanoSaudeBeneficiario.CodPlano_psb, infoPlanoSaudeBeneficiario.Cod_psb)
            oResultadoExec.Sucesso = True

            If (oPlBenPesq.RowCount > 0) Then

                ' An edit not already marked as closing is treated as one when it adds an end
                ' month to a row that had none, or when it moves the end earlier than the stored
                ' end. Both cases shorten coverage; the flag then triggers the later-calculation
                ' check further down and skips the situation check.
                If Not blnEncerra Then

                    If (oPlBenPesq.IsColumnNull("DataTermino_psb") AndAlso infoPlanoSaudeBeneficiario.IsColumnNull("DataTermino_psb") = False) Then
                        blnEncerra = True
                    End If

                    If Not infoPlanoSaudeBeneficiario.IsColumnNull("DataTermino_psb") AndAlso Not infoPlanoSaudeBeneficiario.DataTermino_psb >= oPlBenPesq.DataTermino_psb Then

                        blnEncerra = True

                    End If

                End If

                Faixa = 1

            Else
                Faixa = 0
            End If

            ' dtFimNew is the first month that must be free of payroll calculations when an edit
            ' changes the row: the month after the end when closing, otherwise the start month.
            ' The end has not been normalized yet at this point. An end on day 1 of month 5 gives
            ' day 1 of month 6, so calculations in month 5 itself are still allowed.
            If (blnEncerra) Then

                dataTermino = infoPlanoSaudeBeneficiario.DataTermino_psb

                dtFimNew = dataTermino.AddMonths(1)
            Else
                dtFimNew = infoPlanoSaudeBeneficiario.DataInicio_psb
            End If

            ' NumCapRh_psb identifies the employment record; zero or a negative value means no
            ' employee was chosen.
            If (infoPlanoSaudeBeneficiario.NumCapRh_psb <= 0) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Informe o funcionário!")
            End If

            If (infoPlanoSaudeBeneficiario.IsColumnNull("DataInicio_psb")) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Informe o início da vigência!")
            End If

            If (IsDate(infoPlanoSaudeBeneficiario.DataInicio_psb) = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Informe um mês válido para início da vigência!")
            End If
            If (infoPlanoSaudeBeneficiario.DataInicio_psb = "#12:00:00 AM#") Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Informe um mês válido para início da vigência!")
            End If

            ' From here on the start is the first day of its month, so all later comparisons are
            ' month-based: a start on day 20 of month 3 becomes day 1 of month 3. The caller's
            ' object keeps this normalized value.
            infoPlanoSaudeBeneficiario.DataInicio_psb = RetornaInicioFimMes(TipoDataRetorno.InicioMes, infoPlanoSaudeBeneficiario.DataInicio_psb)

            ' The end is checked and normalized only when it is present and is not the default
            ' Date. After normalization both dates are month starts, so an end in the same month
            ' as the start is accepted and only an earlier month is rejected.
            If (infoPlanoSaudeBeneficiario.IsColumnNull("DataTermino_psb") = False) AndAlso (infoPlanoSaudeBeneficiario.DataTermino_psb <> Nothing) Then
                If (IsDate(infoPlanoSaudeBeneficiario.DataTermino_psb) = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Informe um término da vigência válido!")
                End If
                If (infoPlanoSaudeBeneficiario.DataTermino_psb = "#12:00:00 AM#") Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Informe um término da vigência válido!")
                End If

                infoPlanoSaudeBeneficiario.DataTermino_psb = RetornaInicioFimMes(TipoDataRetorno.InicioMes, infoPlanoSaudeBeneficiario.DataTermino_psb)
                If (infoPlanoSaudeBeneficiario.DataTermino_psb < infoPlanoSaudeBeneficiario.DataInicio_psb) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("O mês de término da vigência do beneficiario não pode ser inferior ao mês de início da vigência!")
                End If
            End If

            If (infoPlanoSaudeBeneficiario.IsColumnNull("Perc_psb")) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Informe o percentual da contribuição!")
            End If

            ' The contribution percentage must lie between 0 and 100 inclusive; both 0 and 100 are
            ' accepted.
            If Not (infoPlanoSaudeBeneficiario.Perc_psb >= 0 And infoPlanoSaudeBeneficiario.Perc_psb <= 100) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("O percentual da contribuição deve ser entre 0 a 100!")
            End If

            ' Adhesion and card-expiry dates are optional and are checked only when set; their
            ' limits against birth and demission come further down.
            If (infoPlanoSaudeBeneficiario.IsColumnNull("DataAdesao_psb") = False) Then
                If (IsDate(infoPlanoSaudeBeneficiario.DataAdesao_psb) = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Informe uma data válida de adesão!")
                End If
                If (infoPlanoSaudeBeneficiario.DataAdesao_psb = "#12:00:00 AM#") Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Informe uma data válida de adesão!")
                End If
            End If

            If (infoPlanoSaudeBeneficiario.IsColumnNull("DtVencCarteira_psb") = False) Then
                If (IsDate(infoPlanoSaudeBeneficiario.DtVencCarteira_psb) = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Informe uma data válida para vencimento da carteira!")
                End If
                If (infoPlanoSaudeBeneficiario.DtVencCarteira_psb = "#12:00:00 AM#") Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Informe uma data válida para vencimento da carteira!")
                End If
            End If

            ' Loads the employee's birth, admission and demission dates in one query.
            ' CapacitacaoRH is joined to Pessoas on the person code and filtered by employment
            ' number.
            With oCapRh
                .Query.AddResultColumn("Dtnasc_pes")
                .Query.AddResultColumn("DtAdimissao_CapRH")
                .Query.AddResultColumn("DtDemissao_CapRH")
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Where.Num_CapRH.Value = infoPlanoSaudeBeneficiario.NumCapRh_psb

                .Query.Load()

                If (.RowCount > 0) Then
                    ' Admission is compared by month: admission on day 15 of month 4 becomes day 1
                    ' of month 4, so a start in month 4 passes and a start in month 3 fails. A
                    ' record without an admission date is an error by itself.
                    If (TypeOf .GetColumn(.ColumnNamesCOM().DtAdimissao_CapRH) Is DBNull) Then

                        oResultadoExec.Sucesso = False
                        oResultadoExec.AddMensagem("Funcionário não possui data de admissão!")

                    Else

                        Dim DataAdmissao As Date
                        DataAdmissao = RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(.GetColumn(.ColumnNamesCOM().DtAdimissao_CapRH)))

                        If (DataAdmissao > infoPlanoSaudeBeneficiario.DataInicio_psb) Then

                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("O mês de início da vigência não pode ser inferior ao mês de admissão do funcionário!")

                        End If

                    End If

                    If (TypeOf .GetColumn("dtnasc_pes") Is DBNull) Then

                        oResultadoExec.Sucesso = False
                        oResultadoExec.AddMensagem("Funcionário não possui data de nascimento!")

                    Else

                        ' The adhesion date is compared with the employee's birth date by day,
                        ' without moving either date to the start of its month.
                        If (infoPlanoSaudeBeneficiario.IsColumnNull("DataAdesao_psb") = False) AndAlso (Date.Parse(.GetColumn("dtnasc_pes")) > infoPlanoSaudeBeneficiario.DataAdesao_psb) Then

                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("A data de adesão não pode ser inferior a data de nascimento do funcionário!")

                        End If

                    End If

                    ' Demission limits apply only to dismissed employees. The adhesion date may
                    ' not be after the demission day, and neither the start month nor the end
                    ' month may be after the demission month. Demission on day 20 of month 8
                    ' allows an end in month 8 but rejects month 9.
                    If Not (TypeOf .GetColumn("dtDemissao_CapRH") Is DBNull) Then

                        If (infoPlanoSaudeBeneficiario.IsColumnNull("DataAdesao_psb") = False) AndAlso (Date.Parse(.GetColumn("dtDemissao_CapRH")) < infoPlanoSaudeBeneficiario.DataAdesao_psb) Then

                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("A data de adesão não pode ser superior a data de demissão do funcionário!")

                        End If


                        If RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(.GetColumn("dtDemissao_CapRH"))) < infoPlanoSaudeBeneficiario.DataInicio_psb Then

                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("O mês de início da vigência não pode ser superior ao mês de demissão do funcionário!")

                        End If

                        If (infoPlanoSaudeBeneficiario.IsColumnNull("DataTermino_psb") = False AndAlso RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(.GetColumn("dtDemissao_CapRH"))) < infoPlanoSaudeBeneficiario.DataTermino_psb) Then

                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("O mês de término da vigência não pode ser superior ao mês de demissão do funcionário!")

                        End If

                    End If


                Else
                    ' When no CapacitacaoRH row joined to a person exists for the employment
                    ' number, none of the employee date checks can run, and only this message is
                    ' added for that part.
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Não foi encontrado vínculo entre a pessoa e o funcionário!")

                End If

            End With

            ' A missing end is replaced by the default Date so that later code can compare it with
            ' CDate(Nothing) and pass it to the query helpers. GravarPlanoSaudeBeneficiario turns
            ' it back into null before saving.
            If (infoPlanoSaudeBeneficiario.IsColumnNull("DataTermino_psb")) Then
                infoPlanoSaudeBeneficiario.DataTermino_psb = Nothing
            End If

            ' Dependent rows only. CodFunc_psb is set to the employee's person code, or -1 when
            ' CapacitacaoRH has none. The dependent is then looked up in the Dependente registry
            ' for that employee, with its birth date read from Pessoas through the alias
            ' PessoasDep.
            If (infoPlanoSaudeBeneficiario.IsColumnNull("CodDep_psb") = False) Then

                infoPlanoSaudeBeneficiario.CodFunc_psb = BuscarCodigoPessoa(infoPlanoSaudeBeneficiario.NumCapRh_psb)

                With oDepend
                    .Query.AddResultExpression("PessoasDep.dtnasc_pes", "dtnasc_pes")
                    .Joins.Add("Pessoas", "PessoasDep", JoinParameter.enumJoinType.LeftJoin, False)
                    .Joins("PessoasDep").CodDepCad_Dep.JoinColumn = Pessoas.ColumnNames.Cod_pes

                    .Where.CodDepCad_Dep.Value = infoPlanoSaudeBeneficiario.CodDep_psb
                    .Where.CodFunc_Dep.Value = infoPlanoSaudeBeneficiario.CodFunc_psb

                    .Query.Load()

                    ' A dependent that is not registered for this employee is rejected. A
                    ' registered dependent must have a birth date, that date must not be after the
                    ' adhesion date, and the birth month must not be after the start month.
                    If (.RowCount > 0) Then

                        If (TypeOf .GetColumn("dtnasc_pes") Is DBNull) Then

                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("Dependente não tem data de nascimento!")

                        Else

                            If (infoPlanoSaudeBeneficiario.IsColumnNull("DataAdesao_psb") = False) AndAlso (Date.Parse(.GetColumn("dtnasc_pes")) > infoPlanoSaudeBeneficiario.DataAdesao_psb) Then

                                oResultadoExec.Sucesso = False
                                oResultadoExec.AddMensagem("A data de adesão não pode ser inferior a data de nascimento do dependente!")

                            End If

                            ' DataAdmissao here holds the first day of the dependent's birth
                            ' month: a dependent born on day 10 of month 6 may start in month 6
                            ' but not in month 5.
                            Dim DataAdmissao As Date
                            DataAdmissao = RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(.GetColumn("dtnasc_pes")))

                            If (DataAdmissao > infoPlanoSaudeBeneficiario.DataInicio_psb) Then

                                oResultadoExec.Sucesso = False
                                oResultadoExec.AddMensagem("O mês de início da vigência não pode ser inferior ao mês de nascimento do dependente!")

                            End If
                        End If

                    Else

                        oResultadoExec.Sucesso = False
                        oResultadoExec.AddMensagem("Não foi encontrado vínculo entre a pessoa com o dependente!")

                    End If
                End With

                ' Two overlap checks for the dependent follow. The first looks for the same
                ' dependent on any plan in an overlapping period, on inserts only. The second
                ' looks for the same dependent, under a different employee, with a row still open
                ' or running past the start. Each failure's message is copied into this result.
                oResultadoDepVal = ValidaSeExisteDepMesmoPlanoEVigencia(infoPlanoSaudeBeneficiario)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If

                oResultadoDepVal = ValidaSeExisteDepVariosFuncionarios(infoPlanoSaudeBeneficiario.CodDep_psb, infoPlanoSaudeBeneficiario.CodFunc_psb, infoPlanoSaudeBeneficiario.DataInicio_psb)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If

            End If


            ' A later-starting row of the same employee, plan and dependent only blocks a row with
            ' no end. The test on a null end here repeats the condition applied inside the called
            ' method.
            oResultadoDepVal = ValidarDataInicioMenorOutrosDataInicio(infoPlanoSaudeBeneficiario)
            If (oResultadoDepVal.Sucesso = False AndAlso infoPlanoSaudeBeneficiario.IsColumnNull("DataTermino_psb")) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
            End If

            ' The start-overlap, plan-validity and company-link checks below are independent of
            ' each other; each copies its message when it fails.
            oResultadoDepVal = ValidarPlanoSaudeBeneficiariosDataInicioNoMeioOutrasFaixas(infoPlanoSaudeBeneficiario)
            If (oResultadoDepVal.Sucesso = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
            End If

            oResultadoDepVal = ValidarVigenciaEntrePlanoSaudeEBeneficiario(infoPlanoSaudeBeneficiario)
            If (oResultadoDepVal.Sucesso = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
            End If

            oResultadoDepVal = ValidarVigenciaEmpresaBeneficiario(infoPlanoSaudeBeneficiario)
            If (oResultadoDepVal.Sucesso = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
            End If


            ' This calculation check decides whether blnAte31 is set, which runs the transfer
            ' checks on the start month below. When calculations block the change, the error is
            ' recorded and the flag is set for an insert, or for an edit that moves the start.
            ' Otherwise, an edit that moves the start, changes MudarFaixa_psb, changes the
            ' percentage at 2 decimals or closes the row must have no payroll calculations from
            ' dtFimNew onwards.
            oResultadoDepVal = ValidarExistenciaDeCalculoParaBeneficiario(infoPlanoSaudeBeneficiario)

            If (oResultadoDepVal.Sucesso = False) Then

                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)

                If (Faixa = 1) Then

                    If (infoPlanoSaudeBeneficiario.DataInicio_psb <> oPlBenPesq.DataInicio_psb) Then

                        'Se já existe cálculo para a faixa, valida se o mês do cálculo está entre o mês atual a ser alterado e o mês inserido para alteração.
                        blnAte31 = True
                    End If

                Else

                    blnAte31 = True

                End If

            Else

                'Se não existe cálculo para a faixa, valida se houver cálculos de meses superiores à data de início informada para alteração/inclusão.
                If Faixa = 1 Then

                    If (infoPlanoSaudeBeneficiario.DataInicio_psb <> oPlBenPesq.DataInicio_psb _
                            OrElse infoPlanoSaudeBeneficiario.MudarFaixa_psb <> oPlBenPesq.MudarFaixa_psb _
                            OrElse ArredN(infoPlanoSaudeBeneficiario.Perc_psb, 2) <> ArredN(oPlBenPesq.Perc_psb, 2) _
                            OrElse blnEncerra) Then

                        ' ArredN compares percentages at 2 decimals, so 12.341 and 12.339 both
                        ' count as 12.34 and as unchanged. dtFimNew is the month after the end
                        ' when closing, or the new start otherwise.
                        If (oCalcFolha.VerifiqueCalculosPosterioresFuncionario(dtFimNew, infoPlanoSaudeBeneficiario.NumCapRh_psb)) Then
                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("Existem cálculos de folha de pagamento no mês ou em meses posteriores para o funcionário em questão.")
                        End If

                    End If


                    If (infoPlanoSaudeBeneficiario.DataInicio_psb <> oPlBenPesq.DataInicio_psb) Then
                        blnAte31 = True
                    End If

                Else
                    blnAte31 = True
                End If


            End If

            ' Both transfer checks use the normalized start month and ignore transfers into
            ' companies already linked to this plan by the transfer start. The first counts
            ' inter-company transfers starting after the last day of that month; the second counts
            ' those starting after its first day.
            If blnAte31 Then

                'a Ideia é validar o cálculo de cada mês específico de cada faixa
                'aplicada para o beneficiário, assim não dá para fazer de uma vez
                'só.

                oResultadoDepVal = ValidaSeExisteTransferenciaPosterior(infoPlanoSaudeBeneficiario.NumCapRh_psb, infoPlanoSaudeBeneficiario.CodPlano_psb, infoPlanoSaudeBeneficiario.DataInicio_psb)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If

                oResultadoDepVal = ValidaSeFuncionarioAnteriorUltTransf(infoPlanoSaudeBeneficiario.NumCapRh_psb, infoPlanoSaudeBeneficiario.CodPlano_psb, infoPlanoSaudeBeneficiario.DataInicio_psb)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If

            End If

            ' On an insert, the start month must not be closed for the employee's company in that
            ' month. Payroll calculations must also not exist yet: from the start month onwards
            ' when the row has no end, or between start and end when an end is given.
            If (Faixa = 0) Then

                oResultadoDepVal = ValideSeMesFechadoParaEmpresaDoFunc(infoPlanoSaudeBeneficiario.NumCapRh_psb, infoPlanoSaudeBeneficiario.DataInicio_psb)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If


                If infoPlanoSaudeBeneficiario.DataTermino_psb = CDate(Nothing) AndAlso oCalcFolha.VerifiqueCalculosPosterioresFuncionario(infoPlanoSaudeBeneficiario.DataInicio_psb, infoPlanoSaudeBeneficiario.NumCapRh_psb) Then

                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Existem cálculos de folha de pagamento no mês ou em meses posteriores para o funcionário em questão.")

                ElseIf infoPlanoSaudeBeneficiario.DataTermino_psb <> CDate(Nothing) AndAlso oCalcFolha.VerificarExistenciaCalculoMensalECalculoPorFuncionario(infoPlanoSaudeBeneficiario.DataInicio_psb, infoPlanoSaudeBeneficiario.DataTermino_psb, infoPlanoSaudeBeneficiario.NumCapRh_psb) Then

                    oResultadoExec.AddMensagem("Existem cálculos de folha de pagamento dentro do período da vigência do benefício para o funcionário em questão.")
                    oResultadoExec.Sucesso = False
                End If

            End If

            ' The employee's birth date is compared with the already normalized start, even on
            ' dependent rows. A person born on day 10 of month 6 fails with a start in month 6,
            ' because day 1 comes before day 10.
            oResultadoDepVal = ValideSeBeneficioAntesNascFuncionario(infoPlanoSaudeBeneficiario.NumCapRh_psb, infoPlanoSaudeBeneficiario.DataInicio_psb)
            If (oResultadoDepVal.Sucesso = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
            End If

            ' A null dependent becomes 0 here, and GravarPlanoSaudeBeneficiario converts 0 back to
            ' null before the row is written.
            If (infoPlanoSaudeBeneficiario.IsColumnNull("CodDep_psb")) Then
                infoPlanoSaudeBeneficiario.CodDep_psb = 0
            End If
            oResultadoDepVal = ValidaSeVigenciaBeneficioPosteriorDesligamento(infoPlanoSaudeBeneficiario.NumCapRh_psb, infoPlanoSaudeBeneficiario.DataInicio_psb, infoPlanoSaudeBeneficiario.DataTermino_psb)
            If (oResultadoDepVal.Sucesso = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
            End If


            ' The employee-situation check is skipped when closing. GravarEncerramento can
            ' therefore still close rows of employees whose situation code would otherwise block
            ' the save, such as those reported as dismissed.
            If Not blnEncerra Then
                oResultadoDepVal = ValidaSituacaoFunc(infoPlanoSaudeBeneficiario.NumCapRh_psb)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If
            End If

            'Valida se existem lançamentos de coparticipação nos meses anteriores ou superiores
            'à vigência do benefício.
            oResultadoDepVal = ValidaSeHaLancamentosCopartForaDaVigencia(infoPlanoSaudeBeneficiario.Cod_psb, infoPlanoSaudeBeneficiario.DataInicio_psb, infoPlanoSaudeBeneficiario.DataTermino_psb, infoPlanoSaudeBeneficiario.CodPlano_psb)
            If (oResultadoDepVal.Sucesso = False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
            End If

            ' The end-month overlap checks apply only when an end is set; the default Date stands
            ' for no end.
            If (infoPlanoSaudeBeneficiario.DataTermino_psb <> CDate(Nothing)) Then

                oResultadoDepVal = ValidarDataTerminoNoMeioOutrasFaixas(infoPlanoSaudeBeneficiario)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If

                oResultadoDepVal = ValidarDataInicioTerminoFaixaSuperior(infoPlanoSaudeBeneficiario)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem(oResultadoDepVal.Mensagem)
                End If

            End If


            'Valida se há posterior transferência
            'caso a data fim tenha sido informada
            blnAte31 = False
            dtIniNova = Nothing

            ' blnAte31 is reused as a plain flag. On an edit it is set when the stored end was not
            ' empty and changes, and the stored end is then checked. On an insert it is set when
            ' an end is given, and the new end is checked. In both cases a transfer into a company
            ' not linked to the plan, starting after that end month, fails with the message below.
            If (Faixa = 1) Then
                If (oPlBenPesq.DataTermino_psb <> infoPlanoSaudeBeneficiario.DataTermino_psb _
                        AndAlso oPlBenPesq.DataTermino_psb <> Nothing) Then
                    blnAte31 = True
                    dtFimOld = oPlBenPesq.DataTermino_psb
                End If
            ElseIf infoPlanoSaudeBeneficiario.DataTermino_psb <> Nothing Then
                blnAte31 = True
                dtFimOld = infoPlanoSaudeBeneficiario.DataTermino_psb
            End If

            If (blnAte31) Then

                oResultadoDepVal = ValidaSeExisteTransferenciaPosterior(infoPlanoSaudeBeneficiario.NumCapRh_psb,
                                infoPlanoSaudeBeneficiario.CodPlano_psb,
                                dtFimOld)
                If (oResultadoDepVal.Sucesso = False) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Existe transferência com data posterior à data de término da vigência do benefício.")
                End If

            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only existing beneficiaries can have coparticipation entries, so a zero code returns success
    ''' without querying. Otherwise, any PlanoSaudeDescontos row of this beneficiary and plan fails
    ''' if its reference month is before the start month or, when an end is set, after the end
    ''' month. With start month 3 and end month 8, entries in month 2 or month 9 fail; with no end,
    ''' only entries before month 3 fail.
    ''' </summary>
    Private Function ValidaSeHaLancamentosCopartForaDaVigencia(codBeneficiario As Integer, dataInicio As Date,
                                                            dataTermino As Date, codPlanoSaude As Integer) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oPlSaudeDesc As New PlanoSaudeDescontos
        Dim oResultadoExec As New ResultadoExecucao

        Try
            oResultadoExec.Sucesso = True

            'se for inclusão não executa nada.
            If codBeneficiario = 0 Then
                Return oResultadoExec
            End If

            With sql
                .AppendLine(" SELECT * ")
                .AppendLine("   FROM PlanoSaudeDescontos ")
                .AppendLine(String.Format(" WHERE CodBen_psd = {0}", codBeneficiario))
                .AppendLine(String.Format(" AND CodPlano_psd = {0}", codPlanoSaude))
                ' The parenthesis opened here is closed in one of the two branches below. This
                ' keeps the OR inside the beneficiary and plan filters, so a change to either
                ' branch must keep the closing parenthesis.
                .AppendLine(String.Format("   AND (MesReferencia_psd < {0}", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, dataInicio), False)))

                If dataTermino > CDate(Nothing) Then
                    .AppendLine(String.Format("   OR MesReferencia_psd > {0})", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, dataTermino), False)))
                Else
                    .AppendLine(")")
                End If
            End With

            oPlSaudeDesc.loadDefaultView(sql.ToString())

            If oPlSaudeDesc.RowCount > 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = "Existem lançamentos de coparticipação fora da vigência informada."
            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fails when the employment record's CodSitF_CapRh is one of the codes listed in the IN
    ''' clause. The message reports the employee as dismissed, being dismissed or with the
    ''' employment closed.
    ''' </summary>
    Private Function ValidaSituacaoFunc(numCapRh As Integer) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oResultadoExec As New ResultadoExecucao
        Dim oCapacitacao As New CapacitacaoRH

        Try
            oResultadoExec.Sucesso = True

            With sql
                .AppendLine(" SELECT * FROM CapacitacaoRH ")
                .AppendLine(String.Format(" WHERE Num_CapRh = {0}", numCapRh))
                .AppendLine("    AND CodSitF_CapRh IN (1,5,8)")
            End With

            oCapacitacao.loadDefaultView(sql.ToString())

            If oCapacitacao.RowCount > 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = "O funcionário informado está demitido, em demissão, ou teve seu vínculo encerrado."
            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Compares the coverage period with the demission date on CapacitacaoRH. With no end, it fails
    ''' when the demission date is on or after the first day of the start month. With an end, it
    ''' fails when the demission date is on or before the last day of the end month. An employee
    ''' with a null demission date never matches, because a NULL comparison in SQL is not true.
    ''' </summary>
    Private Function ValidaSeVigenciaBeneficioPosteriorDesligamento(numCapRH As Integer, dataInicio As Date, dataFim As Date) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oResultadoExec As New ResultadoExecucao
        Dim oCapacitacao As New CapacitacaoRH

        Try
            oResultadoExec.Sucesso = True

            With sql
                .AppendLine(" SELECT * FROM CapacitacaoRH ")
                .AppendLine(String.Format(" WHERE Num_CapRh = {0}", numCapRH))
                If (dataFim = CDate(Nothing)) Then
                    .AppendLine(String.Format("   AND dtDemissao_CapRh >= {0}", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, dataInicio), False)))
                Else
                    .AppendLine(String.Format("   AND dtDemissao_CapRh <= {0}", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.FinalMes, dataFim), False)))
                End If
            End With

            oCapacitacao.loadDefaultView(sql.ToString())

            If oCapacitacao.RowCount > 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = "O beneficiário está com a data de vigência do benefício "
                oResultadoExec.Mensagem = "posterior à data de desligamento do funcionário."
            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Verifica se não existe transferência para o funcionário com data de
    ''' início do benefício inferior à data final da transferência.
    ''' </summary>
    ''' <param name="numCapRh">Número do funcionário.</param>
    ''' <returns>ResultadoExecucao -> Mensagens de retorno do plano de saúde dos beneficiários.</returns>
    Private Function ValidaSeFuncionarioAnteriorUltTransf(numCapRh As Integer, codigoPlanoSaude As Integer, dataInicio As Date) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oResultadoExec As New ResultadoExecucao
        Dim oCapRhTransf As New CapRHTransferencia

        Try
            oResultadoExec.Sucesso = True

            With sql
                .AppendLine("SELECT O.NumCapRH_CapRhTra ,O.EmpOrigem_CapRhTra ,O.ObraOrigem_CapRhTra ,D.EmpDestino_CapRhTra")
                .AppendLine("      ,D.ObraDestino_CapRhTra ,D.DataInicio_CapRhTra ,D.TipoAdmOrigem_CapRhTra ,D.TipoAdmDestino_CapRhTra")
                .AppendLine("      ,D.DataTermino_CapRhTra ,D.MatriculaOrigem_CapRhTra ,D.TipoTrans_CapRhTra ,D.MotivoDeslig_CapRhTra")
                .AppendLine("FROM   CapRHTransferencia O")
                .AppendLine("       INNER JOIN CapRHTransferencia D ON  D.NumCapRH_CapRhTra = O.NumCapRH_CapRhTra")
                .AppendLine("              AND D.NumSeq_CapRhTra = O.NumSeq_CapRhTra")
                .AppendLine("WHERE  O.EmpOrigem_CapRhTra <> D.EmpDestino_CapRhTra")
                .AppendLine(String.Format("      AND D.DataInicio_CapRhTra > {0} ", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, dataInicio), False)))
                .AppendLine(String.Format("      AND D.NumCapRH_CapRhTra = {0}", numCapRh))

                .AppendLine("       AND NOT EXISTS(")
                .AppendLine("      	        SELECT * FROM PlanoSaudeEmpresa")
                .AppendLine("      	         WHERE CodEmp_PlsEmp =  D.EmpDestino_CapRhTra")
                .AppendLine(String.Format("     	               AND Codpls_PlsEmp = {0}", codigoPlanoSaude))
                .AppendLine("                     AND DataInicio_PlsEmp <= D.DataInicio_CapRhTra")
                .AppendLine("      ) ")
            End With

            oCapRhTransf.loadDefaultView(sql.ToString())

            If oCapRhTransf.RowCount > 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = String.Format("O mês de início do benefício: {0} não pode ser anterior às transferências do funcionário.", Format(dataInicio, "MM/yyyy"))
            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe beneficiario com data de inicio de vigencia anterior à data de nascimento do beneficiario.
    ''' </summary>
    ''' <param name="numCapRH">Número do funcionário.</param>
    ''' <param name="dataInicio">Data de início do benefício.</param>
    ''' <returns>ResultadoExecucao -> Mensagens de retorno do plano de saúde dos beneficiários.</returns>
    Private Function ValideSeBeneficioAntesNascFuncionario(numCapRH As Integer, dataInicio As Date) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oPessoa As New Pessoas
        Dim oGerPessoas As New GerPessoas
        Dim oResultadoExec As New ResultadoExecucao

        Try
            oResultadoExec.Sucesso = True

            With sql
                .AppendLine(" SELECT * ")
                .AppendLine("   FROM Pessoas ")
                .AppendLine(String.Format(" WHERE Cod_pes = {0}", oGerPessoas.ConsultarPessoasPorNumCapRH(numCapRH).Cod_pes))
                .AppendLine(String.Format("   AND DtNasc_pes > {0}", FormatarDataBD(dataInicio, False)))
            End With

            oPessoa.loadDefaultView(sql.ToString())

            If oPessoa.RowCount > 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = "A data de ínicio da vigência do benefício não pode ser "
                oResultadoExec.Mensagem = String.Format("menor que a data de nascimento do funcionário: '{0}'.", oPessoa.Dtnasc_pes)
            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe transferência para o funcionário com data de início do benefício inferior à data final da transferência.
    ''' </summary>
    ''' <param name="numCapRh">Número do funcionário.</param>
    ''' <returns>ResultadoExecucao -> Mensagens de retorno do plano de saúde dos beneficiários.</returns>
    Private Function ValidaSeExisteTransferenciaPosterior(numCapRh As Integer, codigoPlanoSaude As Integer, dataInicio As Date) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oResultadoExec As New ResultadoExecucao
        Dim oCapRhTransf As New CapRHTransferencia

        Try
            oResultadoExec.Sucesso = True

            If numCapRh = 0 Then
                Return oResultadoExec
            End If

            With sql
                .AppendLine("SELECT O.NumCapRH_CapRhTra ,O.EmpOrigem_CapRhTra ,O.ObraOrigem_CapRhTra ,D.EmpDestino_CapRhTra")
                .AppendLine("      ,D.ObraDestino_CapRhTra ,D.DataInicio_CapRhTra ,D.TipoAdmOrigem_CapRhTra ,D.TipoAdmDestino_CapRhTra")
                .AppendLine("      ,D.DataTermino_CapRhTra ,D.MatriculaOrigem_CapRhTra ,D.TipoTrans_CapRhTra ,D.MotivoDeslig_CapRhTra")
                .AppendLine("FROM   CapRHTransferencia O")
                .AppendLine("       INNER JOIN CapRHTransferencia D ON  D.NumCapRH_CapRhTra = O.NumCapRH_CapRhTra")
                .AppendLine("              AND D.NumSeq_CapRhTra = O.NumSeq_CapRhTra")
                .AppendLine("WHERE  O.EmpOrigem_CapRhTra <> D.EmpDestino_CapRhTra")
                .AppendLine(String.Format("      AND D.NumCapRH_CapRhTra = {0}", numCapRh))
                .AppendLine(String.Format("      AND D.DataInicio_CapRhTra > {0}", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.FinalMes, dataInicio), False)))

                .AppendLine("       AND NOT EXISTS(")
                .AppendLine("      	        SELECT * FROM PlanoSaudeEmpresa")
                .AppendLine("      	         WHERE CodEmp_PlsEmp =  D.EmpDestino_CapRhTra")
                .AppendLine(String.Format("     	               AND Codpls_PlsEmp = {0}", codigoPlanoSaude))
                .AppendLine("                     AND DataInicio_PlsEmp <= D.DataInicio_CapRhTra")
                .AppendLine("      ) ")

            End With

            oCapRhTransf.loadDefaultView(sql.ToString())

            If oCapRhTransf.RowCount > 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = "Existe transferência para o funcionário posterior à data de vigência do benefício."
            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A dependent may have coverage running under only one employee. Any row in any plan with the
    ''' same CodDep_psb, a different CodFunc_psb, and either no end or an end on or after the start
    ''' fails. The message names the CodFunc_psb of the loaded entity's current row.
    ''' </summary>
    Private Function ValidaSeExisteDepVariosFuncionarios(codDep As Integer, codFunc As Integer, dataInicio As Date) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim oResultadoExec As New ResultadoExecucao

        Try
            oResultadoExec.Sucesso = True

            'Retorna todos plano de saúde caso tenha em plano que o dependente não esteja cadastrado na mesma faixa do beneficiário em questão.
            With sql
                .AppendLine(" SELECT * FROM PlanoSaudeBeneficiarios ")
                .AppendLine(String.Format(" WHERE CodDep_psb = {0}", codDep))
                .AppendLine(String.Format("   AND CodFunc_psb <> {0}", codFunc))
                .AppendLine(String.Format("    AND (DataTermino_psb IS NULL OR DataTermino_psb >= {0})", FormatarDataBD(dataInicio, False)))
            End With

            oPlSaudeBen.loadDefaultView(sql.ToString())

            If oPlSaudeBen.RowCount > 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = String.Format("O dependente em questão já está vinculado ao funcionário: {0} com vigência em aberto", oPlSaudeBen.CodFunc_psb)
            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs only for inserts and checks rows of the same dependent in any plan. With an end, a row
    ''' matches when its start or its end falls between the new start and end, or when it is open
    ''' and starts by the new end. Without an end, a row matches when it started by the new start
    ''' and is open or ends on or after it. A new row for months 3 to 6 matches a stored open row
    ''' from month 5 through the third condition.
    ''' </summary>
    Private Function ValidaSeExisteDepMesmoPlanoEVigencia(infoPlanoSaudeBeneficiario As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim oResultadoExec As New ResultadoExecucao

        Try
            oResultadoExec.Sucesso = True
            If infoPlanoSaudeBeneficiario.Cod_psb = 0 Then
                With sql
                    .AppendLine(" SELECT * FROM PlanoSaudeBeneficiarios ")
                    .AppendLine(String.Format(" WHERE CodDep_psb = {0}", infoPlanoSaudeBeneficiario.CodDep_psb))

                    If (infoPlanoSaudeBeneficiario.DataTermino_psb <> CDate(Nothing)) Then
                        .AppendLine(String.Format("   AND ((DataInicio_psb BETWEEN {0} AND {1})", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, infoPlanoSaudeBeneficiario.DataInicio_psb), False), FormatarDataBD(infoPlanoSaudeBeneficiario.DataTermino_psb, False)))
                        .AppendLine(String.Format("    OR (DataTermino_psb BETWEEN {0} AND {1})", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, infoPlanoSaudeBeneficiario.DataInicio_psb), False), FormatarDataBD(infoPlanoSaudeBeneficiario.DataTermino_psb, False)))
                        .AppendLine(String.Format("    OR (DataTermino_psb IS NULL AND DataInicio_psb <= {0}))", FormatarDataBD(infoPlanoSaudeBeneficiario.DataTermino_psb, False)))
                    Else
                        .AppendLine(String.Format("   AND DataInicio_psb <= {0} AND (DataTermino_psb IS NULL OR DataTermino_psb >= {0})", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, infoPlanoSaudeBeneficiario.DataInicio_psb), False)))
                    End If

                End With

                oPlSaudeBen.loadDefaultView(sql.ToString())

                If oPlSaudeBen.RowCount > 0 Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.Mensagem = String.Format("O dependente em questão já está vinculado ao plano: {0}", oPlSaudeBen.CodPlano_psb)
                    oResultadoExec.Mensagem = "Não sendo possível realizar esta ação dentro do período de vigência do benefício."
                End If
            End If
            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The employee's company for the start month is read from CapRHEmpresa by DataFolha_CapEmp and
    ''' employment number. When there is no row, the check fails with its own message. Otherwise
    ''' GerEmpresas.VerificaSeEmMesFechado decides whether that month is closed for that company. A
    ''' non-positive employment number returns success without querying.
    ''' </summary>
    Private Function ValideSeMesFechadoParaEmpresaDoFunc(numCapRh As Integer, dataInicio As Date) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim oCapRhEmpresa As New CapRhEmpresa
        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim oResultadoExec As New ResultadoExecucao
        Dim oGerEmpresas As New GerEmpresas

        Try
            oResultadoExec.Sucesso = True

            If numCapRh <= 0 Then
                Return oResultadoExec
            End If

            ' DataFolha is a String holding the first day of the start month, and both the SQL
            ' literal and VerificaSeEmMesFechado receive that same value.
            Dim DataFolha As String = RetornaInicioFimMes(TipoDataRetorno.InicioMes, dataInicio)

            With sql
                .AppendLine(" SELECT Empresa_CapEmp")
                .AppendLine("   FROM CapRHEmpresa ")
                .AppendLine(String.Format(" WHERE DataFolha_CapEmp = {0}", FormatarDataBD(DataFolha, False)))
                .AppendLine(String.Format(" AND NumCapRh_CapEmp = {0}", numCapRh))
            End With

            oCapRhEmpresa.loadDefaultView(sql.ToString())

            If oCapRhEmpresa.RowCount = 0 Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = "Não foi encontrado registro de empresa para o mês de início da vigência informado."
            ElseIf oGerEmpresas.VerificaSeEmMesFechado(oCapRhEmpresa.Empresa_CapEmp, DataFolha, False) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.Mensagem = "Mês fechado para a empresa do funcionário."
            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks for other rows of the same employee, plan and dependent that start after this one;
    ''' when the dependent is null, it looks for other titular rows. If any exist and this row has
    ''' no end, it would run into them, so the save fails. The message asks for an end month on a
    ''' titular row and reports an existing bond on a dependent row. On an insert the code is 0,
    ''' which no stored row uses, so every row is considered.
    ''' </summary>
    Private Function ValidarDataInicioMenorOutrosDataInicio(infoPlanoSaude As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec As New ResultadoExecucao
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios
        Dim sql As New StringBuilder

        Try
            oResultadoExec.Sucesso = True

            With oPlanoSaudeBeneficiarios
                .Where.Cod_psb.Operator = WhereParameter.Operand.Diferent
                .Where.Cod_psb.Value = infoPlanoSaude.Cod_psb
                .Where.NumCapRh_psb.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRh_psb.Value = infoPlanoSaude.NumCapRh_psb
                .Where.CodPlano_psb.Operator = WhereParameter.Operand.Equal
                .Where.CodPlano_psb.Value = infoPlanoSaude.CodPlano_psb

                If infoPlanoSaude.IsColumnNull("CodDep_psb") Then
                    .Where.CodDep_psb.Operator = WhereParameter.Operand.IsNull
                Else
                    .Where.CodDep_psb.Value = infoPlanoSaude.CodDep_psb
                End If

                .Where.DataInicio_psb.Operator = WhereParameter.Operand.Greater
                .Where.DataInicio_psb.Value = infoPlanoSaude.DataInicio_psb

                .Query.Load()

                If (.RowCount > 0) AndAlso infoPlanoSaude.IsColumnNull("DataTermino_psb") Then
                    oResultadoExec.Sucesso = False
                    If (infoPlanoSaude.IsColumnNull("CodDep_psb")) Then

                        oResultadoExec.AddMensagem("Existe uma vigência superior ao mês de início. Desta forma, o mês de término deve ser informado!")

                    Else

                        oResultadoExec.AddMensagem("Já existe um vínculo para este beneficiário na mesma vigência!")

                    End If
                End If

            End With


            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds other rows of the same employee, plan and dependent whose validity contains this start
    ''' month. An open row is given an end 200 years after its start, so it contains every later
    ''' start. A stored row from month 2 to month 7 contains a new start in month 5, so the save
    ''' fails; a new start in month 8 passes.
    ''' </summary>
    Private Function ValidarPlanoSaudeBeneficiariosDataInicioNoMeioOutrasFaixas(infoPlanoSaude As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec = New ResultadoExecucao
        Dim oPlSaudBen = New PlanoSaudeBeneficiarios
        Dim sql = New StringBuilder
        Dim rdoData = New UAUADODB.Recordset

        Try
            oResultadoExec.Sucesso = True

            sql.Append(" SELECT * FROM PlanoSaudeBeneficiarios psb ")
            sql.Append(" WHERE psb.Cod_psb <> " & infoPlanoSaude.Cod_psb & " ")
            sql.Append(" And psb.CodPlano_psb = " & infoPlanoSaude.CodPlano_psb & "")
            sql.Append(" And psb.NumCapRh_psb = " & infoPlanoSaude.NumCapRh_psb & "")
            If (infoPlanoSaude.IsColumnNull("CodDep_psb")) Then
                sql.Append(" And psb.CodDep_psb Is NULL ")
            Else
                sql.Append(" And psb.CodDep_psb = " & infoPlanoSaude.CodDep_psb & " ")
            End If
            sql.Append(" And psb.DataInicio_psb <= '" & Format(infoPlanoSaude.DataInicio_psb, "yyyy-MM-dd") & "'")
            sql.Append(" And Case When DataTermino_psb Is NULL Then DATEADD(YEAR, 200, PSB.DataInicio_psb) Else  DataTermino_psb End >= '" & Format(infoPlanoSaude.DataInicio_psb, "yyyy-MM-dd") & "'")

            If oPlSaudBen.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText).RecordCount > 0 Then

                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Verifique o mês de início, já existe o beneficiário com a mesma vigência, verifique!")

            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same test as the start check on the end month: any other row of the same employee,
    ''' plan and dependent whose validity contains the new end fails, with open rows extended by 200
    ''' years. Here a CodDep_psb of 0 is also treated as a titular row, because the validator has
    ''' already turned a null dependent into 0 before calling.
    ''' </summary>
    Private Function ValidarDataTerminoNoMeioOutrasFaixas(infoPlanoSaude As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec = New ResultadoExecucao
        Dim oPlSaudBen = New PlanoSaudeBeneficiarios
        Dim sql = New StringBuilder
        Dim rdoData = New UAUADODB.Recordset

        Try
            oResultadoExec.Sucesso = True

            If Not infoPlanoSaude.IsColumnNull("DataTermino_psb") Then

                sql = New StringBuilder
                sql.Append(" SELECT * FROM PlanoSaudeBeneficiarios psb ")
                sql.Append(" WHERE psb.Cod_psb <> " & infoPlanoSaude.Cod_psb & " ")
                sql.Append(" AND psb.CodPlano_psb = " & infoPlanoSaude.CodPlano_psb & "")
                sql.Append(" AND psb.NumCapRh_psb = " & infoPlanoSaude.NumCapRh_psb & "")
                If (infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.CodDep_psb) OrElse infoPlanoSaude.CodDep_psb = 0) Then
                    sql.Append(" AND psb.CodDep_psb IS NULL ")
                Else
                    sql.Append(" AND psb.CodDep_psb = " & infoPlanoSaude.CodDep_psb & " ")
                End If
                sql.Append(" And psb.DataInicio_psb <= '" & Format(infoPlanoSaude.DataTermino_psb, "yyyy-MM-dd") & "'")
                sql.Append(" And Case When DataTermino_psb Is NULL Then DATEADD(YEAR, 200, PSB.DataInicio_psb) Else  DataTermino_psb End >= '" & Format(infoPlanoSaude.DataTermino_psb, "yyyy-MM-dd") & "'")

                If oPlSaudBen.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText).RecordCount > 0 Then

                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Verifique o mês de término, já existe o beneficiário com a mesma vigência, verifique!")

                End If
            End If

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Catches rows that lie entirely inside the new period, which neither the start nor the end
    ''' check sees. These are other rows of the same employee, plan and dependent that start after
    ''' the new start and end before the new end. A new row from month 1 to month 12 is blocked by a
    ''' stored row from month 4 to month 6. Stored rows without an end do not match the end
    ''' condition.
    ''' </summary>
    Private Function ValidarDataInicioTerminoFaixaSuperior(infoPlanoSaude As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec As New ResultadoExecucao
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios
        Dim sql As New StringBuilder

        Try
            oResultadoExec.Sucesso = True

            With oPlanoSaudeBeneficiarios
                .Where.Cod_psb.Operator = WhereParameter.Operand.Diferent
                .Where.Cod_psb.Value = infoPlanoSaude.Cod_psb
                .Where.NumCapRh_psb.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRh_psb.Value = infoPlanoSaude.NumCapRh_psb
                .Where.CodPlano_psb.Operator = WhereParameter.Operand.Equal
                .Where.CodPlano_psb.Value = infoPlanoSaude.CodPlano_psb

                If (infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames().CodDep_psb) OrElse infoPlanoSaude.CodDep_psb = 0) Then
                    .Where.CodDep_psb.Operator = WhereParameter.Operand.IsNull
                Else
                    .Where.CodDep_psb.Value = infoPlanoSaude.CodDep_psb
                End If

                .Where.DataInicio_psb.Operator = WhereParameter.Operand.Greater
                .Where.DataInicio_psb.Value = infoPlanoSaude.DataInicio_psb
                .Where.DataTermino_psb.Operator = WhereParameter.Operand.Lower
                .Where.DataTermino_psb.Value = infoPlanoSaude.DataTermino_psb

                .Query.Load()

                If (.RowCount <> 0) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Verifique o mês de término, já existe o beneficiário com a mesma vigência, verifique!")
                End If

            End With

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Compares the row with the plan's own validity, and the start may not come before the plan
    ''' start. When the plan has an end, a row with an end must not end after it. A row without an
    ''' end then always fails: with a message about its start when it starts after the plan end,
    ''' otherwise with the message asking for an end.
    ''' </summary>
    Private Function ValidarVigenciaEntrePlanoSaudeEBeneficiario(infoPlanoBeneficiario As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec As New ResultadoExecucao
        Dim oPlanoSaude As New PlanoSaude


        Try
            oResultadoExec.Sucesso = True

            'Verifica se o beneficiário possui vigência entre o plano de saúde.
            oPlanoSaude.LoadByPrimaryKey(infoPlanoBeneficiario.CodPlano_psb)

            With oPlanoSaude
                'A vigência do beneficiário deve ser dentro da vigência do plano de saúde.
                If (.DataInicio_pls > infoPlanoBeneficiario.DataInicio_psb) Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("A vigência do beneficiário deve ser maior ou igual a vigência do plano de saúde!")
                End If

                'Se o plano de saúde possui data de término e o beneficiário não, deve ser retornado mensagem de erro.
                If (.IsColumnNull("DataTermino_pls") = False) Then

                    If (infoPlanoBeneficiario.IsColumnNull("DataTermino_psb") = False) Then

                        If (.DataTermino_pls < infoPlanoBeneficiario.DataTermino_psb) Then
                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("A vigência do beneficiário está com data de término da vigência maior que a do plano de saúde!")
                        End If

                    Else

                        If (.DataTermino_pls < infoPlanoBeneficiario.DataInicio_psb) Then
                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("A vigência do beneficiário está com data de início maior que o término da vigência do plano de saúde!")
                        Else
                            oResultadoExec.Sucesso = False
                            oResultadoExec.AddMensagem("A vigência do beneficiário deve ter data de término, pois o plano de saúde possui término da vigência!")
                        End If

                    End If
                End If
            End With

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes only when the plan has at least one company link whose company appears in
    ''' CapRHEmpresa and whose link starts on or before the beneficiary start. That link must also
    ''' be open or, for a row with an end, end on or after that end. A beneficiary without an end
    ''' therefore needs an open company link.
    ''' </summary>
    Private Function ValidarVigenciaEmpresaBeneficiario(infoPlanoBeneficiario As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec As New ResultadoExecucao
        Dim oPlanoSaude As New PlanoSaude
        Dim sql As New StringBuilder
        Dim rsPlanoSaude = New UAUADODB.Recordset


        Try
            oResultadoExec.Sucesso = True

            With sql
                .Append(" SELECT * FROM PlanoSaude")
                .Append(" INNER JOIN PlanoSaudeEmpresa ON PlanoSaudeEmpresa.Codpls_PlsEmp = PlanoSaude.Cod_pls")
                .Append(" INNER JOIN CapRHEmpresa ON Empresa_CapEmp = CodEmp_PlsEmp ")
                .Append(" WHERE DataInicio_PlsEmp <= '" & Format(infoPlanoBeneficiario.DataInicio_psb, "yyyy-MM-dd") & "'")
                .Append(" AND Cod_pls = " & infoPlanoBeneficiario.CodPlano_psb)

                If (infoPlanoBeneficiario.DataTermino_psb <> CDate(Nothing)) Then
                    .Append(" AND (DataTermino_PlsEmp IS NULL OR DataTermino_PlsEmp >= '" & Format(infoPlanoBeneficiario.DataTermino_psb, "yyyy-MM-dd") & "')")
                Else
                    .Append(" AND DataTermino_PlsEmp IS NULL")
                End If

            End With

            'Verifica se existe vigência da empresa do plano com a vigência do beneficiário.
            rsPlanoSaude = oPlanoSaude.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            If (rsPlanoSaude.RecordCount = 0) Then
                oResultadoExec.Sucesso = False
                oResultadoExec.AddMensagem("Verifique se o plano de saúde possui vínculo com a empresa do beneficiário, ou se a vigência da empresa está entre a vigência do beneficiário!")
            End If


            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only edits are checked (Cod_psb &gt; 0). The comparison runs when the beneficiary has
    ''' discount entries tied to a payroll item (CodProvDesc_psd not null). The stored row is then
    ''' reloaded and compared with the incoming one. Each of these adds a message: moving the start
    ''' or end across months that hold payroll calculations, changing the percentage at 2 decimals,
    ''' or changing MudarFaixa_psb. Without such entries nothing is compared and the result stays
    ''' successful.
    ''' </summary>
    Public Function ValidarExistenciaDeCalculoParaBeneficiario(infoPlanoBeneficiario As PlanoSaudeBeneficiariosInfo) As ResultadoExecucao

        Dim oResultadoExec As New ResultadoExecucao
        Dim oPlSaudeDesc As New PlanoSaudeDescontos
        Dim oPlSaudeBen As New PlanoSaudeBeneficiarios
        Dim infoPlSaudeBenef As New PlanoSaudeBeneficiariosInfo
        Dim oGerCalcFolha As New GerCalculoFolha

        Try
            oResultadoExec.Sucesso = True

            'Verifica se é alteração
            If (infoPlanoBeneficiario.Cod_psb > 0) Then
                'Verifica se existe lançamentos para o beneficiário
                With oPlSaudeDesc
                    .Where.CodBen_psd.Value = infoPlanoBeneficiario.Cod_psb
                    .Where.CodPlano_psd.Value = infoPlanoBeneficiario.CodPlano_psb
                    .Where.CodProvDesc_psd.Operator = WhereParameter.Operand.IsNotNull
                    .Query.Load()

                    If oPlSaudeDesc.QuantidadeRegistros > 0 Then

                        With oPlSaudeBen
                            'Desta forma pega-se as informações resgatadas antes do update ocorrer.
                            .LoadByPrimaryKey(infoPlanoBeneficiario.CodPlano_psb, infoPlanoBeneficiario.Cod_psb)
                            ' infoPlSaudeBenef keeps the stored values for the percentage and
                            ' MudarFaixa comparisons; the four range helpers read the stored dates
                            ' from the entity itself.
                            infoPlSaudeBenef = .GetInfoData

                            'Valida se os meses são iguais à data de fim inserida, 
                            'e não estão no range entre o mês anterior e próximo informado pelo usuário
                            If VerificaCalculoDataFimNovaAteAnterior(infoPlanoBeneficiario.DataTermino_psb, .DataTermino_psb, infoPlanoBeneficiario.NumCapRh_psb, oGerCalcFolha) OrElse _
                            VerificaCalculoDataFimAnteriorAteNova(infoPlanoBeneficiario.DataTermino_psb, .DataTermino_psb, infoPlanoBeneficiario.NumCapRh_psb, oGerCalcFolha) OrElse _
                            VerificaCalculoDataInicioNovaAteAnterior(infoPlanoBeneficiario.DataInicio_psb, .DataInicio_psb, infoPlanoBeneficiario.NumCapRh_psb, oGerCalcFolha) OrElse _
                            VerificaCalculoDataInicioAnteriorAteNova(infoPlanoBeneficiario.DataInicio_psb, .DataInicio_psb, infoPlanoBeneficiario.NumCapRh_psb, oGerCalcFolha) Then
                                oResultadoExec.Sucesso = False
                                oResultadoExec.AddMensagem("Existem cálculos de folha de pagamento dentro do período de alteração da vigência do benefício para o funcionário em questão.")
                            End If

                            'Validará o percentual após o arredondamento para 2 casas deciamais devido o banco postgre dar erros ao comparar double.
                            Dim dblVal1 As Double = ArredN(infoPlanoBeneficiario.Perc_psb, 2)
                            Dim dblVal2 As Double = ArredN(infoPlSaudeBenef.Perc_psb, 2)

                            If (dblVal1 <> dblVal2) Then

                                Dim valor As New PlanoSaude
                                With valor
                                    .ExecuteSql(String.Format("SELECT {0} AS percAtual, {1} As percAnt, {2} AS percAtual_ToString, {3} As percAnt_ToString", dblVal1, dblVal2, dblVal1.ToString, dblVal2.ToString), , UAUADODB.CommandTypeEnum.adCmdText)

                                    .ExecuteSql(String.Format("SELECT {0} AS infoPlanoBeneficiario_CodPlano_psb, {1} As infoPlanoBeneficiario_Cod_psb, {2} AS infoPlanoBeneficiario_NumCapRh_psb, {3} AS infoPlanoBeneficiario_Perc_psb, {4} AS infoPlanoBeneficiario_Perc_psb_ToString",
                                                infoPlanoBeneficiario.CodPlano_psb, infoPlanoBeneficiario.Cod_psb, infoPlanoBeneficiario.NumCapRh_psb, infoPlanoBeneficiario.Perc_psb, infoPlanoBeneficiario.Perc_psb.ToString), , UAUADODB.CommandTypeEnum.adCmdText)


                                    .ExecuteSql(String.Format("SELECT {0} AS infoComparaPlanoBeneficiario_CodPlano_psb, {1} As infoComparaPlanoBeneficiario_Cod_psb, {2} AS infoComparaPlanoBeneficiario_NumCapRh_psb, {3} AS infoComparaPlanoBeneficiario_Perc_psb, {4} AS infoComparaPlanoBeneficiario_Perc_psb_ToString",
                                                infoPlSaudeBenef.CodPlano_psb, infoPlSaudeBenef.Cod_psb, infoPlSaudeBenef.NumCapRh_psb, infoPlSaudeBenef.Perc_psb, infoPlSaudeBenef.Perc_psb.ToString), , UAUADODB.CommandTypeEnum.adCmdText)


                                    'For retornar valores mesmo com String gerado do ToString().
                                    If infoPlanoBeneficiario.Perc_psb.ToString <> infoPlSaudeBenef.Perc_psb.ToString Then
                                        .ExecuteSql("SELECT 'Teste de ToString 01 falhou' as Teste", , UAUADODB.CommandTypeEnum.adCmdText)
                                    End If

                                    If ArredN(infoPlanoBeneficiario.Perc_psb, 2).ToString <> ArredN(infoPlSaudeBenef.Perc_psb, 2).ToString Then
                                        .ExecuteSql("SELECT 'Teste de ToString 02 falhou' as Teste", , UAUADODB.CommandTypeEnum.adCmdText)
                                    End If


                                End With
                                oResultadoExec.AddMensagem("Não é permitido alterar o percentual de contribuição quando há cálculo para o beneficiário.")
                                oResultadoExec.Sucesso = False
                            End If


                            ' MudarFaixa_psb is compared with the stored value as it is; any
                            ' change is refused once calculated entries exist.
                            If infoPlanoBeneficiario.MudarFaixa_psb <> infoPlSaudeBenef.MudarFaixa_psb Then
                                oResultadoExec.AddMensagem("Não é permitido alterar a troca de faixa etária quando há cálculo para o beneficiário.")
                                oResultadoExec.Sucesso = False
                            End If

                        End With

                    End If

                End With


            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verificar se existe lançamento para o beneficiário de plano de saude para impedir de transferir o funcionário.
    ''' </summary>
    ''' <param name="codFuncionario">Código do funcionário a ser transferido.</param>
    ''' <param name="mesFolha">Mês de transferencia</param>
    ''' <returns>ResultadoExecucao -> Mensagens do sucesso da verificacao.</returns>
    Public Function ValidarExistenciaDeLancamentoParaBeneficiario(codFuncionario As Integer, mesFolha As String) As ResultadoExecucao
        ' mesFolha is placed into the SQL text as given, so the caller must pass it already
        ' formatted as a database date literal. Any discount entry, in any plan, for this
        ' employment number fails if its payroll month or its reference month is on or after that
        ' value. All matches produce a single message.
        Try
            Dim oResultadoExec As New ResultadoExecucao
            Dim str As Object = New System.Text.StringBuilder
            Dim recSet As New UAUADODB.Recordset
            oResultadoExec.Sucesso = True

            str.Append("SELECT * FROM PlanoSaudeDescontos ")
            str.Append("INNER JOIN PlanoSaudeBeneficiarios ON PlanoSaudeBeneficiarios.Cod_psb = PlanoSaudeDescontos.CodBen_psd AND PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaudeDescontos.CodPlano_psd ")
            str.Append(String.Format("WHERE PlanoSaudeBeneficiarios.NumCapRh_psb  =  {0} ", codFuncionario))
            str.Append(String.Format(" AND (PlanoSaudeDescontos.MesFolha_psd	  >= {0} ", mesFolha))
            str.Append(String.Format("  OR PlanoSaudeDescontos.MesReferencia_psd  >= {0})", mesFolha))

            'Executando verificação
            Using oPlanoSaudeDescontos As New PlanoSaudeDescontos
                ' The Using block disposes the discount entity once the record count has been
                ' read.
                If oPlanoSaudeDescontos.LoadSqlRecordset(str.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText).RecordCount > 0 Then
                    oResultadoExec.Sucesso = False
                    oResultadoExec.AddMensagem("Beneficiário de plano de saúde com lançamento no mês igual ou maior que o mês da transferência. Verifique!")
                End If
            End Using

            Return oResultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the employee has at least one beneficiary row, titular or dependent, in
    ''' any plan, that is open or ends after mesFolha. The start is not compared, so a row starting
    ''' after mesFolha also counts.
    ''' </summary>
    Public Function SeFuncionarioVigentePlanoSaude(numCapRh As Integer, mesFolha As Date) As Boolean

        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine("SELECT 1 ")
                .AppendLine("  FROM PlanoSaudeBeneficiarios ")
                .AppendLine(String.Format("WHERE NumCapRh_psb = {0}", numCapRh))
                .AppendLine(String.Format("   AND (DataTermino_psb IS NULL OR DataTermino_psb > {0})", FormatarDataBD(mesFolha, False)))
            End With

            oPlanoSaudeBeneficiarios.loadDefaultView(sql.ToString())

            Return oPlanoSaudeBeneficiarios.DefaultView.EOF = False
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when the end was moved earlier or newly set and payroll calculations exist in the
    ''' months the row no longer covers. An unchanged, later or removed end returns False. With no
    ''' previous end, every month from the new end plus one is checked: a new end in month 6 checks
    ''' month 7 onwards. Otherwise the months from the new end plus one to the old end are checked:
    ''' old end month 9 and new end month 6 checks months 7 to 9.
    ''' </summary>
    Private Function VerificaCalculoDataFimNovaAteAnterior(fimNovo As Date, fimAnterior As Date, numCapRh As Integer, oGerCalcFolha As GerCalculoFolha) As Boolean

        If (fimNovo = fimAnterior OrElse (fimNovo > fimAnterior AndAlso _
                        fimAnterior <> CDate(Nothing)) OrElse _
                            fimNovo = CDate(Nothing)) Then
            Return False
        ElseIf fimAnterior = CDate(Nothing) Then 'Se anteriormente não há término de benefício.
            Return oGerCalcFolha.VerifiqueCalculosPosterioresFuncionario(fimNovo.AddMonths(1), numCapRh)
        Else
            Return oGerCalcFolha.VerificarExistenciaCalculoMensalECalculoPorFuncionario(fimNovo.AddMonths(1), fimAnterior, numCapRh)
        End If

    End Function

    ''' <summary>
    ''' The mirror case: True when the end was moved later or removed and calculations exist in the
    ''' months newly covered. Old end month 6 and new end month 9 checks months 7 to 9; removing
    ''' that end checks month 7 onwards. An unchanged end, a row that had no end, or an earlier new
    ''' end returns False. A removed end reaches the last branch because the default Date is smaller
    ''' than any real end.
    ''' </summary>
    Private Function VerificaCalculoDataFimAnteriorAteNova(fimNovo As Date, fimAnterior As Date, numCapRh As Integer, oGerCalcFolha As GerCalculoFolha) As Boolean

        If (fimNovo = fimAnterior OrElse fimAnterior = CDate(Nothing) OrElse _
                        (fimNovo <> CDate(Nothing) AndAlso
                            fimNovo < fimAnterior)) Then
            Return False
        ElseIf (fimNovo > fimAnterior) Then
            Return oGerCalcFolha.VerificarExistenciaCalculoMensalECalculoPorFuncionario(fimAnterior.AddMonths(1), fimNovo, numCapRh)
        ElseIf fimNovo = CDate(Nothing) Then
            Return oGerCalcFolha.VerifiqueCalculosPosterioresFuncionario(fimAnterior.AddMonths(1), numCapRh)
        End If

    End Function

    ''' <summary>
    ''' True when the start moved earlier and calculations exist from the new start to the month
    ''' before the old start: old start month 6 and new start month 3 checks months 3 to 5.
    ''' </summary>
    Private Function VerificaCalculoDataInicioNovaAteAnterior(inicioNovo As Date, inicioAnterior As Date, numCapRh As Integer, oGerCalcFolha As GerCalculoFolha) As Boolean

        Return (inicioAnterior > inicioNovo AndAlso oGerCalcFolha.VerificarExistenciaCalculoMensalECalculoPorFuncionario(inicioNovo, inicioAnterior.AddMonths(-1), numCapRh))
    End Function

    ''' <summary>
    ''' True when the start moved later and calculations exist in the months no longer covered: old
    ''' start month 3 and new start month 6 checks months 3 to 5.
    ''' </summary>
    Private Function VerificaCalculoDataInicioAnteriorAteNova(inicioNovo As Date, inicioAnterior As Date, numCapRh As Integer, oGerCalcFolha As GerCalculoFolha) As Boolean

        Return (inicioAnterior < inicioNovo AndAlso oGerCalcFolha.VerificarExistenciaCalculoMensalECalculoPorFuncionario(inicioAnterior, inicioNovo.AddMonths(-1), numCapRh))
    End Function

    ''' <summary>
    ''' Returns a plan's beneficiary list for display, limited to one employment number when
    ''' CodigoFuncionario &gt; 0. Each row carries the company, employee and dependent codes and
    ''' names, start and end as month text, percentage, registration, card expiry, kinship code, the
    ''' plan's validity and the label 'code - description'. Both filters are written into the query
    ''' as literal values (UseParameter = False).
    ''' </summary>
    Public Function ConsultarPlanoSaudeBeneficiarios(CodigoPlano As Integer, CodigoFuncionario As Integer) As PlanoSaudeBeneficiarios

        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios

        Try
            With oPlanoSaudeBeneficairios
                .Query.AddResultExpression("CapacitacaoRH.Empresa_CapRH", "Empresa")
                .Query.AddResultExpression("PlanoSaudeBeneficiarios.Cod_psb", "Codigo")
                ' ISNULL falls back to the employee's person code when CodFunc_psb is null, which
                ' is how GravarPlanoSaudeBeneficiario stores titular rows.
                .Query.AddResultExpression("ISNULL(PlanoSaudeBeneficiarios.CodFunc_psb, Pessoas.cod_pes)", "CodFuncionario")
                .Query.AddResultExpression("Pessoas.nome_pes", "nome_pes")
                .Query.AddResultExpression("PlanoSaudeBeneficiarios.CodDep_psb", "CodigoDep")
                .Query.AddResultExpression("ISNULL(PessoasDep.nome_pes, '')", "NomeDep")
                ' Style 103 renders a date as dd/mm/yyyy, and RIGHT(..., 7) keeps only the
                ' 'mm/yyyy' part, so both validity columns show month and year.
                .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10), PlanoSaudeBeneficiarios.DataInicio_psb, 103), 7)", "MesInicio")
                .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10), PlanoSaudeBeneficiarios.DataTermino_psb, 103), 7)", "MesTermino")
                .Query.AddResultExpression("PlanoSaudeBeneficiarios.Perc_psb", "Percentual")
                .Query.AddResultExpression("ISNULL(CapacitacaoRH.MatFunc_CapRh,'')", "Matricula")
                .Query.AddResultExpression("PlanoSaudeBeneficiarios.DtVencCarteira_psb", "Vencimento")
                .Query.AddResultExpression("GrauParentesco.Num_Gpar", "CodigoParentesco")
                .Query.AddResultExpression("PlanoSaude.DataInicio_pls", "InicioValidacao")
                .Query.AddResultExpression("PlanoSaude.DataTermino_pls", "TerminoValidacao")
                .Query.AddResultExpression("CAST(planosaude.Cod_pls AS NVARCHAR) + ' - ' + planosaude.Descricao_pls", "descPlanoSaude")
                .Query.AddResultExpression("PlanoSaudeBeneficiarios.Cod_psb", "CodigoBeneficiario")
                .Query.AddResultExpression("ISNULL(PessoasDep.nome_pes, Pessoas.nome_pes)", "NomeBeneficiario")

                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CapacitacaoRH").NumCapRh_psb.JoinColumn = CapacitacaoRH.ColumnNames.Num_CapRH

                .Joins.Add("PlanoSaude", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PlanoSaude").CodPlano_psb.JoinColumn = PlanoSaude.ColumnNames.Cod_pls

                .Joins.Add("Dependente", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Dependente").CodFunc_psb.JoinColumn = Dependente.ColumnNames.CodFunc_Dep
                .Joins("Dependente").CodDep_psb.JoinColumn = Dependente.ColumnNames.CodDepCad_Dep

                ' Pessoas is joined twice. Once through CapacitacaoRH.CodPes_CapRH for the
                ' employee, and once, left-joined as PessoasDep, through CodDep_psb for the
                ' dependent, which is null on titular rows.
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = Pessoas.ColumnNames.Cod_pes

                .Joins.Add("Pessoas", "PessoasDep", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("PessoasDep").CodDep_psb.JoinColumn = Pessoas.ColumnNames.Cod_pes

                .Joins.Add("GrauParentesco", JoinParameter.enumJoinType.LeftJoin)
                ' The kinship degree comes from the Dependente registry row matched on employee
                ' and dependent codes; titular rows find no match and get a null code.
                .Joins("GrauParentesco").AddJoinCondition(.Joins("Dependente"), Dependente.Parameters.NumGPar_Dep, WhereParameter.Operand.Equal).JoinColumn = GrauParentesco.ColumnNames.Num_Gpar

                .Where.CodPlano_psb.Value = CodigoPlano
                .Where.CodPlano_psb.UseParameter = False

                If CodigoFuncionario > 0 Then
                    .Where.NumCapRh_psb.Value = CodigoFuncionario
                    .Where.NumCapRh_psb.UseParameter = False
                End If

                .Query.Load()

            End With
            Return oPlanoSaudeBeneficairios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Método inserido para buscar o plano de saúde do funcionário
    Public Function ConsultarPlanoSaudeBeneficiarioPorFuncionario(CodigoFuncionario As Integer) As PlanoSaudeBeneficiarios

        ' Lists an employment number's beneficiary rows with the covered person's code and name:
        ' the dependent's when CodDep_psb is set, the employee's otherwise.
        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios

        Try
            With oPlanoSaudeBeneficairios
                .Query.AddResultExpression("ISNULL(PlanoSaudeBeneficiarios.CodDep_psb, Pessoas.cod_pes)", "cod_pes")
                .Query.AddResultExpression("ISNULL(PessoasDep.nome_pes, Pessoas.nome_pes) ", "nome_pes")

                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CapacitacaoRH").NumCapRh_psb.JoinColumn = CapacitacaoRH.ColumnNames.Num_CapRH

                .Joins.Add("Dependente", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Dependente").CodFunc_psb.JoinColumn = Dependente.ColumnNames.CodFunc_Dep
                .Joins("Dependente").CodDep_psb.JoinColumn = Dependente.ColumnNames.CodDepCad_Dep

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = Pessoas.ColumnNames.Cod_pes

                .Joins.Add("Pessoas", "PessoasDep", JoinParameter.enumJoinType.LeftJoin, False)
                ' PessoasDep is reached through the Dependente registry row rather than through
                ' CodDep_psb directly. A dependent not registered for the employee therefore shows
                ' the employee's name, while cod_pes still comes from CodDep_psb.
                .Joins("PessoasDep").AddJoinCondition(.Joins("Dependente"), Dependente.Parameters.CodDepCad_Dep, WhereParameter.Operand.Equal).JoinColumn = Pessoas.ColumnNames.Cod_pes

                .Where.NumCapRh_psb.Value = CodigoFuncionario

                .Query.Load()

            End With
            Return oPlanoSaudeBeneficairios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Método inserido para buscar o plano de saúde do funcionário
    Public Function ConsultarBeneficiarioPorInicioDeVigencia(CodigoFuncionario As Integer, MesFolha As Date) As PlanoSaudeBeneficiarios

        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios

        Try
            With oPlanoSaudeBeneficairios
                ' Returns rows of the employment number, in any plan, whose start is on or after
                ' MesFolha.
                .Where.NumCapRh_psb.Value = CodigoFuncionario
                .Where.DataInicio_psb.Operator = WhereParameter.Operand.GreaterOrEqual
                .Where.DataInicio_psb.Value = MesFolha
                .Query.Load()
            End With
            Return oPlanoSaudeBeneficairios
        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Método criado para buscar plano de saúde que o funcionário está vinculado naquele mês
    Public Function ConsultarPlanoSaudeBeneficiarioPorFuncionario(CodigoFuncionario As Integer, MesFolha As String) As UAUADODB.Recordset

        Try
            Dim rdo As New UAUADODB.Recordset
            Dim str As String

            ' MesFolha is placed into the SQL as given, so it must already be a database date
            ' literal. The query returns rows whose start-to-end range contains it, plus every
            ' open row regardless of its start. The recordset is returned from inside Using, so
            ' the entity is disposed as the method exits.
            str = String.Format("SELECT * FROM PlanoSaudeBeneficiarios WHERE NumCapRh_psb = {0} and ({1} between DataInicio_psb and DataTermino_psb or DataTermino_psb is null)", CodigoFuncionario, MesFolha)

            Using usPlsBen As New PlanoSaudeBeneficiarios()
                Return usPlsBen.LoadSqlRecordset(str.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPlanoSaudeBeneficiarioPorCodigo(codigoBen As Integer, codigoPlano As Integer) As PlanoSaudeBeneficiarios

        ' Loads by beneficiary code and, when codigoPlano > 0, also by plan. Codes are numbered
        ' per plan, so without a plan the result can hold rows from several plans.
        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios

        Try
            With oPlanoSaudeBeneficairios
                .Where.Cod_psb.Value = codigoBen

                If codigoPlano > 0 Then
                    .Where.CodPlano_psb.Value = codigoPlano
                End If

                .Query.Load()

            End With
            Return oPlanoSaudeBeneficairios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Passagem de empresa para retornar somente beneficiários da empresa passada por parâmetro.
    ''' </summary>
    Private Function ConsultarSemDataTermino(codigoPlano As Integer, Optional ByVal codigoEmpresa As Int16 = 0) As PlanoSaudeBeneficiarios

        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios
        Dim oCapRh As New CapacitacaoRH

        Try
            ' Loads the plan's rows that have no end. A codigoEmpresa of 0, which is Nothing for a
            ' Short, returns all of them. Otherwise CapacitacaoRh is inner-joined by employment
            ' number, and a company filter built on a separate CapacitacaoRH entity is added to
            ' this query's conditions.
            With oPlanoSaudeBeneficairios
                .Where.CodPlano_psb.Value = codigoPlano
                .Where.DataTermino_psb.Operator = WhereParameter.Operand.IsNull
                If (codigoEmpresa <> Nothing) Then
                    .Joins.Add("CapacitacaoRh", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("CapacitacaoRh").NumCapRh_psb.JoinColumn = CapacitacaoRH.ColumnNames.Num_CapRH
                    With oCapRh
                        .Where.Empresa_CapRH.Value = codigoEmpresa
                        oPlanoSaudeBeneficairios.Query.AddWhereParemeter(.Where.Empresa_CapRH)
                    End With
                End If
                .Query.Load()
            End With
            Return oPlanoSaudeBeneficairios

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function ConsultarPlanoSaudeInferiorDataInicio(codigoPlano As Integer, dataInicio As Date) As PlanoSaudeBeneficiarios

        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios

        Try
            ' Returns the plan's rows that start strictly before dataInicio;
            ' ValidaPlanoSaudeBeneficiariosPorVigencia uses it when the plan is not being closed.
            With oPlanoSaudeBeneficairios
                .Where.CodPlano_psb.Value = codigoPlano
                .Where.DataInicio_psb.Operator = WhereParameter.Operand.Lower
                .Where.DataInicio_psb.Value = dataInicio
                .Query.Load()
            End With
            Return oPlanoSaudeBeneficairios

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function ConsultarPlanoSaudeBeneficiariosPorPeriodo(codigoPlano As Integer, dataInicio As Date, dataTermino As Date) As PlanoSaudeBeneficiarios

        Dim oPlanoSaudeBeneficairios As New PlanoSaudeBeneficiarios

        Try
            ' Builds the condition plan = codigoPlano AND (start < dataInicio OR end >
            ' dataTermino). The end condition is a separate WhereParameter with Or as its
            ' conjunction, so it stays inside the parentheses opened before the start condition.
            With oPlanoSaudeBeneficairios
                .Where.CodPlano_psb.Value = codigoPlano
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                .Where.DataInicio_psb.Operator = WhereParameter.Operand.Lower
                .Where.DataInicio_psb.Value = dataInicio
                Dim whereParam As New WhereParameter("DataTermino_psb", PlanoSaudeBeneficiarios.Parameters.DataTermino_psb, WhereParameter.Operand.Greater)
                whereParam.Conjuction = WhereParameter.Conj.[Or]
                whereParam.Value = dataTermino
                .Query.AddWhereParemeter(whereParam)
                .Query.CloseParenthesis()
                .Query.Load()
            End With
            Return oPlanoSaudeBeneficairios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Método criado para buscar os beneficiários do(s) plano(s) de saúde passados
    Public Function ConsultarBeneficiarios(ListaPlanoSaude As String, RetornaCampoChaveBeneficiario As Boolean) As UAUADODB.Recordset

        Dim str As New System.Text.StringBuilder
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios

        Try
            ' ListaPlanoSaude goes inside IN (...), so it must be a comma-separated list of plan
            ' codes such as '1,4,9'. Each row holds the titular and dependent names, kinship, age,
            ' function, position and month-text validity, ordered by employee and then dependent
            ' name. Employment records whose CodSitF_CapRH is 1 are left out. With
            ' RetornaCampoChaveBeneficiario set, Cod_psb is added, so DISTINCT keeps rows that
            ' differ only by code.
            str.AppendLine(" SELECT DISTINCT ISNULL(PlanoSaudeBeneficiarios.CodFunc_psb,Pessoas.Cod_Pes) AS CodFunc_psb ")
            str.AppendLine("  ,Pessoas.nome_pes ")
            str.AppendLine("  ,ISNULL(CAST(PlanoSaudeBeneficiarios.CodDep_psb AS NVARCHAR),'') AS CodDep_psb ")
            str.AppendLine("  ,ISNULL(PessoasDep.nome_pes, '') AS Nomedep ")
            ' A row whose kinship description is null (a titular, or a dependent without a
            ' registry match) is labelled '0 - Titular'.
            str.AppendLine("  ,CASE WHEN GrauParentesco.Descricao_Gpar IS NULL THEN  '0 - Titular' ELSE CAST(GrauParentesco.Num_Gpar AS VARCHAR) + ' - ' + GrauParentesco.Descricao_Gpar END AS Grauparentesco ")
            ' Age is DATEDIFF in years between birth and today, which counts calendar-year
            ' boundaries crossed rather than full years lived. The dependent's birth date is used
            ' whenever a dependent person is joined.
            str.AppendLine("  ,DATEDIFF(YEAR,(CASE WHEN PessoasDep.Cod_pes IS NULL THEN Pessoas.dtnasc_pes ELSE PessoasDep.dtnasc_pes END), GETDATE())  AS Idade ")
            str.AppendLine("  ,ISNULL(Funcao.Descricao_Func,'') AS Funcao ")
            str.AppendLine("  ,ISNULL(Cargos.Descr_cad,'') AS Cargo ")

            If (RetornaCampoChaveBeneficiario = True) Then
                str.AppendLine("  ,PlanoSaudeBeneficiarios.Cod_psb AS Cod_psb ")
            End If

            str.AppendLine("  ,RIGHT(CONVERT(VARCHAR, DataInicio_psb, 103),7) AS DataInicio_psb")
            str.AppendLine("  ,RIGHT(CONVERT(VARCHAR, DataTermino_psb, 103),7) AS DataTermino_psb")
            str.AppendLine("  FROM PlanoSaudeBeneficiarios ")
            str.AppendLine("   LEFT OUTER JOIN Pessoas AS PessoasDep ON PlanoSaudeBeneficiarios.CodDep_psb = PessoasDep.cod_pes ")
            str.AppendLine("   LEFT OUTER JOIN Dependente ON PlanoSaudeBeneficiarios.CodFunc_psb = Dependente.CodFunc_Dep ")
            str.AppendLine("               AND PlanoSaudeBeneficiarios.CodDep_psb = Dependente.CodDepCad_Dep ")
            str.AppendLine("   LEFT OUTER JOIN GrauParentesco ON GrauParentesco.Num_Gpar = Dependente.NumGPar_Dep ")
            str.AppendLine("   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = PlanoSaudeBeneficiarios.NumCapRh_psb ")
            str.AppendLine("   INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes ")
            str.AppendLine("   LEFT  JOIN Funcao ON Funcao.Num_Func = CapacitacaoRH.Numfunc_CapRh ")
            str.AppendLine("   LEFT  JOIN Cargos ON Cargos.Cod_cad = CapacitacaoRH.CodCargo_CapRh ")
            str.AppendLine(String.Format("  WHERE PlanoSaudeBeneficiarios.CodPlano_psb  IN ({0}) ", ListaPlanoSaude))
            str.AppendLine("         AND CapacitacaoRH.CodSitF_CapRH <> 1 ")
            str.AppendLine("  ORDER BY Pessoas.nome_pes, ISNULL(PessoasDep.nome_pes, '')  ")

            Return oPlanoSaudeBeneficiarios.LoadSqlRecordset(str.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Método criado para buscar os beneficiários do(s) plano(s) de saúde passados
    Public Function ConsultarEmpresaDosBeneficiarios(infoPlanoSaude As PlanoSaudeEmpresaInfo) As UAUADODB.Recordset

        Dim str = New System.Text.StringBuilder
        Dim oPlanoSaudeBeneficiarios = New PlanoSaudeBeneficiarios

        Try
            With str
                ' Returns the link plan's beneficiaries whose employment has a CapRHEmpresa entry
                ' for the link's company and whose start is on or after the link start. Each must
                ' also be open or, when the link has an end, end after it. DISTINCT removes
                ' repeats caused by several CapRHEmpresa rows for the same employment.
                ' ValidarBeneficiarios treats any returned row as a reason to keep the link.
                .AppendLine(" SELECT DISTINCT PlanoSaudeBeneficiarios.* FROM PlanoSaudeBeneficiarios ")
                .AppendLine("   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = PlanoSaudeBeneficiarios.NumCapRh_psb ")
                .AppendLine("   INNER JOIN CapRHEmpresa ON NumCapRh_CapEmp = Num_CapRH ")
                .AppendLine("  WHERE  PlanoSaudeBeneficiarios.CodPlano_psb  = " & infoPlanoSaude.Codpls_PlsEmp)
                .AppendLine("  AND CapRHEmpresa.Empresa_CapEMp = " & infoPlanoSaude.CodEmp_PlsEmp)
                .AppendLine(String.Format("  AND PlanoSaudeBeneficiarios.DataInicio_psb >= {0}", FormatarDataBD(infoPlanoSaude.DataInicio_PlsEmp, False)))
                .AppendLine("  AND (PlanoSaudeBeneficiarios.DataTermino_psb IS NULL ")
                ' When the link has no end the OR branch is left out, the parenthesis closes right
                ' after the IS NULL test, and only open beneficiary rows match.
                If (infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_PlsEmp) = False) Then
                    .AppendLine("  OR (PlanoSaudeBeneficiarios.DataTermino_psb IS NOT NULL AND PlanoSaudeBeneficiarios.DataTermino_psb > " & MetodosGerais.FormatarDataBD(infoPlanoSaude.DataTermino_PlsEmp, False) & " )")
                End If
                .AppendLine(")")
            End With

            Return oPlanoSaudeBeneficiarios.LoadSqlRecordset(str.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Método criado para buscar os dependentes de Planos de Saúde para uma Declaração de DIRF
    Public Function BuscarDependentesPlanoSaudeDIRF(Ano As Integer, CNPJ As String, CodigoTitular As Integer, ListaEmpresas As String) As UAUADODB.Recordset

        Dim str = New System.Text.StringBuilder
        Dim oPlanoSaud As New PlanoSaude
        Try
            ' Builds per-dependent totals for one titular's annual tax return (DIRF). It sums
            ' PlanoSaudeDescontos values flagged Dirf_psd = 1 on the titular's dependent rows.
            ' Only entries whose matching payroll, monthly payroll or rescission item was paid in
            ' year Ano, by a company in ListaEmpresas, count. The plan's operator must have
            ' cpf_pes equal to CNPJ. Each output row is one dependent person with CPF, birth date,
            ' name, total and a type code taken from the kinship mapping.
            str.Append(" SELECT pes.cpf_pes, " & vbCrLf)
            str.Append("        pes.dtnasc_pes, " & vbCrLf)
            str.Append("        pes.nome_pes, " & vbCrLf)
            str.Append("        SUM(ISNULL(Valores.Total, 0))   AS Total, " & vbCrLf)
            str.Append("        CASE CodESocial_dpes " & vbCrLf)
            str.Append("            WHEN '01' THEN '03' " & vbCrLf)
            str.Append("            WHEN '02' THEN '03' " & vbCrLf)
            str.Append("            WHEN '03' THEN '04' " & vbCrLf)
            str.Append("            WHEN '09' THEN '08' " & vbCrLf)
            str.Append("            ELSE '10' END TipoDependente " & vbCrLf)
            str.Append(" FROM   PlanoSaudeBeneficiarios    AS psb " & vbCrLf)
            str.Append("        INNER JOIN Dependente      AS dep " & vbCrLf)
            str.Append("             ON  psb.CodDep_psb = dep.CodDepCad_Dep " & vbCrLf)
            str.Append("             And psb.CodFunc_psb = dep.CodFunc_Dep " & vbCrLf)
            str.Append("        INNER JOIN Pessoas         As pes " & vbCrLf)
            str.Append("             On  pes.cod_pes = dep.CodDepCad_Dep " & vbCrLf)
            str.Append("        INNER JOIN ( " & vbCrLf)
            str.Append("                 Select psd.CodBen_psd, psd.CodPlano_psd," & vbCrLf)
            str.Append("                        SUM(psd.Valor_psd) As Total " & vbCrLf)
            str.Append("                 FROM   PlanoSaudeDescontos As psd " & vbCrLf)
            str.Append("                        INNER JOIN PlanoSaudeBeneficiarios As psb " & vbCrLf)
            str.Append("                             On  psb.Cod_psb = psd.CodBen_psd And psd.CodPlano_psd = psb.CodPlano_psb " & vbCrLf)
            str.Append("                        INNER JOIN ( " & vbCrLf)
            ' The derived table Tab unions the three sources of paid items with the same column
            ' order. The payment date falls back to the expected payment date. Rescissions use the
            ' first day of the rescission month as their payroll month, so they can match
            ' MesFolha_psd.
            str.Append("                              SELECT NumCapRH_Cal, ISNULL(DataPgto_Cal, DataPrevistaPgto_Cal) AS DataPgto_Cal, DataFolha_Cal, CodProvDesc_PDC, Empresa_Cal FROM Calculo" & vbCrLf)
            str.Append("                              INNER JOIN ProvDescCalc ON Calculo.NumCapRH_Cal = ProvDescCalc.NumCapRH_PDC AND Calculo.DataFolha_Cal = ProvDescCalc.DataFolha_PDC" & vbCrLf)
            str.Append("                              UNION" & vbCrLf)
            str.Append("                              SELECT NumCapRH_CalM, ISNULL(DataPgto_CalM, DataPrevistaPgto_CalM), DataFolha_CalM, CodProvDesc_PDCM, Empresa_CalM FROM CalculoMes " & vbCrLf)
            str.Append("                              INNER JOIN ProvDescCalcMes ON CalculoMes.NumCapRH_CalM = ProvDescCalcMes.NumCapRH_PDCM AND CalculoMes.DataFolha_CalM = ProvDescCalcMes.DataFolha_PDCM" & vbCrLf)
            str.Append("                              UNION " & vbCrLf)
            str.Append(String.Format("                             SELECT NumCapRH_Res, ISNULL(DataPgto_Res, DataPrevistaPgto_Res), {0}, CodProvDesc_PdRes, Empresa_CapRH FROM Rescisao", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataRescisao_Res", False)) & vbCrLf)
            str.Append("                              INNER JOIN ProvDescRescisao ON ProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND ProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res")
            str.Append("                              INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res" & vbCrLf)
            str.Append("                        ) As Tab  " & vbCrLf)
            str.Append("                        ON Tab.NumCapRH_Cal = psb.NumCapRh_psb  " & vbCrLf)
            str.Append("                        AND Tab.CodProvDesc_PDC = psd.CodProvDesc_psd " & vbCrLf)
            str.Append("                        AND Tab.DataFolha_Cal = psd.MesFolha_psd " & vbCrLf)
            str.Append("                        INNER JOIN PlanoSaude On PlanoSaude.Cod_pls = psb.CodPlano_psb " & vbCrLf)
            str.Append("                        INNER JOIN Pessoas EmpPlano On cod_pes = PlanoSaude.CodPes_pls " & vbCrLf)
            ' Single quotes in CNPJ are doubled before it is placed in the text. ListaEmpresas
            ' goes in unchanged and must be a comma-separated list of company codes.
            str.Append("                 WHERE  EmpPlano.cpf_pes = '" & Replace(CNPJ, "'", "''") & "'" & vbCrLf)
            str.Append(String.Format("                       AND YEAR(Tab.DataPgto_Cal) = {0} ", Ano) & vbCrLf)
            str.Append("                        AND Tab.Empresa_Cal IN (" & ListaEmpresas & ") " & vbCrLf)
            str.Append("                        AND psd.Dirf_psd = 1 ")
            str.Append("                        AND psb.CodDep_psb IS NOT NULL " & vbCrLf)
            str.Append("                        AND psb.CodFunc_psb = " & CodigoTitular & " " & vbCrLf)
            str.Append("                 GROUP BY " & vbCrLf)
            str.Append("                        psd.CodBen_psd, psd.CodPlano_psd " & vbCrLf)
            str.Append("             )                     AS Valores " & vbCrLf)
            str.Append("             ON  Valores.CodBen_psd = psb.Cod_psb " & vbCrLf)
            str.Append("             AND Valores.CodPlano_psd = psb.CodPlano_psb " & vbCrLf)
            str.Append("        LEFT JOIN DeParaESocial " & vbCrLf)
            ' The kinship mapping comes from DeParaESocial rows with Tipo_dpes 3, and a dependent
            ' with no mapping falls to the ELSE branch of the type CASE.
            str.Append("              ON NumGPar_Dep = CodUAU_dpes AND Tipo_dpes = 3 " & vbCrLf)
            str.Append(" WHERE  psb.CodFunc_psb = " & CodigoTitular & " " & vbCrLf)
            str.Append("        AND psb.CodDep_psb IS NOT NULL " & vbCrLf)
            str.Append(" GROUP BY pes.cpf_pes, pes.dtnasc_pes, pes.nome_pes, CodESocial_dpes  " & vbCrLf)
            str.Append(" ORDER BY pes.cpf_pes ASC, pes.dtnasc_pes ASC ")

            Return oPlanoSaud.LoadSqlRecordset(str.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function BuscarTitularesPlanoSaudeDIRF(Ano As Integer, CNPJ As String, ListaEmpresas As String) As UAUADODB.Recordset

        Dim str = New System.Text.StringBuilder
        Dim oPlanoSaud As New PlanoSaude
        Try
            ' Lists the titulars for one operator's DIRF (operator matched by CNPJ in cpf_pes) and
            ' year, with one row per employee person. Amounts are first summed per employment
            ' number and per dependent-or-not, so titular and dependent totals land in separate
            ' rows. A person is kept when any of those rows has a positive titular or dependent
            ' total. Total adds only the titular parts, and the list is ordered by CPF and name.
            str.Append(" SELECT * FROM ( " & vbCrLf)

            str.Append(" SELECT DISTINCT pes.cod_pes, " & vbCrLf)
            str.Append("        pes.cpf_pes, " & vbCrLf)
            str.Append("        pes.nome_pes, " & vbCrLf)
            str.Append("        SUM(Totais.TotalTitular)  AS Total " & vbCrLf)
            str.Append(" FROM   Pessoas                         AS pes " & vbCrLf)
            str.Append("        INNER JOIN CapacitacaoRH        AS crh " & vbCrLf)
            str.Append("             ON  crh.CodPes_CapRH = pes.cod_pes " & vbCrLf)
            str.Append("        LEFT JOIN ( " & vbCrLf)
            str.Append("                 SELECT psb.NumCapRh_psb, " & vbCrLf)
            str.Append("                        CASE WHEN psb.CodDep_psb IS NULL THEN SUM(ISNULL(psd.Valor_psd,0)) ELSE 0  END AS TotalTitular," & vbCrLf)
            str.Append("                        CASE WHEN psb.CodDep_psb IS NOT NULL THEN SUM(ISNULL(psd.Valor_psd,0)) ELSE 0  END AS TotalDependente " & vbCrLf)
            str.Append("                 FROM   PlanoSaudeDescontos AS psd " & vbCrLf)
            str.Append("                        INNER JOIN PlanoSaudeBeneficiarios AS psb " & vbCrLf)
            str.Append("                             ON  psb.Cod_psb = psd.CodBen_psd AND PSB.CodPlano_psb = PSD.CodPlano_psd" & vbCrLf)
            str.Append("                        INNER JOIN ( " & vbCrLf)
            str.Append("                              SELECT NumCapRH_Cal, ISNULL(DataPgto_Cal, DataPrevistaPgto_Cal) AS DataPgto_Cal, DataFolha_Cal, CodProvDesc_PDC, Empresa_Cal FROM Calculo" & vbCrLf)
            str.Append("                              INNER JOIN ProvDescCalc ON Calculo.NumCapRH_Cal = ProvDescCalc.NumCapRH_PDC AND Calculo.DataFolha_Cal = ProvDescCalc.DataFolha_PDC" & vbCrLf)
            str.Append("                              UNION" & vbCrLf)
            str.Append("                              SELECT NumCapRH_CalM, ISNULL(DataPgto_CalM, DataPrevistaPgto_CalM), DataFolha_CalM, CodProvDesc_PDCM, Empresa_CalM FROM CalculoMes " & vbCrLf)
            str.Append("                              INNER JOIN ProvDescCalcMes ON CalculoMes.NumCapRH_CalM = ProvDescCalcMes.NumCapRH_PDCM AND CalculoMes.DataFolha_CalM = ProvDescCalcMes.DataFolha_PDCM" & vbCrLf)
            str.Append("                              UNION " & vbCrLf)
            str.Append(String.Format("                             SELECT NumCapRH_Res, ISNULL(DataPgto_Res, DataPrevistaPgto_Res), {0}, CodProvDesc_PdRes, Empresa_CapRH FROM Rescisao", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataRescisao_Res", False)) & vbCrLf)
            str.Append("                              INNER JOIN ProvDescRescisao ON ProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND ProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res")
            str.Append("                              INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res" & vbCrLf)
            str.Append("                        ) AS Tab  " & vbCrLf)
            str.Append("                         ON Tab.NumCapRH_Cal = psb.NumCapRh_psb  " & vbCrLf)
            str.Append("                        AND Tab.CodProvDesc_PDC = psd.CodProvDesc_psd " & vbCrLf)
            str.Append("                        AND Tab.DataFolha_Cal = psd.MesFolha_psd " & vbCrLf)
            str.Append("                        INNER JOIN PlanoSaude ON PlanoSaude.Cod_pls = psb.CodPlano_psb " & vbCrLf)
            str.Append("                        INNER JOIN Pessoas EmpPlano ON cod_pes = PlanoSaude.CodPes_pls " & vbCrLf)
            str.Append("                 WHERE  EmpPlano.cpf_pes = '" & Replace(CNPJ, "'", "''") & "'" & vbCrLf)
            str.Append(String.Format("                       AND YEAR(Tab.DataPgto_Cal) = {0} ", Ano) & vbCrLf)
            str.Append("                        AND Tab.Empresa_Cal IN (" & ListaEmpresas & ") " & vbCrLf)
            str.Append("                        AND psd.Dirf_psd = 1 " & vbCrLf)
            str.Append("                 GROUP BY " & vbCrLf)
            str.Append("                        psb.NumCapRh_psb " & vbCrLf)
            str.Append("                      , psb.CodDep_psb) AS Totais " & vbCrLf)

            str.Append("             ON  Totais.NumCapRh_psb = crh.Num_CapRH " & vbCrLf)
            str.Append("            WHERE Totais.TotalTitular > 0 Or Totais.TotalDependente > 0 " & vbCrLf)
            str.Append("            GROUP BY pes.cpf_pes " & vbCrLf)
            str.Append("                    ,pes.cod_pes " & vbCrLf)
            str.Append("                    ,pes.nome_pes) As TAB " & vbCrLf)
            str.Append(" ORDER BY cpf_pes " & vbCrLf)
            str.Append("         ,nome_pes ")

            Return oPlanoSaud.LoadSqlRecordset(str.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Método criado para verificar pessoa é beneficiário Titular
    Public Function VerificarSePessoaTitular(CodigoPessoa As Integer) As Boolean
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios

        Try
            Dim result As Boolean = False

            With oPlanoSaudeBeneficiarios
                ' True when, in any plan, a row without a dependent exists for any employment
                ' record of the person. The person is matched through a derived CapacitacaoRH set
                ' aliased CAP, whose filter places CodigoPessoa into the SQL text.
                .Joins.Add("PlanoSaude", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PlanoSaude").CodPlano_psb.JoinColumn = PlanoSaude.ColumnNames.Cod_pls
                .Joins.Add("Select * FROM CapacitacaoRH WHERE CodPes_CapRH = " & CodigoPessoa, "CAP", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("CAP").NumCapRh_psb.JoinColumn = CapacitacaoRH.ColumnNames.Num_CapRH

                .Where.CodDep_psb.Operator = WhereParameter.Operand.IsNull
                .Query.Load()

                If oPlanoSaudeBeneficiarios.RowCount > 0 Then
                    result = True
                End If
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' Método criado para verificar pessoa é beneficiário Dependente
    Public Function VerificarSePessoaDependente(CodigoPessoa As Integer) As Boolean
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios

        Try
            Dim result As Boolean = False

            With oPlanoSaudeBeneficiarios
                ' True when the person appears as CodDep_psb on a row in any plan and is also
                ' registered in Dependente for that row's employee.
                .Joins.Add("PlanoSaude", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PlanoSaude").CodPlano_psb.JoinColumn = PlanoSaude.ColumnNames.Cod_pls

                .Joins.Add("Dependente", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Dependente").CodFunc_psb.JoinColumn = Dependente.ColumnNames.CodFunc_Dep
                .Joins("Dependente").CodDep_psb.JoinColumn = Dependente.ColumnNames.CodDepCad_Dep

                .Where.CodDep_psb.Value = CodigoPessoa
                .Query.Load()

                If oPlanoSaudeBeneficiarios.RowCount > 0 Then
                    result = True
                End If
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' Método criado para verificar se existe lançamento para o usuário informado
    Public Function VerificarPlanoSaudeBeneficiarioUsuario(Usuario As String) As Boolean
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios

        Try
            Dim result As Boolean = False

            With oPlanoSaudeBeneficiarios
                ' True when at least one row has UsrAlt_psb equal to Usuario.
                .Where.UsrAlt_psb.Value = Usuario
                .Query.Load()

                If oPlanoSaudeBeneficiarios.RowCount > 0 Then
                    result = True
                End If
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function BuscarCodigoPessoa(NumCapRH As Integer) As Integer

        Dim oCapacitacaoRH As New CapacitacaoRH

        Try
            ' Returns the person code of an employment record, or -1 when CodPes_CapRH is null;
            ' the validator stores this value in CodFunc_psb on dependent rows.
            Dim result As Integer = -1

            With oCapacitacaoRH
                .Where.Num_CapRH.Value = NumCapRH
                .Query.Load()
                If Not (.GetColumn("CodPes_CapRH") Is DBNull.Value) Then
                    result = Integer.Parse(CType(.GetColumn("CodPes_CapRH"), String))
                End If
            End With

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub GraveAnexoDeExclusaoPlanoSaudeBenef(infoPlanoSaudeBenef As PlanoSaudeBeneficiariosInfo)

        Dim infoPlanoSaude As New PlanoSaude
        Dim oGerPessoas As New GerPessoas
        Dim infoPessoas As New Pessoas
        Dim oGerPlanoSaude As New GerPlanoSaude
        Dim oGerAnexo As New GerAnexo
        Dim comentario As New StringBuilder

        Try
            ' Adds an internal comment to the plan, keyed 'PLANOSAUDE ' plus the plan code,
            ' recording the removal with the employee's person code and name. The author is
            ' UsrAlt_psb and the stamp is the current time. The plan's comment links are refreshed
            ' afterwards. The employee is named even when the removed row is a dependent's.
            infoPlanoSaude = oGerPlanoSaude.ConsultarPlanoSaude(infoPlanoSaudeBenef.CodPlano_psb)
            Dim codigoPlano As String = "PLANOSAUDE " & infoPlanoSaude.Cod_pls

            infoPessoas = oGerPessoas.ConsultarPessoasPorNumCapRH(infoPlanoSaudeBenef.NumCapRh_psb)

            With comentario
                .AppendLine("Exclusão de beneficiário no plano de saúde: ")
                .AppendLine("")
                .AppendLine(String.Format("Código: {0}", infoPessoas.Cod_pes))
                .AppendLine(String.Format("Nome  : {0}", infoPessoas.Nome_pes))
            End With

            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, codigoPlano, comentario.ToString(), Now(), infoPlanoSaudeBenef.UsrAlt_psb, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, codigoPlano, 0, True)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function BuscarDataAniversarioBeneficiario(CodigoPlanoBeneficiario As Integer) As DateTime
        Dim oPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiarios

        Try

            Dim result As Date

            ' Returns the covered person's birth date for a beneficiary code: the dependent's when
            ' CodDep_psb is set, otherwise the titular's through CodFunc_psb. The titular join is
            ' an inner join, so a row with a null CodFunc_psb is not loaded. When no birth date is
            ' read, the default Date is returned.
            With oPlanoSaudeBeneficiarios
                .Query.AddResultExpression("CASE WHEN PlanoSaudeBeneficiarios.CodDep_psb Is NULL THEN pesTitular.dtnasc_pes ELSE pesDependente.dtnasc_pes END", "dataNascimento")
                .Joins.Add("Pessoas", "pesTitular", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("pesTitular").CodFunc_psb.JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Joins.Add("Pessoas", "pesDependente", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("pesDependente").CodDep_psb.JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Where.Cod_psb.Value = CodigoPlanoBeneficiario
                .Query.Load()

                If Not (.GetColumn("dataNascimento") Is DBNull.Value) Then
                    result = Date.Parse(.GetColumn("dataNascimento"))
                End If

            End With

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Records whether Dispose has already run. The class holds no resources, so disposing only
    ''' sets this flag and repeated calls change nothing.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
