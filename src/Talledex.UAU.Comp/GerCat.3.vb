' Deletes CAT records and validates a CAT before it is saved, reporting every problem through one
' ResultadoExecucao. ExcluirCAT deletes only after ValidarExclusaoCAT confirms that no other CAT
' names this one as its CAT of origin. ValidarGravacaoCAT runs all field checks in a fixed order
' and keeps adding messages rather than stopping at the first failure. Along the way it reads the
' employee, the BEm contract agreement, the origin CAT and the origin's leave record.
' CampoValidado keeps the first field that failed. Option Strict Off is what lets the Object date
' sentinel be compared directly against the date fields.
Option Strict Off
Imports Talledex.UAU.DAL.SGBD
Imports Talledex.UAU.Comp.ExecucaoSistemica
Partial Public Class GerCat : Implements IDisposable

    ''' <summary>
    ''' Returns the validation result unchanged when deletion is refused, so callers read Sucesso
    ''' and the messages from the same object in both outcomes; exceptions from validation or from
    ''' the delete propagate to the caller.
    ''' </summary>
    Public Function ExcluirCAT(ByVal numCAT As Integer) As ResultadoExecucao
        Dim cmd As New Repositorio.CAT
        Dim resultado As New ResultadoExecucao

        Try
            ' Validation must come first: deleting a CAT that is still the origin of another CAT
            ' would leave that child pointing at a record that no longer exists.
            resultado = ValidarExclusaoCAT(numCAT)
            If resultado.Sucesso = False Then
                ExcluirCAT = resultado
                Exit Function
            End If

            ' Reached only when validation passed, so the delete uses the numCAT that was just
            ' checked.
            cmd.Delete(numCAT)

            ' On success this is the validation object with Sucesso True and no messages.
            ExcluirCAT = resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Refuses deletion when at least one CAT lists numCAT as its CAT of origin, looked up through
    ''' ConsultarCatPorNumCatOrigem.
    ''' </summary>
    Private Function ValidarExclusaoCAT(ByVal numCAT As Integer) As ResultadoExecucao
        Dim cmd As New Repositorio.CAT
        Dim CmdCap As New GerCapacitacao
        Dim resultado As New ResultadoExecucao

        Try
            ' Starts as success so that finding no child CAT needs no further assignment.
            resultado.Sucesso = True

            ' verificar se a CAT selecionada não possui vinculo (CAT de Origem) com alguma outra CAT filha(s)
            cmd = ConsultarCatPorNumCatOrigem(numCAT)

            ' Any child row blocks deletion. The message quotes the number and employee name read
            ' from the returned object, so only one child is named even when several exist.
            If cmd.RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("A CAT selecionada não pode ser excluída pois possui vinculo (CAT de Origem) com a CAT " & cmd.Num_cat & ", do funcionário(a) '" & CmdCap.RetornaNomeFuncionario(cmd.NumCapRH_cat) & "'. Verifique!")

            End If

            ' The result is returned rather than thrown, so ExcluirCAT can pass the message back
            ' without deleting.
            ValidarExclusaoCAT = resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks every rule even after one has failed, so a single call collects all messages for
    ''' display. infoCAT holds the CAT fields, DTODadosDoEnd supplies the CEP and infoLicFunc is
    ''' passed on to the certificate check at the end. Sucesso is True only if no check failed.
    ''' </summary>
    Public Function ValidarGravacaoCAT(infoCAT As Repositorio.CATInfo, DTODadosDoEnd As DTODadosDoEndereco, infoLicFunc As Repositorio.LicFuncInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim resultadoVal As New ResultadoExecucao
        Dim cmdCap As New Repositorio.CapacitacaoRH
        Dim cmdCapRh As New GerFuncionario
        Dim cmdCARH As New GerCapRhAcordoContratoTrabalho
        Dim cmdCmdLF As New GerLicFunc
        Dim infoCap As Repositorio.CapacitacaoRHInfo
        Dim cmd As New Repositorio.CAT
        Dim cmdLicFunc As New Repositorio.LicFunc
        Dim rows As New UAUADODB.RecordsetClass
        Dim CVData As New ConversaoDatas
        Dim cmdCalc As New GerCalculoFolha
        ' Sentinel for an unfilled date. The string reads as 1 January 1900 in either day-first or
        ' month-first order, so the late-bound comparisons below match it regardless of culture.
        Dim DataHabiltoCAT As Object = "01/01/1900"
        Dim CmdCap1 As New GerCapacitacao


        Try

            ' Every check below can only set Sucesso to False, never back to True.
            resultado.Sucesso = True

            With infoCAT
                If String.IsNullOrEmpty(.Tipo_cat) Then
                    resultado.AddMensagem("- O campo tipo de CAT deve ser selecionado!")
                    resultado.Sucesso = False
                    ' This guard repeats after each check: CampoValidado records only the first
                    ' failing field in check order, so the caller can focus that field.
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.Tipo_cat
                    End If
                ElseIf (.Tipo_cat = TipoCatReabertura.Codigo) Or (.Tipo_cat = TipoCatComunicacaoObito.Codigo) Then
                    If infoCAT.IsColumnNull(infoCAT.ColumnNames.NumCatOrigem_cat) Then
                        resultado.AddMensagem("- O campo CAT de origem deve ser selecionado quando o tipo de CAT for Reabertura/Óbito!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.NumCatOrigem_cat
                        End If
                    End If
                End If

                ' A zero code means nothing was picked in the corresponding list. The same
                ' convention applies to the next two checks and to parte atingida and agente
                ' causador.
                If .TipoAcidente_cat = 0 Then
                    resultado.AddMensagem("- O campo tipo de acidente de trabalho deve ser selecionado!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.TipoAcidente_cat
                    End If
                End If

                If .CatEmitida_cat = 0 Then
                    resultado.AddMensagem("- O campo iniciativa CAT deve ser selecionado!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.CatEmitida_cat
                    End If
                End If

                If .CodGerAcid_cat = 0 Then
                    resultado.AddMensagem("- O campo situação geradora deve ser selecionado!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.CodGerAcid_cat
                    End If
                End If

                ' The sentinel case is tested before IsDate, so an empty date gets the "must be
                ' filled" message, not the "invalid" one.
                If .DataAcidente_Cat = DataHabiltoCAT Then
                    resultado.AddMensagem("- O campo data do acidente deve ser preenchido!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.DataAcidente_Cat
                    End If
                ElseIf Not IsDate(.DataAcidente_Cat) Then
                    resultado.AddMensagem("- A data do acidente informada é inválida.")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.DataAcidente_Cat
                    End If
                Else
                    ' The future-date failure does not stop the admission and agreement checks
                    ' below, so one bad date can add several messages.
                    If .DataAcidente_Cat > Date.Now Then
                        resultado.AddMensagem("- A data do acidente não pode ser maior que a data de hoje!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.DataAcidente_Cat
                        End If
                    End If

                    ' The admission check is skipped when no employee row is found for
                    ' NumCapRH_cat.
                    cmdCap = cmdCapRh.ConsultarFuncionarioPorChave(.NumCapRH_cat)

                    If cmdCap.RowCount > 0 Then
                        ' For example, an admission on 10/03/2020 and an accident on 05/03/2020
                        ' fail here, and the admission date is shown in short-date format.
                        If .DataAcidente_Cat < cmdCap.DtAdimissao_CapRH Then
                            resultado.AddMensagem("A data do acidente não pode ser menor que a data (" & Format(cmdCap.DtAdimissao_CapRH, "Short Date") & "), que é a data de admissão do funcionário!")
                            resultado.Sucesso = False
                            If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                resultado.CampoValidado = infoCAT.ColumnNames.DataAcidente_Cat
                            End If
                        End If

                    End If

                    ' Rejects an accident date that falls within an active BEm contract agreement
                    ' for the employee.
                    If cmdCARH.ExisteAcordoContratoTrabalho(.NumCapRH_cat, CDate(.DataAcidente_Cat), Date.MinValue, False, "", False) Then
                        resultado.AddMensagem("- A data do acidente da CAT está no período de vigência do acordo de contrato de trabalho referente ao acordo BEm!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.DataAcidente_Cat
                        End If
                    End If

                End If

                ' The reference date gets the same sentinel test as the accident date, but no
                ' IsDate or future-date check.
                If .DataReferencia_cat = DataHabiltoCAT Then
                    resultado.AddMensagem("- A data de referência da CAT deve ser informada!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.DataReferencia_cat
                    End If
                ' The remaining reference-date rules apply only to reopening CATs, and only when
                ' the reference date was filled.
                ElseIf .Tipo_cat = TipoCatReabertura.Codigo Then
                    If .DataReferencia_cat < .DataAcidente_Cat Then
                        resultado.AddMensagem("- Para a CAT do tipo " & DescricaoTipoCAT(.Tipo_cat, True) & " a data de referência deve ser maior ou igual a data do acidente!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.DataReferencia_cat
                        End If
                    End If

                    If Not infoCAT.IsColumnNull(infoCAT.ColumnNames.NumCatOrigem_cat) Then
                        ' The origin CAT is loaded by key so that its own reference date can act
                        ' as a lower bound.
                        cmd = ConsultarCATPorChave(.NumCatOrigem_cat)

                        If .DataReferencia_cat < cmd.DataReferencia_cat Then
                            resultado.AddMensagem("- A CAT não pode ter data de referência menor que a data de referência da CAT de origem!")
                            resultado.Sucesso = False
                            If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                resultado.CampoValidado = infoCAT.ColumnNames.DataReferencia_cat
                            End If
                        End If

                        ' The leave record is looked up by the origin CAT's number. When one
                        ' exists, the reopening may not begin before that leave's return date,
                        ' DataRet_LF.
                        cmdLicFunc = cmdCmdLF.ConsultarLicFuncPorCAT(cmd.Num_cat)
                        If cmdLicFunc.RowCount > 0 Then
                            If .DataReferencia_cat < cmdLicFunc.DataRet_LF Then
                                resultado.AddMensagem("- Para a CAT do tipo " & DescricaoTipoCAT(.Tipo_cat, True) & " a data de referência não pode ser menor que a data de término do afastamento da CAT de origem!")
                                resultado.Sucesso = False
                                If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                    resultado.CampoValidado = infoCAT.ColumnNames.DataReferencia_cat
                                End If
                            End If
                        End If
                    End If
                End If

                'Validar o preenchimento da hora do acidente 
                If Not IsDate(Format(CInt(CVData.CVTemp(.HoraAcidente_cat, 1, 1)), "00:00")) Or .HoraAcidente_cat = IndicadorHoraObrigatoriaNaoInformada Then
                    ' Reached when the converted hour, as an integer formatted with the mask
                    ' 00:00, is not a valid time, or when it equals the "required but not
                    ' informed" indicator. For example, 1430 becomes 14:30 and passes, while 2575
                    ' becomes 25:75 and fails.
                    resultado.AddMensagem("- A hora do acidente digitada é inválida!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.HoraAcidente_cat
                    End If
                End If

                ' The same format test is applied to hours worked before the accident. Because
                ' this is an ElseIf chain, an invalid value suppresses the type-specific messages
                ' that follow.
                If Not IsDate(Format(CInt(CVData.CVTemp(.HoraTrabAntes_cat, 1, 1)), "00:00")) Then
                    resultado.AddMensagem("- O campo horas trabalhadas antes do acidente preenchido com valor inválido!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.HoraTrabAntes_cat
                    End If

                ' For a typical accident, the hours worked before it are always required.
                ElseIf .TipoAcidente_cat = TipoAcidenteTipico.Codigo AndAlso .HoraTrabAntes_cat = IndicadorHoraObrigatoriaNaoInformada Then
                    resultado.AddMensagem("- O campo horas trabalhadas antes do acidente deve ser preenchido!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.HoraTrabAntes_cat
                    End If
                ' For a commuting accident, the hours are required only when the accident date is
                ' on or after DataInicialValidacaoHorasTrabalhadasAntesAcidente. Earlier accidents
                ' may leave the field as not informed.
                ElseIf .TipoAcidente_cat = TipoAcidenteTrajeto.Codigo AndAlso .DataAcidente_Cat >= DataInicialValidacaoHorasTrabalhadasAntesAcidente AndAlso .HoraTrabAntes_cat = IndicadorHoraObrigatoriaNaoInformada Then
                    resultado.AddMensagem("- O campo horas trabalhadas antes do acidente deve ser preenchido!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.HoraTrabAntes_cat
                    End If
                ' For an occupational disease, any positive value is rejected, since the field
                ' does not apply to that accident type.
                ElseIf .TipoAcidente_cat = TipoAcidenteDoenca.Codigo AndAlso .HoraTrabAntes_cat > 0 Then
                    resultado.AddMensagem($"- O campo horas trabalhadas antes do acidente não deve ser preenchido para o tipo de acidente '{TipoAcidenteDoenca.Descricao}'!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.HoraTrabAntes_cat
                    End If
                End If


                ' Zero means the affected body part was not selected.
                If .CodParteAtingida_Cat = 0 Then
                    resultado.AddMensagem("- O campo parte atingida deve ser selecionado!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.CodParteAtingida_Cat
                    End If
                End If

                If .CodAgenteCausador_Cat = 0 Then
                    resultado.AddMensagem("- O campo agente causador deve ser selecionado!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.CodAgenteCausador_Cat
                    End If
                End If

                ' The death-date rules run only when the death indicator is set, so a CAT without
                ' death ignores DataObito_cat entirely.
                If .IndObito_cat = True Then
                    If infoCAT.IsColumnNull(infoCAT.ColumnNames.DataObito_cat) Then
                        resultado.AddMensagem("- O campo data do óbito deve ser preenchido!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.DataObito_cat
                        End If
                    ElseIf Not IsDate(.DataObito_cat) Then
                        resultado.AddMensagem("- A data do óbito informada é inválida!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.DataObito_cat
                        End If
                    Else
                        If .DataObito_cat > Date.Now Then
                            resultado.AddMensagem("- A data do óbito não pode ser maior que a data de hoje!")
                            resultado.Sucesso = False
                            If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                resultado.CampoValidado = infoCAT.ColumnNames.DataObito_cat
                            End If
                        End If

                        ' For example, an accident on 12/05/2023 with a death on 10/05/2023 fails,
                        ' and the error is attached to the death date rather than the accident
                        ' date.
                        If .DataAcidente_Cat > .DataObito_cat Then
                            resultado.AddMensagem("- A data do acidente não pode ser maior que a data do óbito!")
                            resultado.Sucesso = False
                            If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                resultado.CampoValidado = infoCAT.ColumnNames.DataObito_cat
                            End If
                        End If

                        ' For a death communication with an origin CAT, the death cannot precede
                        ' the origin's reference date. The origin is loaded again here
                        ' independently of the reopening branch above.
                        If .Tipo_cat = TipoCatComunicacaoObito.Codigo Then
                            If Not infoCAT.IsColumnNull(infoCAT.ColumnNames.NumCatOrigem_cat) Then
                                cmd = ConsultarCATPorChave(.NumCatOrigem_cat)

                                If .DataObito_cat < cmd.DataReferencia_cat Then
                                    resultado.AddMensagem("- A data de óbito não pode ser menor que a data de referência da CAT de origem!")
                                    resultado.Sucesso = False
                                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                        resultado.CampoValidado = infoCAT.ColumnNames.DataObito_cat
                                    End If
                                End If
                            End If

                        End If

                    End If
                End If

                ' The place type is converted with CInt before testing for zero.
                If CInt(.TipoLocalAcid_cat) = 0 Then
                    resultado.AddMensagem("- O campo tipo do local do acidente deve ser selecionado!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.TipoLocalAcid_cat
                    End If
                End If

                'Se o tipo do local do acidente for estabelecimento do empregador no brasil ou estabelecimento de empresa prestadora de mao de obre no Brasil, entao o campo local_acid deve estar preenchido, caso contrário, o local não foi preenchido corretamente. Fazer a validação no momento da gravação
                If RegraTipoLocalEstabelecimentoBrasilOuTerceiros(.TipoLocalAcid_cat) Then

                    ' Either the company or the construction site is enough. The error is raised
                    ' only when both columns are null.
                    If infoCAT.IsColumnNull(infoCAT.ColumnNames.EmpLocAcid_cat) And infoCAT.IsColumnNull(infoCAT.ColumnNames.ObraLocAcid_Cat) Then
                        resultado.AddMensagem("- O campo local do acidente deve ser selecionado!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.EmpLocAcid_cat
                        End If
                    ElseIf Not .IsColumnNull(infoCAT.ColumnNames.DataReferencia_cat) Then
                        'Realizar validações de local X empresa X tomador
                        resultadoVal = ValidarLocalAcidenteNoTempo(.NumCapRH_cat, .DataReferencia_cat, .TipoLocalAcid_cat, .EmpLocAcid_cat, .ObraLocAcid_Cat)

                        ' Messages from the location-in-time check are merged into this result,
                        ' and the company column becomes the field to focus when none was set
                        ' earlier. That check runs only when the reference date column is not
                        ' null.
                        If resultadoVal.Sucesso = False Then
                            resultado.AddResultado(resultadoVal, True)
                            If String.IsNullOrEmpty(resultado.CampoValidado) Then
                                resultado.CampoValidado = infoCAT.ColumnNames.EmpLocAcid_cat
                            End If
                        End If
                    End If
                End If

                If String.IsNullOrEmpty(.DscLograd_cat) Then
                    resultado.AddMensagem("- O campo logradouro deve ser preenchido!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.DscLograd_cat
                    End If

                End If

                ' The CEP comes from the separate address object, not the CAT, so this failure
                ' never sets CampoValidado. Rural-area locations also require it.
                If (RegraTipoLocalEstabelecimentoBrasilOuTerceiros(.TipoLocalAcid_cat) Or CInt(.TipoLocalAcid_cat) = TipoLocalAreaRural.Codigo) And String.IsNullOrEmpty(DTODadosDoEnd.CEP) Then
                    resultado.AddMensagem("- Preenchimento obrigatório do CEP para o tipo de local:  " & DescricaoTipoLocalAcidente(.TipoLocalAcid_cat, True))
                    resultado.Sucesso = False
                End If

                ' A null street number for a Brazilian or third-party location is taken to mean
                ' the address was typed rather than picked through the CEP lookup.
                If RegraTipoLocalEstabelecimentoBrasilOuTerceiros(.TipoLocalAcid_cat) And infoCAT.IsColumnNull(infoCAT.ColumnNames.NumLogrLocalAcid_cat) Then
                    resultado.AddMensagem("- O endereço do local do acidente foi digitado, para inserir a CAT deverá selecionar o endereço clicando no botão ''CEP'' ao lado do campo CEP!")
                    resultado.Sucesso = False
                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = infoCAT.ColumnNames.NumLogrLocalAcid_cat
                    End If
                End If

                If .TipoLocalAcid_cat = TipoLocalEstabelecimentoEmpExterior.Codigo Then
                    ' VB string equality treats Nothing as equal to "", so a missing country or
                    ' postal code fails here just like an empty one.
                    If .CodPais_Cat = "" Then
                        resultado.AddMensagem("- O campo país deve ser selecionado!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.CodPais_Cat
                        End If
                    End If

                    If .CodPostal_cat = "" Then
                        resultado.AddMensagem("- O campo código postal deve ser preenchido!")
                        resultado.Sucesso = False
                        If String.IsNullOrEmpty(resultado.CampoValidado) Then
                            resultado.CampoValidado = infoCAT.ColumnNames.CodPostal_cat
                        End If
                    End If
                End If

                ' When every check so far passed, any leftover text is cleared before the
                ' certificate check appends its own messages.
                If resultado.Sucesso Then
                    resultado.LimparMensagem()
                End If

                ' The medical certificate data is validated even when earlier checks failed, so
                ' its messages are added to the list. Its field wins CampoValidado only if nothing
                ' failed before it.
                resultadoVal = ValidaDadosAtestadoCAT(infoCAT, infoLicFunc)

                If resultadoVal.Sucesso = False Then
                    resultado.Sucesso = False

                    If String.IsNullOrEmpty(resultado.CampoValidado) Then
                        resultado.CampoValidado = resultadoVal.CampoValidado
                    End If

                    resultado.AddMensagem(resultadoVal.Mensagem)
                End If

            End With

            ' Returned with all accumulated messages. Exceptions from the database lookups or from
            ' CInt on an unconvertible hour go to the catch block and are rethrown.
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
