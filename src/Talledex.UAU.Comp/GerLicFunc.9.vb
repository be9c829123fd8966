' Turns employee absence records from the LicFunc table into DTOAfastamento objects and answers
' yes/no questions about those records. The loader methods build a SQL query, load it into a new
' LicFunc repository and return it. PreencherDadosDoAfastamentoEdoDTO then reads such a
' repository: it walks its rows for movement numbers and rewinds the underlying recordset before
' reading the remaining columns. Other methods check whether a doctor or a CAT is referenced by
' any absence, and whether a stored absence differs from a snapshot in fields that matter for a
' pending event. Every method passes caught exceptions back to the caller.
Imports System.Text
Imports Talledex.UAU.Comp.CAT.DTO
Imports Talledex.UAU.Comp.Folha.DTOs
Imports Talledex.UAU.DAL.Consts
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerLicFunc
    Implements IDisposable

#Region "Métodos Públicos"

    ''' <summary> Retorna DTO com os dados vinculados a um afastamento do funcionário. </summary>
    ''' <param name="repDadosAfastamentoDto"> Repositório LicFunc já preechido </param>
    Public Function PreencherDadosDoAfastamentoEdoDTO(repDadosAfastamentoDto As LicFunc) As DTOAfastamento

        ' Used only when the first row carries both a CRM and a UF; otherwise it is never loaded.
        Dim repMedico As New CadastroMedico
        Dim dtoAfastamento As New DTOAfastamento

        Try

            ' Both dates are reset before the early return, so a null or empty repository yields a
            ' DTO with no dates and default values elsewhere.
            dtoAfastamento.DataInicio = Nothing
            dtoAfastamento.DataTermino = Nothing

            With dtoAfastamento
                Dim dblQtDiasAfast As Double

                If repDadosAfastamentoDto Is Nothing OrElse repDadosAfastamentoDto.RowCount = 0 Then Return dtoAfastamento

                ' These reads take the row the cursor is on, which the caller is expected to leave
                ' on the first row after loading.
                .CodigoCapacitacaoRH = repDadosAfastamentoDto.GetColumn("Num_CapRH")

                .CodigoPessoa = repDadosAfastamentoDto.GetColumn("Cod_Pes")
                .NomeFuncionario = repDadosAfastamentoDto.GetColumn("Nome_Pes")
                .CodigoEmpresa = repDadosAfastamentoDto.GetColumn("Empresa_CapRH")
                .Obra = repDadosAfastamentoDto.GetColumn("Obra_CapRH")
                .NumeroMotivo = repDadosAfastamentoDto.GetColumn("NumMot_MotL")
                .NumeroAfastamento = repDadosAfastamentoDto.GetColumn("Num_LF")
                .Sexo = repDadosAfastamentoDto.GetColumn("Sexo_Pf")

                'Definindo a data inicial e data retorno do funcionario
                .DataInicio = Format(repDadosAfastamentoDto.GetColumn("Dataini_LF"), "dd/MM/yyyy")
                ' DataTermino stays Nothing when the absence has no return date, which marks an
                ' absence that is still open.
                If Not repDadosAfastamentoDto.IsColumnNull("DataRet_LF") Then
                    .DataTermino = Format(repDadosAfastamentoDto.GetColumn("DataRet_LF"), "dd/MM/yyyy")
                End If
                'Movimentação de inicio / retorno 
                .NumeroMovimentacaoInicial = 0
                ' Zero means "no movement" for rows without NumMovF_Mfl, and also when the
                ' repository has fewer than two rows.
                .NumeroMovimentacaoRetorno = 0
                .QuantidadeMovimentoInicio = 0

                .NumeroCAT = 0
                .Historico.NumeroCat = 0
                ' When NumCat_LF is present, the same value goes to both NumeroCAT and
                ' Historico.NumeroCat.
                If Not repDadosAfastamentoDto.IsColumnNull("NumCat_LF") Then
                    .NumeroCAT = repDadosAfastamentoDto.GetColumn("NumCat_LF")
                    .Historico.NumeroCat = repDadosAfastamentoDto.GetColumn("NumCat_LF")
                End If

                Dim i As Integer
                ' Row position decides the meaning: row 1 gives the start movement and its
                ' quantity, row 2 gives the return movement, and any later row is only stepped
                ' over. For example, with RowCount 3, rows 1 and 2 fill the movement fields and
                ' row 3 is skipped. MoveNext runs on every pass, so the cursor ends past the last
                ' row.
                For i = 1 To repDadosAfastamentoDto.RowCount
                    Select Case i
                        Case 1
                            ' Qtde_MovF is converted with Dbl without a null check, unlike
                            ' NumMovF_Mfl.
                            If Not repDadosAfastamentoDto.IsColumnNull("NumMovF_Mfl") Then .NumeroMovimentacaoInicial = repDadosAfastamentoDto.GetColumn("NumMovF_Mfl")
                            'Incluido em 7.11.5.361
                            .QuantidadeMovimentoInicio = Dbl(repDadosAfastamentoDto.GetColumn("Qtde_MovF"))

                        Case 2
                            If Not repDadosAfastamentoDto.IsColumnNull("NumMovF_Mfl") Then .NumeroMovimentacaoRetorno = repDadosAfastamentoDto.GetColumn("NumMovF_Mfl")
                    End Select
                    repDadosAfastamentoDto.MoveNext()
                Next i

                ' Rewinds to the first row, because the loop left the cursor at the end and every
                ' GetColumn below must read row 1. The cast requires the wrapped recordset to be a
                ' RecordsetClass.
                DirectCast(repDadosAfastamentoDto.UAURecordset, RecordsetClass).MoveFirst()
                ' The Historico text fields start empty and its dates start as Nothing, so any
                ' column that is null in the row leaves a blank value rather than an old one.
                .Historico.TipoAfastamento = String.Empty
                .Historico.AcidenteTransito = String.Empty
                .Historico.DiasAfastamento = String.Empty
                .Historico.CodigoCID = String.Empty
                .Historico.Cnpj = String.Empty
                .Historico.Observacao = String.Empty
                .Historico.Onus = String.Empty
                .Historico.InicioEstabilidade = Nothing
                .Historico.TerminoEstabilidade = Nothing
                .Historico.Crm = String.Empty
                .Historico.Ufcrm = String.Empty
                .Historico.NomeMedico = String.Empty

                If Not repDadosAfastamentoDto.IsColumnNull("TipoCesSind_LF") Then _
                    .Historico.TipoAfastamento = repDadosAfastamentoDto.GetColumn("TipoCesSind_LF")

                If Not repDadosAfastamentoDto.IsColumnNull("TipoAcidente_LF") Then _
                    .Historico.AcidenteTransito = repDadosAfastamentoDto.GetColumn("TipoAcidente_LF")

                If Not repDadosAfastamentoDto.IsColumnNull("QtdeDiasAfast_LF") Then _
                   .Historico.DiasAfastamento = repDadosAfastamentoDto.GetColumn("QtdeDiasAfast_LF")

                If Not repDadosAfastamentoDto.IsColumnNull("CodCID_LF") Then _
                   .Historico.CodigoCID = repDadosAfastamentoDto.GetColumn("CodCID_LF")

                If Not repDadosAfastamentoDto.IsColumnNull("CnpjCesSind_LF") Then _
                   .Historico.Cnpj = repDadosAfastamentoDto.GetColumn("CnpjCesSind_LF")

                If Not repDadosAfastamentoDto.IsColumnNull("Observacao_LF") Then _
                   .Historico.Observacao = repDadosAfastamentoDto.GetColumn("Observacao_LF")

                If Not repDadosAfastamentoDto.IsColumnNull("InfOnusRemun_LF") Then _
                   .Historico.Onus = repDadosAfastamentoDto.GetColumn("InfOnusRemun_LF")

                .Historico.IndicativoEfRetorno = 0
                ' IndEfRetroativo_LF is used as a Boolean: true gives 1, while null or false
                ' leaves 0.
                If Not repDadosAfastamentoDto.IsColumnNull("IndEfRetroativo_LF") AndAlso repDadosAfastamentoDto.GetColumn("IndEfRetroativo_LF") Then _
                   .Historico.IndicativoEfRetorno = 1

                If Not repDadosAfastamentoDto.IsColumnNull("InicioEstab_LF") Then _
                   .Historico.InicioEstabilidade = Format(repDadosAfastamentoDto.GetColumn("InicioEstab_LF"), "dd/MM/yyyy")

                If Not repDadosAfastamentoDto.IsColumnNull("TerminoEstab_LF") Then _
                   .Historico.TerminoEstabilidade = Format(repDadosAfastamentoDto.GetColumn("TerminoEstab_LF"), "dd/MM/yyyy")

                .NumeroMotivo = repDadosAfastamentoDto.GetColumn("NumMot_MotL")

                ' Concatenating with "" turns a null column into an empty string, so the doctor
                ' lookup runs only when both CRM and UF have text.
                If (repDadosAfastamentoDto.GetColumn("CRM_cMed") & "") <> "" AndAlso (repDadosAfastamentoDto.GetColumn("UF_cMed") & "") <> "" Then

                    repMedico.LoadByPrimaryKey(repDadosAfastamentoDto.GetColumn("CRM_cMed"), repDadosAfastamentoDto.GetColumn("UF_cMed"))

                    ' When the doctor is not found, Crm, Ufcrm and NomeMedico keep their empty
                    ' defaults.
                    If repMedico.RowCount > 0 Then

                        .Historico.Crm = repMedico.CRM_cMed
                        .Historico.Ufcrm = repMedico.UF_cMed
                        ' Builds the display name from CRM and name; for example, CRM 12345 and
                        ' name Nome give "12345 - Nome".
                        .Historico.NomeMedico = String.Format("{0} - {1}", repMedico.CRM_cMed, repMedico.Nome_cMed)

                    End If

                End If


                ' Rewinds again, so the payroll month columns below are read from the first row.
                DirectCast(repDadosAfastamentoDto.UAURecordset, RecordsetClass).MoveFirst()

                .MesAberto = String.Empty
                .MesFechado = String.Empty
                .UtilizarMesComercial = 0

                'Preenchendo as Datas de Fechamento do Mês:
                .MesAberto = IIf(repDadosAfastamentoDto.IsColumnNull("DataMesFolha_erh"), String.Empty, repDadosAfastamentoDto.GetColumn("DataMesFolha_erh"))

                'Preenchendo data do mês fechado
                .MesFechado = IIf(repDadosAfastamentoDto.IsColumnNull("DataUltMes_erh"), String.Empty, repDadosAfastamentoDto.GetColumn("DataUltMes_erh"))

                'Utilizar mes comercial
                .UtilizarMesComercial = IIf(repDadosAfastamentoDto.IsColumnNull("MesComercial_erh"), 0, repDadosAfastamentoDto.GetColumn("MesComercial_erh"))

                ' Zero is the value kept when the origin or process number column is null.
                .OrigemAlteracao = 0
                .NumeroDoProcesso = 0
                If Not repDadosAfastamentoDto.IsColumnNull("OrigemAlteracao_LF") Then .OrigemAlteracao = repDadosAfastamentoDto.GetColumn("OrigemAlteracao_LF")
                If Not repDadosAfastamentoDto.IsColumnNull("NumProcesso_LF") Then .NumeroDoProcesso = repDadosAfastamentoDto.GetColumn("NumProcesso_LF")

                dblQtDiasAfast = Dbl(repDadosAfastamentoDto.GetColumn("QtdeDiasEmpresa_LF"))

                .Historico.DiasPagosPelaEmpresaAnterior = dblQtDiasAfast

            End With

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw

        End Try

        Return dtoAfastamento
    End Function

    ''' <summary> Efetua consulta SQL para preencher DTO preenchido com dados da Licença Mestre Afastamento, baseado na Cat 
    ''' </summary>
    Public Function RetornaRepositorioComDadosDoAfastamentoCAT(numeroCAT As String) As LicFunc

        Dim repLicFuncCAT As New LicFunc

        Try
            ' The CAT number is the second argument; empty strings are passed for the employee and
            ' absence arguments.
            repLicFuncCAT.LoadFromSqlRepository(RetornaConsultaPreencheDadosLicencaAfastamentoCAT(String.Empty, numeroCAT, ""))
            Return repLicFuncCAT

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary> Efetua consulta SQL para preencher DTO preenchido com dados da Licença Mestre Afastamento </summary>
    Public Function RetornaRepositorioComDadosDoDTOAfastamento(numCapRH As String, numeroAfastamento As String) As LicFunc

        Dim repLicFuncCAT As New LicFunc

        Try
            ' Same query builder as the CAT lookup, but here the CAT argument is empty and the
            ' employee and absence numbers are given.
            repLicFuncCAT.LoadFromSqlRepository(RetornaConsultaPreencheDadosLicencaAfastamentoCAT(numCapRH, String.Empty, numeroAfastamento).ToString)
            Return repLicFuncCAT

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary> Verifica se o médico informado possui afastamentos vinculados </summary>
    ''' <returns> True se possuir afastamentos vinculados </returns>
    Public Function VerificarSeMedicoPossuiAfastamentoVinculado(crmMedico As String, UFMedico As String) As Boolean

        Try
            Using repLicFunc As New LicFunc

                ' Single quotes are doubled so each value stays inside its SQL string literal; for
                ' example, O'X becomes O''X. The method returns True as soon as one matching row
                ' exists. Using disposes the repository even when Return leaves the block early.
                repLicFunc.LoadFromSqlRepository($"SELECT 1 FROM LicFunc WHERE CRM_LF = '{Replace(crmMedico, "'", "''")}' AND UFCRM_LF = '{Replace(UFMedico, "'", "''")}'")
                Return repLicFunc.RowCount > 0

            End Using

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary> Verifica se a CAT informada possui afastamentos vinculados </summary>
    ''' <returns> True se possuir afastamentos vinculados </returns>
    Public Function VerificarSeCATPossuiAfastamentoVinculado(numCat As Integer) As Boolean

        Try
            Using repCAT As New Repositorio.CAT

                ' numCat is an Integer, so it goes into the query unquoted. Only the row count of
                ' the result is used.
                repCAT.LoadFromSqlRepository($"SELECT 1 FROM LicFunc WHERE NumCat_LF = {numCat}")
                Return repCAT.RowCount > 0

            End Using

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary> Gera um repositório de afastamento devido a CAT.
    ''' </summary>
    Public Function ConsultaAfastamentoGeracaoEventoAdmissao(numeroCapacitacao As Integer, numeroAfastamento As Integer) As LicFunc

        Try

            ' Selects the single absence with the given capacitation and absence numbers, together
            ' with its motive code. The inner join returns no row if the motive is missing.
            Dim comando As New StringBuilder
            Dim repAfastamentosFuncCdicao As New LicFunc

            With comando
                .AppendLine("    SELECT LicFunc.NumCapRH_LF, ")
                .AppendLine("           LicFunc.Num_LF, ")
                .AppendLine("           LicFunc.DataIni_LF, LicFunc.DataRet_LF, ")
                .AppendLine("           MotivoLic.CodMotAfast_MotL ")
                .AppendLine("      FROM LicFunc ")
                .AppendLine("INNER JOIN MotivoLic")
                .AppendLine("        ON NumMot_MotL = LicFunc.NumMot_LF ")
                .AppendLine($"    WHERE NumCapRH_LF = {numeroCapacitacao}")
                .AppendLine($"      AND Num_LF = {numeroAfastamento} ")

            End With

            repAfastamentosFuncCdicao.LoadFromSqlRepository(comando.ToString)
            Return repAfastamentosFuncCdicao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every absence of one employee that overlaps the period from dataInicio to
    ''' dataRetorno, ordered by start date, with its motive's DiasIden_MotL and an end date for the
    ''' paid part of the leave.
    ''' </summary>
    Public Function ConsultarAfastamentosFuncionarioNoPeriodo(numeroCapacitacao As Integer, dataInicio As Date, dataRetorno As Date) As LicFunc
        Try
            Dim comando As New StringBuilder
            Dim repAfastamentosFuncCdicao As New LicFunc

            With comando
                .AppendLine("SELECT LicFunc.NumCapRH_LF, ")
                .AppendLine("   LicFunc.Num_LF, ")
                .AppendLine("   MotivoLic.DiasIden_MotL,")
                .AppendLine("   LicFunc.NumCapRhAnt_LF, ")
                .AppendLine("   LicFunc.NumAnt_LF, ")
                .AppendLine("   LicFunc.NumMotAnt_LF, ")
                .AppendLine("   LicFunc.DataIni_LF, ")
                ' An absence with no return date is reported as returning one month after the
                ' period end, so callers always get a return date.
                .AppendLine($"  ISNULL(LicFunc.DataRet_LF,DATEADD(m,1, {MetodosGerais.FormatarDataBD(dataRetorno)} )) AS DataRet_LF, ")
                ' DataFimLicRemun is the start date plus DiasIden_MotL days; for example, 15 days
                ' gives the start plus 15. A null count gives the start date itself.
                .AppendLine("   DATEADD(d, ISNULL(MotivoLic.DiasIden_MotL, 0), LicFunc.DataIni_LF) AS DataFimLicRemun ")
                .AppendLine("FROM LicFunc ")
                .AppendLine("   INNER JOIN MotivoLic")
                .AppendLine("        ON MotivoLic.NumMot_MotL = LicFunc.NumMot_LF ")
                .AppendLine($"WHERE LicFunc.NumCapRH_LF = {numeroCapacitacao}")
                ' An absence matches when it starts inside the period, returns inside it, or
                ' started before it and has no return date yet or returns after it. The outer parentheses keep these
                ' three alternatives tied to the employee filter.
                .AppendLine($"  AND (LicFunc.DataIni_LF  BETWEEN  {MetodosGerais.FormatarDataBD(dataInicio)} AND {MetodosGerais.FormatarDataBD(dataRetorno)} ")
                ' In the WHERE clause DataRet_LF is the table column, not the alias from the
                ' SELECT list, so open absences never match BETWEEN here. They are caught by the
                ' next condition.
                .AppendLine($"  OR DataRet_LF BETWEEN  {MetodosGerais.FormatarDataBD(dataInicio)} AND {MetodosGerais.FormatarDataBD(dataRetorno)} ")
                .AppendLine($"  OR (DataIni_LF < {MetodosGerais.FormatarDataBD(dataInicio)} AND (DataRet_LF IS NULL OR DataRet_LF > {MetodosGerais.FormatarDataBD(dataRetorno)})))")
                .AppendLine("ORDER BY DataIni_LF")

            End With

            repAfastamentosFuncCdicao.LoadFromSqlRepository(comando.ToString)
            Return repAfastamentosFuncCdicao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary> Verificando se algum dos campos foram alterados para a geração do evento pendente </summary>
    Public Function VerificaSeHouveAlteracaoDosCamposParaGeracaoDoEventoPendente(infoLicFuncAntesDaAlteracao As LicFuncInfo) As Boolean

        ' Changes only in these fields (the CAT, day count, CID, doctor and change-audit fields)
        ' do not count as a change for the pending event.
        Dim listaPropriedadesAIgnorar As New List(Of String)({"NumCat_LF", "QtdeDiasAfast_LF", "CodCID_LF", "CRM_LF", "UFCRM_LF", "DataAltMot_LF", "DataAlt_LF", "UsrAlt_LF"})

        Try

            ' A missing snapshot, or one with Num_LF 0, is taken as a new absence and always
            ' counts as changed.
            If IsNothing(infoLicFuncAntesDaAlteracao) OrElse
           infoLicFuncAntesDaAlteracao.Num_LF = 0 Then Return True

            ' Loads the current record by the snapshot's key and compares it with the snapshot,
            ' skipping the listed properties; the comparer's result becomes the method's result.
            If ComparacaoObjetos.ComparaPropriedadesDosObjetosComListaAIgnorar(ConsultarLicFuncPorChave(infoLicFuncAntesDaAlteracao).GetInfoData,
                                                        infoLicFuncAntesDaAlteracao,
                                                        listaPropriedadesAIgnorar
                                                        ) Then Return True

            Return False

        Catch ex As Exception

            ' Rethrows the caught exception object to the caller.
            Throw ex

        End Try

    End Function


#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The class holds no resources that need releasing here, so Dispose only suppresses
        ' finalization.
        GC.SuppressFinalize(Me)
    End Sub

End Class
