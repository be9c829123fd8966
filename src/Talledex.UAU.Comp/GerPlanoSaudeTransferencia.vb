''' <summary>
''' Manages the PlanoSaudeTransferencia rows that record health-plan beneficiaries tied to an
''' employee's move between companies, keyed by plan, beneficiary, RH number and transfer sequence.
''' Insert, alter and delete pass straight to the repository, the queries filter it by one or two
''' keys, and ExcluiPlanoSaudeTransfPorChave builds its own DELETE. The two Gerencia methods combine
''' a beneficiary recordset from GerPlanoSaudeBeneficiarios, the transfer rows and
''' GerPlanoSaudeEmpresa's plans in force for the payroll month. From these they decide whether a
''' transfer may proceed or be undone, and report the answer in a ResultadoExecucao. Every method
''' opens its own repository, so calls share no state.
''' </summary>
<ComClass()>
Public Class GerPlanoSaudeTransferencia
    Implements IDisposable

    ' Zero: no filter on that key.
    Private Const cteZero As Integer = 0

    ''' <summary>
    ''' Insert, update and delete each dispose their repository when done, and any error is rethrown
    ''' unchanged.
    ''' </summary>
    Public Sub GravaPlanoSaudeTransf(ByVal infoPlanoSaudeTransf As Repositorio.PlanoSaudeTransferenciaInfo)
        Try
            Using planoSaudeTransf As New Repositorio.PlanoSaudeTransferencia
                planoSaudeTransf.Insert(infoPlanoSaudeTransf)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizaPlanoSaudeTransf(ByVal infoPlanoSaudeTransf As Repositorio.PlanoSaudeTransferenciaInfo)
        Try
            Using planoSaudeTransf As New Repositorio.PlanoSaudeTransferencia
                planoSaudeTransf.Alter(infoPlanoSaudeTransf)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A zero or negative key adds no filter for that column. When plan, beneficiary and RH number
    ''' are all zero the method returns without deleting, even if numSeq is given. For example, (0,
    ''' 0, 55, 3) deletes where NumCapRh_pstra = 55 AND NumSeqTra_pstra = 3.
    ''' </summary>
    Public Sub ExcluiPlanoSaudeTransfPorChave(Optional codPlano As Int32 = cteZero, Optional codPsb As Int32 = cteZero,
                                              Optional numCapRH As Int32 = cteZero, Optional numSeq As Int32 = cteZero)
        Dim sql As New System.Text.StringBuilder
        Try

            If codPlano = cteZero AndAlso codPsb = cteZero AndAlso numCapRH = cteZero Then
                Exit Sub
            End If

            With sql
                .AppendLine(" DELETE  " &
                            " FROM PlanoSaudeTransferencia ")

                ' The always-true 1 = 1 lets each optional filter below begin with AND, whichever
                ' filters came before it.
                .AppendLine(" WHERE 1 = 1 ")

                If codPlano > cteZero Then
                    .AppendLine(String.Format("  AND CodPlano_pstra = {0} ", codPlano))
                End If

                If codPsb > cteZero Then
                    .AppendLine(String.Format("  AND CodPsb_pstra   = {0} ", codPsb))
                End If

                If numCapRH > cteZero Then
                    .AppendLine(String.Format("  AND NumCapRh_pstra = {0} ", numCapRH))
                End If

                If numSeq > cteZero Then
                    .AppendLine(String.Format("  AND NumSeqTra_pstra   = {0} ", numSeq))
                End If

            End With

            Using planoSaudeTransf As New Repositorio.PlanoSaudeTransferencia
                planoSaudeTransf.ExecuteSql(sql.ToString)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluiPlanoSaudeTransf(ByVal infoPlanoSaudeTransf As Repositorio.PlanoSaudeTransferenciaInfo)
        Try
            Using planoSaudeTransf As New Repositorio.PlanoSaudeTransferencia
                planoSaudeTransf.Delete(infoPlanoSaudeTransf)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The RH number filter is added only when it is positive, so the default of zero returns every
    ''' transfer row of the plan.
    ''' </summary>
    Public Function ConsultarPlanoSaudeTransfPorPlanoSaude(codigoPlanoSaude As Int32, Optional numCapRh As Int32 = cteZero) As Repositorio.PlanoSaudeTransferencia
        Try
            Using planoSaudeTransfRep As New Repositorio.PlanoSaudeTransferencia
                With planoSaudeTransfRep
                    .Where.CodPlano_pstra.Value = codigoPlanoSaude
                    If numCapRh > 0 Then
                        .Where.NumCapRh_pstra.Value = numCapRh
                    End If

                    .Query.Load()
                End With

                Return planoSaudeTransfRep
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the transfer rows of one employee across all plans and sequences.
    ''' </summary>
    Public Function ConsultarPlanoSaudeTransfPorNumCapRH(numCapRH As Int32) As Repositorio.PlanoSaudeTransferencia
        Try
            Using planoSaudeTransfRep As New Repositorio.PlanoSaudeTransferencia
                With planoSaudeTransfRep
                    .Where.NumCapRh_pstra.Value = numCapRH
                    .Query.Load()
                End With

                Return planoSaudeTransfRep
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both filters are always set, so a zero argument matches only rows whose column is zero.
    ''' </summary>
    Public Function ConsultarPlanoSaudeTransfPorNumSeqTransfENumCap(NumSeqTrans As Integer, numCap As Integer) As Repositorio.PlanoSaudeTransferencia
        Try
            Using planoSaudeTransfRep As New Repositorio.PlanoSaudeTransferencia
                With planoSaudeTransfRep
                    .Where.NumSeqTra_pstra.Value = NumSeqTrans
                    .Where.NumCapRh_pstra.Value = numCap
                    .Query.Load()
                End With

                Return planoSaudeTransfRep
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso starts True and turns False only when the employee has a beneficiary in the transfer
    ''' month but no company plan is found for it. No message is added in that case, and an employee
    ''' without beneficiaries passes.
    ''' </summary>
    Public Function GerenciarPlanoSaudeBeneficiarioParaTransferencia(numCapRH As Int32, empresa As Int32, mesTransferencia As String, mesFolha As Date) As ResultadoExecucao

        Dim geraPlanoSaudeBeneficiario As New GerPlanoSaudeBeneficiarios
        Dim vRs As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim planoSaudeEmpresaInfo As New Repositorio.PlanoSaudeEmpresaInfo
        Dim resultadoExecucao As New ResultadoExecucao

        Try

            resultadoExecucao.Sucesso = True

            vRs = geraPlanoSaudeBeneficiario.ConsultarPlanoSaudeBeneficiarioPorFuncionario(numCapRH, mesTransferencia)

            If Not vRs.EOF Then
                With planoSaudeEmpresaInfo
                    .CodEmp_PlsEmp = empresa
                    ' Only the first beneficiary row is read, and its plan code is the one checked
                    ' against the company's plans.
                    .Codpls_PlsEmp = vRs.Fields("CodPlano_psb").Value
                    .DataInicio_PlsEmp = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, Format(mesFolha, "dd/MM/yyyy"))
                    ' Start and end of the window are the same date, the value RetornaInicioFimMes
                    ' gives for InicioMes on mesFolha.
                    .DataTermino_PlsEmp = planoSaudeEmpresaInfo.DataInicio_PlsEmp
                End With

                Dim planoSaudeEmpresa As New Repositorio.PlanoSaudeEmpresa
                planoSaudeEmpresa = New GerPlanoSaudeEmpresa().ConsultarPlanoSaudeEmpresaPorVigencia(planoSaudeEmpresaInfo)
                If planoSaudeEmpresa.RowCount = cteZero Then
                    resultadoExecucao.Sucesso = False
                End If
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método que faz a gestão dos benefícios de plano de saúde que foram criados devido a uma transferência
    ''' de colaborador entre empresas. Esse método foi criado para tratar o encerramento indevido de beneficiários,
    ''' tal qual se refere à um encerramento indevido por transferência/encerramento
    ''' </summary>
    Public Function GerenciaPlanoSaudeBeneficiarioParaExclusaoDaTransferencia(numCapRH As Int32, empresa As Int32,
                                                                              mesTransferencia As String, numSeqTra As Int32,
                                                                              mesFolha As Date) As ResultadoExecucao
        Dim geraPlanoSaudeBeneficiario As New GerPlanoSaudeBeneficiarios
        Dim planoSaudeEmpresaInfo As New Repositorio.PlanoSaudeEmpresaInfo
        Dim resultadoExecucao As New ResultadoExecucao
        Dim planoSaudeBeneficiarioInfo As Repositorio.PlanoSaudeBeneficiariosInfo
        Dim i As Integer
        Dim vRs As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim planoSaudeTransf As New Repositorio.PlanoSaudeTransferencia

        Try
            resultadoExecucao.Sucesso = True

            vRs = geraPlanoSaudeBeneficiario.ConsultarPlanoSaudeBeneficiarioPorFuncionario(numCapRH, mesTransferencia)
            planoSaudeTransf = ConsultarPlanoSaudeTransfPorNumSeqTransfENumCap(numSeqTra, numCapRH)

            ' There are three exclusive cases. A beneficiary still in force together with transfer
            ' rows is refused, transfer rows alone are restored, and a beneficiary alone only
            ' needs a company plan. With neither, Sucesso stays True and no message is added.
            If Not vRs.EOF AndAlso planoSaudeTransf.RowCount > cteZero Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Existe beneficiário com plano de saúde vigente na empresa de transferência e beneficiário encerrado na empresa para qual está sendo retornado. Verifique!")

            ElseIf planoSaudeTransf.RowCount > cteZero Then
                ' The first pass only validates: each transfer row's plan needs a company plan for
                ' the window built below, otherwise the method returns before changing anything.
                For i = 1 To planoSaudeTransf.RowCount
                    With planoSaudeEmpresaInfo
                        .CodEmp_PlsEmp = empresa
                        .Codpls_PlsEmp = planoSaudeTransf.CodPlano_pstra
                        .DataInicio_PlsEmp = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, Format(mesFolha, "dd/MM/yyyy"))
                        If planoSaudeTransf.IsColumnNull("DataTermino_pstra") Then    ' caso não exista uma data de encerramento no plano de saude da transferência, deixa em branco tbem no plano de saude da empresa
                            .DataTermino_PlsEmp = planoSaudeEmpresaInfo.DataInicio_PlsEmp
                        Else
                            .DataTermino_PlsEmp = planoSaudeTransf.DataTermino_pstra
                        End If

                    End With

                    Dim planoSaudeEmpresa As New Repositorio.PlanoSaudeEmpresa
                    planoSaudeEmpresa = New GerPlanoSaudeEmpresa().ConsultarPlanoSaudeEmpresaPorVigencia(planoSaudeEmpresaInfo)
                    ' Every row is checked before any beneficiary is updated, so returning here
                    ' changes nothing and keeps every transfer row.
                    If planoSaudeEmpresa.RowCount = 0 Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.AddMensagem("Existe beneficiário de plano de saúde com data término maior que o plano vigente na empresa. Verifique!")
                        Return resultadoExecucao
                    End If

                    planoSaudeTransf.MoveNext()
                Next

                ' Rewind goes back to the first row, because the validation pass left the cursor
                ' after the last row.
                planoSaudeTransf.Rewind()
                For i = 1 To planoSaudeTransf.RowCount
                    Dim planoSaudeBenef As New Repositorio.PlanoSaudeBeneficiarios
                    planoSaudeBeneficiarioInfo = New Repositorio.PlanoSaudeBeneficiariosInfo
                    ' The beneficiary is found by the plan and beneficiary codes in the current
                    ' transfer row. Its end date is set back to that row's value, or cleared when
                    ' that value is null.
                    planoSaudeBenef.LoadByPrimaryKey(planoSaudeTransf.CodPlano_pstra, planoSaudeTransf.CodPsb_pstra)
                    planoSaudeBeneficiarioInfo = planoSaudeBenef.GetInfoData
                    With planoSaudeBeneficiarioInfo
                        If planoSaudeTransf.IsColumnNull("DataTermino_pstra") Then
                            .SetColumnNull(planoSaudeBeneficiarioInfo.ColumnNames.DataTermino_psb)
                        Else
                            .DataTermino_psb = planoSaudeTransf.DataTermino_pstra
                        End If

                    End With

                    geraPlanoSaudeBeneficiario.UpdatePlanoSaudeBeneficiario(planoSaudeBeneficiarioInfo)

                    planoSaudeTransf.MoveNext()
                Next

                ' Transfer rows are removed only after every beneficiary has been updated. With
                ' codPlano and codPsb zero the delete filters on RH number and sequence, and a
                ' numCapRH of zero makes it delete nothing.
                ExcluiPlanoSaudeTransfPorChave(cteZero, cteZero, numCapRH, numSeqTra)

                ' Sucesso stays True here. The message asks the caller to confirm, although the
                ' updates and the delete above have already run.
                resultadoExecucao.AddMensagem("Existe beneficiário de plano de saúde que será iniciado no plano novamente, deseja continuar?")

            ElseIf Not vRs.EOF Then
                With planoSaudeEmpresaInfo
                    .CodEmp_PlsEmp = empresa
                    ' Only the first beneficiary row is used, as in
                    ' GerenciarPlanoSaudeBeneficiarioParaTransferencia, but here a missing company
                    ' plan also adds a message.
                    .Codpls_PlsEmp = vRs.Fields("CodPlano_psb").Value
                    .DataInicio_PlsEmp = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, Format(mesFolha, "dd/MM/yyyy"))
                    .DataTermino_PlsEmp = planoSaudeEmpresaInfo.DataInicio_PlsEmp
                End With

                Dim planoSaudeEmpresa As New Repositorio.PlanoSaudeEmpresa
                planoSaudeEmpresa = New GerPlanoSaudeEmpresa().ConsultarPlanoSaudeEmpresaPorVigencia(planoSaudeEmpresaInfo)
                If planoSaudeEmpresa.RowCount = cteZero Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Existe beneficiário de plano de saúde, porém, não existe plano vigente na empresa para qual está sendo retornado. Verifique!")
                End If
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The class holds only a constant, so Dispose has nothing to release and just suppresses
    ''' finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
