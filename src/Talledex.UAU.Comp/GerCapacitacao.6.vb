' Validates employee and intern record input, reads an employee's situation code, deletes evidence
' rows and detects changes that require a pending event. The validation methods fill a
' ResultadoExecucao by setting Sucesso to False and adding one message per problem found, so the
' caller can show several problems together. ValidaDatas is different: it stops at its first
' failed check. The change check takes snapshots supplied by the caller and compares them with
' records fetched through the Consultar methods. It looks at four tables and then at the
' establishment resolved for each version.
Imports System.Web.HttpContext
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports ADODB
Imports Talledex.UAU.Utils
Imports System.Math
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.TeldeLin.SkyNeT.Talledex.Integration.DataContracts

Partial Public Class GerCapacitacao

#Region " Variáveis "

#End Region

#Region "Metodos"

    ''' <summary>
    ''' Each required intern field is checked on its own and does not stop the others, so several
    ''' messages can build up. strDtTermino is passed ByVal, so the stripping below does not change
    ''' the caller's string. The empty masked text and a null DtPrevTerm_CapRhEst column both add
    ''' the same message, so a missing date can appear twice.
    ''' </summary>
    Public Function ValidaCamposObrigatoriosCapRHEstagiario(ByVal strDtTermino As String, ByRef oCapRHEstagiarioInfo As Repositorio.CapRHEstagiarioInfo) As ResultadoExecucao

        Try
            Dim objResultadoExec As New ResultadoExecucao
            Dim intNatEstagio As Integer

            objResultadoExec.Sucesso = True

            ' -1 means "nature not chosen". The value stays -1 only when neither of the next two
            ' tests matches, and that is the only case that adds the required-field message below.
            intNatEstagio = -1

            If oCapRHEstagiarioInfo.NatEstagio_CapRhEst Then intNatEstagio = 1
            If oCapRHEstagiarioInfo.NatEstagio_CapRhEst = False Then intNatEstagio = 0

            ' Removes the input mask's placeholders and separators so an untouched mask counts as
            ' empty. For example, "__/__/____" becomes "" and "05/03/2020" becomes "05032020".
            strDtTermino = strDtTermino.Replace("_", "")

            strDtTermino = strDtTermino.Replace("/", "")

            If strDtTermino = "" Then
                objResultadoExec.AddMensagem("Data término do contrato é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            If oCapRHEstagiarioInfo.IsColumnNull(oCapRHEstagiarioInfo.ColumnNames.DtPrevTerm_CapRhEst) Then
                objResultadoExec.AddMensagem("Data término do contrato é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            ' Institution and level codes of zero or below are treated as not selected.
            If oCapRHEstagiarioInfo.InstEnsino_CapRhEst <= 0 Then
                objResultadoExec.AddMensagem("Instituição de ensino é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            If intNatEstagio < 0 Then
                objResultadoExec.AddMensagem("Natureza do estágio é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            If oCapRHEstagiarioInfo.NivEstagio_CapRhEst <= 0 Then
                objResultadoExec.AddMensagem("Nível do estágio é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            Return objResultadoExec

        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack trace; the
            ' catch block does nothing else.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Besides validating, this method changes the ByRef record. Empty Curr_CapRH and
    ''' MotivoDemi_CapRH strings are marked as column nulls, so the caller's object holds nulls
    ''' rather than empty strings once the method returns.
    ''' </summary>
    Public Function ValidaCamposObrigatorios(ByVal strDtInicioVigencia As String, ByRef ocapacitacaoInfo As Repositorio.CapacitacaoRHInfo) As ResultadoExecucao

        Try

            Dim objResultadoExec As New ResultadoExecucao

            objResultadoExec.Sucesso = True
            'Observação inclusa para valida e remove underscore e barra de separação de datas
            strDtInicioVigencia = strDtInicioVigencia.Replace("_", "")
            strDtInicioVigencia = strDtInicioVigencia.Replace("/", "")

            ' The date is tested only as mask-stripped text, and only for emptiness. Admission is
            ' checked separately, through its column's null flag.
            If strDtInicioVigencia = "" Then
                objResultadoExec.AddMensagem("Data de início é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            If ocapacitacaoInfo.IsColumnNull(ocapacitacaoInfo.ColumnNames.DtAdimissao_CapRH) Then
                objResultadoExec.AddMensagem("Data de admissão é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            If String.IsNullOrEmpty(ocapacitacaoInfo.CodCargo_CapRh) Then
                objResultadoExec.AddMensagem("Cargo é um campo obrigatório!")
                objResultadoExec.Sucesso = False
            End If

            If ocapacitacaoInfo.IsColumnNull(ocapacitacaoInfo.ColumnNames.DtDemissao_CapRH) Then

                ocapacitacaoInfo.SetColumnNull(ocapacitacaoInfo.ColumnNames.DtDemissao_CapRH)
            End If

            ' These two are optional fields. They are normalized to null and never add an error
            ' message.
            If String.IsNullOrEmpty(ocapacitacaoInfo.Curr_CapRH) Then
                ocapacitacaoInfo.SetColumnNull(ocapacitacaoInfo.ColumnNames.Curr_CapRH)
            End If

            If String.IsNullOrEmpty(ocapacitacaoInfo.MotivoDemi_CapRH) Then
                ocapacitacaoInfo.SetColumnNull(ocapacitacaoInfo.ColumnNames.MotivoDemi_CapRH)
            End If

            Return objResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' vbDtMinDate serves as the "not filled" value, so each comparison runs only when both of its
    ''' dates are present. The first failed rule returns at once, so the result holds at most one
    ''' message.
    ''' </summary>
    Public Function ValidaDatas(ByVal dtAdmissao As Date, ByVal dtInicioVigencia As Date, ByVal dtDemissao As Date) As ResultadoExecucao

        Try

            Dim objResultadoExec As New ResultadoExecucao

            objResultadoExec.Sucesso = True
            ' Example: admission 10/03/2020 and start 05/03/2020 fail here, and the
            ' admission/dismissal rule is never reached. A start date equal to the admission date
            ' passes.
            If dtInicioVigencia <> vbDtMinDate And dtAdmissao <> vbDtMinDate Then
                If dtInicioVigencia < dtAdmissao Then

                    'Corrigido a exibição em quais datas foram preenchidas incorretamente
                    objResultadoExec.AddMensagem("A data de início de vigência (" & IIf(dtInicioVigencia.Day > 9, "", "0") & dtInicioVigencia.Day & "/" & IIf(dtInicioVigencia.Month > 9, "", "0") & dtInicioVigencia.Month & "/" & dtInicioVigencia.Year & ")" & vbNewLine & "não pode ser menor que a data de admissão (" & IIf(dtAdmissao.Day > 9, "", "0") & dtAdmissao.Day & "/" & IIf(dtAdmissao.Month > 9, "", "0") & dtAdmissao.Month & "/" & dtAdmissao.Year & ").")
                    ' Each date is built as dd/MM/yyyy by hand, with IIf adding a leading "0" for
                    ' days and months below 10. Day 5 gives "05" and day 12 gives "12", whatever
                    ' the current culture is.
                    objResultadoExec.Sucesso = False
                    Return objResultadoExec
                End If
            End If

            ' Only admission after dismissal fails; the same day on both passes. Either date left
            ' at vbDtMinDate skips the check.
            If dtAdmissao <> vbDtMinDate And dtDemissao <> vbDtMinDate Then
                If dtAdmissao > dtDemissao Then

                    'Corrigido a exibição em quais datas foram preenchidas incorretamente
                    objResultadoExec.AddMensagem("A data de admissão (" & IIf(dtAdmissao.Day > 9, "", "0") & dtAdmissao.Day & "/" & IIf(dtAdmissao.Month > 9, "", "0") & dtAdmissao.Month & "/" & dtAdmissao.Year & ")" & vbNewLine & "não pode ser maior que a data de demissão (" & IIf(dtDemissao.Day > 9, "", "0") & dtDemissao.Day & "/" & IIf(dtDemissao.Month > 9, "", "0") & dtDemissao.Month & "/" & dtDemissao.Year & ").")
                    objResultadoExec.Sucesso = False
                End If
            End If

            Return objResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only numeric input of zero or below fails. Empty or non-numeric text such as "abc" keeps
    ''' Sucesso True with an empty message. For example, "0" and "-3" fail, while "12" passes.
    ''' </summary>
    Public Function ValidaMatriculaFuncionario(ByVal MatInformada As String) As ResultadoExecucao

        Try

            Dim objResultadoExec As New ResultadoExecucao

            objResultadoExec.Sucesso = True
            objResultadoExec.Mensagem = ""

            If IsNumeric(MatInformada) Then
                ' MatInformada is a String here, so it is converted to a number for this
                ' comparison. IsNumeric above guarantees the conversion succeeds.
                If MatInformada <= 0 Then
                    objResultadoExec.Sucesso = False
                    objResultadoExec.Mensagem = "A matrícula informada para o funcionário não deve ser menor ou igual a zero."
                End If
            End If

            Return objResultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    'Funcao que realiza a validação do funcionário se está demitido ou não
    Public Function ValidarFuncionarioDemitido(ByVal numCapRH As Integer) As Boolean
        Dim objCapacitacao As New Repositorio.CapacitacaoRH
        Dim retorno As Boolean = False

        Try

            ' Loads the employee row by primary key. When no row exists, RowCount is 0 and the
            ' function returns False.
            objCapacitacao.LoadByPrimaryKey(numCapRH)

            If objCapacitacao.RowCount > 0 Then
                ' True only when the loaded row's CodSitF_CapRH equals 1.
                retorno = objCapacitacao.CodSitF_CapRH = 1I
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    'Funcao que realiza a validação do funcionário se está em demissao ou não
    Public Function ValidarFuncionarioEmDemissao(ByVal numCapRH As Integer) As Boolean
        Dim objCapacitacao As New Repositorio.CapacitacaoRH
        Dim retorno As Boolean = False

        Try

            objCapacitacao.LoadByPrimaryKey(numCapRH)

            If objCapacitacao.RowCount > 0 Then
                ' Same lookup as the function above, but it tests for situation code 5.
                retorno = objCapacitacao.CodSitF_CapRH = 5I
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    'Funcao que realiza a validação do funcionário se está em Rescisão Complementar
    Public Function ValidarFuncionarioEmRescisaoComplementar(ByVal codigoFuncionario As Integer) As Boolean
        Dim objCapacitacao As New Repositorio.CapacitacaoRH
        Dim retorno As Boolean = False

        Try

            objCapacitacao.LoadByPrimaryKey(codigoFuncionario)

            If objCapacitacao.RowCount > 0 Then
                ' Same primary-key lookup; True only for situation code 7. A missing row gives
                ' False.
                retorno = objCapacitacao.CodSitF_CapRH = 7I
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    'Funcao que realiza a validação do funcionário se está em Término de Vínculo
    Public Function ValidarFuncionarioEmTerminoDeVinculo(ByVal codigoFuncionario As Integer) As Boolean
        Dim objCapacitacao As New Repositorio.CapacitacaoRH
        Dim retorno As Boolean = False

        Try

            objCapacitacao.LoadByPrimaryKey(codigoFuncionario)

            If objCapacitacao.RowCount > 0 Then
                ' Same primary-key lookup; True only for situation code 8. A missing row gives
                ' False.
                retorno = objCapacitacao.CodSitF_CapRH = 8I
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The info object carries only the employee number and the training-type number. Delete
    ''' receives these as its criteria, and the exceptions it raises reach the caller unchanged.
    ''' </summary>
    Sub ExcluirEvidencia(ByVal intNumCapRH As Integer, ByVal intNumTipCapaci As Integer)

        Try

            Dim objInfo As New Repositorio.EvidenciaInfo
            Dim objEvidencia As New Repositorio.Evidencia

            objInfo.NumCapRH_Ev = intNumCapRH
            objInfo.NumTipCapaci_Ev = intNumTipCapaci

            'Delete
            objEvidencia.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns True as soon as any listed column differs between a caller snapshot and the current
    ''' data for the same key. It also returns True when the resolved establishment differs, and
    ''' whenever any snapshot is Nothing. It returns False only when every comparison finds no
    ''' difference.
    ''' </summary>
    Public Function VerificaSeHouveAlteracaoDosCamposParaGeracaoDoEventoPendente(infoCapacitacaoRHAntesDaAlteracao As CapacitacaoRHInfo, infoCapRhContratoAntesDaAlteracao As CapRHContratoTrabalhoInfo, infoCapRhEstagiarioAntesDaAlteracao As CapRHEstagiarioInfo, infoSalarioAntesDaAlteracao As SalarioFuncInfo) As Boolean

        ' These lists decide which columns count as a change. A column missing from its list never
        ' makes the method return True, so a field that should trigger the event must be added
        ' here.
        Dim listaCamposCapacitacaoRh As New List(Of String)() From
        {
            CapacitacaoRH.ColumnNames.Num_CapRH, CapacitacaoRH.ColumnNames.CodPes_CapRH, CapacitacaoRH.ColumnNames.DtAdimissao_CapRH, CapacitacaoRH.ColumnNames.CodCTrab_CapRH,
            CapacitacaoRH.ColumnNames.CodPesSind_CapRh, CapacitacaoRH.ColumnNames.CodCargo_CapRh, CapacitacaoRH.ColumnNames.NumFunc_CapRh, CapacitacaoRH.ColumnNames.MatFunc_CapRh,
            CapacitacaoRH.ColumnNames.DataOpcFgts_CapRh, CapacitacaoRH.ColumnNames.TipoSal_CapRh, CapacitacaoRH.ColumnNames.HoraTrab_CapRh, CapacitacaoRH.ColumnNames.DepIrrf_CapRh, CapacitacaoRH.ColumnNames.DepSalFam_CapRh,
            CapacitacaoRH.ColumnNames.HoraTrabSem_CapRh, CapacitacaoRH.ColumnNames.DataRetLic_CapRh, CapacitacaoRH.ColumnNames.NumHor_CapRH, CapacitacaoRH.ColumnNames.Estagiario_CapRH,
            CapacitacaoRH.ColumnNames.TipoContrato_CapRh, CapacitacaoRH.ColumnNames.RegimeJornada_CapRh, CapacitacaoRH.ColumnNames.NumHorTr_CapRh, CapacitacaoRH.ColumnNames.DtDemissao_CapRH, CapacitacaoRH.ColumnNames.DataRescisao_CapRh
        }

        Dim listaCamposContratoTrabalho As New List(Of String)() From
        {
            CapRHContratoTrabalho.ColumnNames.NumCapRH_CapRhCT, CapRHContratoTrabalho.ColumnNames.TpAdmissao_CapRhCT, CapRHContratoTrabalho.ColumnNames.IndAdmissao_CapRhCT,
            CapRHContratoTrabalho.ColumnNames.NatAtividade_CapRhCT, CapRHContratoTrabalho.ColumnNames.DtTerminoContrato_CapRhCT, CapRHContratoTrabalho.ColumnNames.TrabTemporario_CapRhCT,
            CapRHContratoTrabalho.ColumnNames.MotivoContratacao_CapRhCT, CapRHContratoTrabalho.ColumnNames.CpfSubstituido_CapRhCT, CapRHContratoTrabalho.ColumnNames.TipoRegPrev_CapRhCT,
            CapRHContratoTrabalho.ColumnNames.TipoRegTrab_CapRhCT, CapRHContratoTrabalho.ColumnNames.CotaDeficiencia_CapRhCT, CapRHContratoTrabalho.ColumnNames.JustificativaContratacao_CapRhCT,
            CapRHContratoTrabalho.ColumnNames.DescSalarioVariavel_CapRhCT, CapRHContratoTrabalho.ColumnNames.EmpEduc_CapRhCT, CapRHContratoTrabalho.ColumnNames.NumEntEduc_CapRhCT,
            CapRHContratoTrabalho.ColumnNames.MtvDesligTSV_CapRhCT, CapRHContratoTrabalho.ColumnNames.ClauAsseg_CapRhCT, CapRHContratoTrabalho.ColumnNames.TmpParc_CapRhCT,
            CapRHContratoTrabalho.ColumnNames.JustificativaProrrogacao_CapRhCT, CapRHContratoTrabalho.ColumnNames.ObjetoDeterminante_CapRhCT, CapRHContratoTrabalho.ColumnNames.NrProcTrab_CapRhCT
            }

        Dim listaCamposEstagiario As New List(Of String)() From
        {
            CapRHEstagiario.ColumnNames.NatEstagio_CapRhEst, CapRHEstagiario.ColumnNames.NivEstagio_CapRhEst, CapRHEstagiario.ColumnNames.AreaAtuacao_CapRhEst,
            CapRHEstagiario.ColumnNames.NrApol_CapRhEst, CapRHEstagiario.ColumnNames.DtPrevTerm_CapRhEst, CapRHEstagiario.ColumnNames.InstEnsino_CapRhEst
            }

        Dim listaCamposSalario As New List(Of String)() From
        {
            SalarioFunc.ColumnNames.Renda_SalF, SalarioFunc.ColumnNames.Moeda_SalF
            }

        Try

            ' A missing snapshot cannot be compared, so it is reported as a change rather than as
            ' unchanged.
            If IsNothing(infoCapacitacaoRHAntesDaAlteracao) Then
                Return True
            End If

            If IsNothing(infoCapRhContratoAntesDaAlteracao) Then
                Return True
            End If

            If IsNothing(infoCapRhEstagiarioAntesDaAlteracao) Then
                Return True
            End If

            If IsNothing(infoSalarioAntesDaAlteracao) Then
                Return True
            End If

            ' The current record is reloaded using the snapshot's Num_CapRH. A non-empty string
            ' from the comparer means at least one listed property differs. The checks run in
            ' order and the first difference ends the method.
            Dim infoCapacitacaoRHPosAlteracao As CapacitacaoRHInfo = ConsultarCapacitacaoRH(infoCapacitacaoRHAntesDaAlteracao.Num_CapRH).GetInfoData
            If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(infoCapacitacaoRHPosAlteracao, infoCapacitacaoRHAntesDaAlteracao, listaCamposCapacitacaoRh)) Then
                Return True
            End If

            ' The contract, intern and salary records are each reloaded by the key taken from
            ' their own snapshot and compared only on their list's columns.
            If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ConsultarCapRhContratoTrabalhoPorFuncionario(infoCapRhContratoAntesDaAlteracao.NumCapRH_CapRhCT).GetInfoData, infoCapRhContratoAntesDaAlteracao, listaCamposContratoTrabalho)) Then
                Return True
            End If

            If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ConsultarCapRHEstagiario(infoCapRhEstagiarioAntesDaAlteracao.Num_CapRhEst).GetInfoData, infoCapRhEstagiarioAntesDaAlteracao, listaCamposEstagiario)) Then
                Return True
            End If

            If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ConsultarSalarioFuncPorFuncionario(infoSalarioAntesDaAlteracao.NumCapRH_SalF).GetInfoData, infoSalarioAntesDaAlteracao, listaCamposSalario)) Then
                Return True
            End If

            ' The establishment is resolved from Empresa_CapRH and Obra_CapRH in each version.
            ' Moving the employee to a company or obra that maps to another establishment
            ' therefore counts as a change, even when no listed column differs.
            Dim estabelecimentoPosAlteracao As Estabelecimento = ConsultarEstabelecimento(infoCapacitacaoRHPosAlteracao)
            Dim estabelecimentoAntesAlteracao As Estabelecimento = ConsultarEstabelecimento(infoCapacitacaoRHAntesDaAlteracao)

            ' If either lookup finds no establishment, this check is skipped and the method
            ' returns False.
            If estabelecimentoPosAlteracao.RowCount > 0 AndAlso estabelecimentoAntesAlteracao.RowCount > 0 Then
                Return estabelecimentoPosAlteracao.Num_Est <> estabelecimentoAntesAlteracao.Num_Est
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The Using block disposes the GerEstabelecimentosEmpresa instance as soon as the lookup
    ''' returns. The Estabelecimento it produced is returned to the caller.
    ''' </summary>
    Private Function ConsultarEstabelecimento(info As CapacitacaoRHInfo) As Estabelecimento

        Using objGerEstabelecimentosEmpresa As New GerEstabelecimentosEmpresa
            Return objGerEstabelecimentosEmpresa.ConsultarEstabelecimentoPorEmpresaOuObra(info.Empresa_CapRH, info.Obra_CapRH)
        End Using

    End Function

#End Region

End Class
