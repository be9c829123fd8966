' Saves employee provento/desconto rows (ProvDescFuncInfo) and their history rows
' (HistoricoProvDescFuncInfo) for the GerProventoDesconto class, and builds a history object from
' a live row. CopiaProvDescFuncParaHistoricoProvDescFunc copies a row column by column and keeps
' null columns null. GravarProventoDescontoFuncionario turns blank inputs into nulls and checks
' the eSocial start date. It then runs the optional consistency check, alters or inserts the row,
' and passes the saved object to GravarHistoricoProvDescFuncionarioConfigGerais.
' GravarHistProvDescFuncionarioESocial applies the same null rules and upserts one history row by
' Num_PDFunc. Failure text is drawn from the class-level _inconsistenciasGeradas list.
Imports Talledex.UAU.Repositorio

Partial Public Class GerProventoDesconto

#Region "Métodos de gravação _ProvDescFunc"

    ''' <summary>
    ''' Copia os dados de um PV/DS para Historico PV/DS, desconsiderando alguns atributos.
    ''' </summary>
    ''' <param name="infoPDFunc">ProvDescFuncInfo a ser copiado.</param>
    ''' <returns>HistoricoProvDescFuncInfo preenchido</returns>

    Public Function CopiaProvDescFuncParaHistoricoProvDescFunc(infoPDFunc As ProvDescFuncInfo) As HistoricoProvDescFuncInfo
        ' Builds a new history object and fills it from the source, which is only read and never
        ' changed. A Nothing argument raises a null reference on the first property read, and the
        ' Catch passes that exception on to the caller.
        Try
            Dim infoHist As New HistoricoProvDescFuncInfo()
            With infoHist
                ' Columns from here down to DataCad are copied with no null test. UsrAlt_PDFunc,
                ' DataAlt_PDFunc and Num_PDFunc are never assigned anywhere in this method, so the
                ' returned object keeps its own initial values for them.
                .CodProvDesc_PDFunc = infoPDFunc.CodProvDesc_PDFunc
                .CodEmp_PDFunc = infoPDFunc.CodEmp_PDFunc
                .NumCapRH_PDFunc = infoPDFunc.NumCapRH_PDFunc
                .Descricao_PDFunc = infoPDFunc.Descricao_PDFunc
                .Tipo_PDFunc = infoPDFunc.Tipo_PDFunc
                .TipoCalculo_PDFunc = infoPDFunc.TipoCalculo_PDFunc
                .QtdeValor_PDFunc = infoPDFunc.QtdeValor_PDFunc
                .Porcentual_PDFunc = infoPDFunc.Porcentual_PDFunc
                .BaseCalculo_PDFunc = infoPDFunc.BaseCalculo_PDFunc
                .HoraExtraDSR_PDFunc = infoPDFunc.HoraExtraDSR_PDFunc
                .PorcDSR_PDFunc = infoPDFunc.PorcDSR_PDFunc
                .RAIS_PDFunc = infoPDFunc.RAIS_PDFunc
                .CategDirf_PDFunc = infoPDFunc.CategDirf_PDFunc
                .Rescisao_PDFunc = infoPDFunc.Rescisao_PDFunc
                .Irrf_PDFunc = infoPDFunc.Irrf_PDFunc
                .Inss_PDFunc = infoPDFunc.Inss_PDFunc
                .Fgts_PDFunc = infoPDFunc.Fgts_PDFunc
                .DecTerceiro_PDFunc = infoPDFunc.DecTerceiro_PDFunc
                .Ferias_PDFunc = infoPDFunc.Ferias_PDFunc
                .PensaoAl_PDFunc = infoPDFunc.PensaoAl_PDFunc
                .ContSindical_PDFunc = infoPDFunc.ContSindical_PDFunc
                .BaseAdtoQuinz_PDFunc = infoPDFunc.BaseAdtoQuinz_PDFunc
                .AtInat_PDFunc = infoPDFunc.AtInat_PDFunc
                .VerbaIrrf_PDFunc = infoPDFunc.VerbaIrrf_PDFunc
                .VerbaDec_PDFunc = infoPDFunc.VerbaDec_PDFunc
                .VerbaInss_PDFunc = infoPDFunc.VerbaInss_PDFunc
                .Fixo_PDFunc = infoPDFunc.Fixo_PDFunc
                .ValorLimite_PDFunc = infoPDFunc.ValorLimite_PDFunc
                .ValorExterno_PDFunc = infoPDFunc.ValorExterno_PDFunc
                .Instituto_PDFunc = infoPDFunc.Instituto_PDFunc
                ' Only the creation user and date are carried into the history object. The
                ' alteration pair is left untouched for whoever prepares the history row.
                .UsrCad_PDFunc = infoPDFunc.UsrCad_PDFunc
                .DataCad_PDFunc = infoPDFunc.DataCad_PDFunc
                ' Each nullable column from here on is tested before it is read. A null source
                ' column is marked null on the copy instead of being read through its typed
                ' property, so the copy matches the source's null state column by column.
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.Alocacao_PDFunc) Then
                    .SetColumnNull(.ColumnNames.Alocacao_PDFunc)
                Else
                    .Alocacao_PDFunc = infoPDFunc.Alocacao_PDFunc
                End If

                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.AlocacaoDiasTrabDesc_PDFunc) Then
                    .SetColumnNull(.ColumnNames.AlocacaoDiasTrabDesc_PDFunc)
                Else
                    .AlocacaoDiasTrabDesc_PDFunc = infoPDFunc.AlocacaoDiasTrabDesc_PDFunc
                End If

                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodEntidade_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodEntidade_PDFunc)
                Else
                    .CodEntidade_PDFunc = infoPDFunc.CodEntidade_PDFunc
                End If

                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.Cap_PDFunc) Then
                    .SetColumnNull(.ColumnNames.Cap_PDFunc)
                Else
                    .Cap_PDFunc = infoPDFunc.Cap_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.IncImp_PDFunc) Then
                    .SetColumnNull(.ColumnNames.IncImp_PDFunc)
                Else
                    .IncImp_PDFunc = infoPDFunc.IncImp_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.Retencao_PDFunc) Then
                    .SetColumnNull(.ColumnNames.Retencao_PDFunc)
                Else
                    .Retencao_PDFunc = infoPDFunc.Retencao_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodTv_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodTv_PDFunc)
                Else
                    .CodTv_PDFunc = infoPDFunc.CodTv_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodPesFav_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodPesFav_PDFunc)
                Else
                    .CodPesFav_PDFunc = infoPDFunc.CodPesFav_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.ChequeNominal_PDFunc) Then
                    .SetColumnNull(.ColumnNames.ChequeNominal_PDFunc)
                Else
                    .ChequeNominal_PDFunc = infoPDFunc.ChequeNominal_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.DiasTrab_PDFunc) Then
                    .SetColumnNull(.ColumnNames.DiasTrab_PDFunc)
                Else
                    .DiasTrab_PDFunc = infoPDFunc.DiasTrab_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodEventoRes_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodEventoRes_PDFunc)
                Else
                    .CodEventoRes_PDFunc = infoPDFunc.CodEventoRes_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodEventoPonto_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodEventoPonto_PDFunc)
                Else
                    .CodEventoPonto_PDFunc = infoPDFunc.CodEventoPonto_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.Anexos_PDFunc) Then
                    .SetColumnNull(.ColumnNames.Anexos_PDFunc)
                Else
                    .Anexos_PDFunc = infoPDFunc.Anexos_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.Salario_PDFunc) Then
                    .SetColumnNull(.ColumnNames.Salario_PDFunc)
                Else
                    .Salario_PDFunc = infoPDFunc.Salario_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.Natureza_PDFunc) Then
                    .SetColumnNull(.ColumnNames.Natureza_PDFunc)
                Else
                    .Natureza_PDFunc = infoPDFunc.Natureza_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.NumProcINSS_PDFunc) Then
                    .SetColumnNull(.ColumnNames.NumProcINSS_PDFunc)
                Else
                    .NumProcINSS_PDFunc = infoPDFunc.NumProcINSS_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.NumProcIRRF_PDFunc) Then
                    .SetColumnNull(.ColumnNames.NumProcIRRF_PDFunc)
                Else
                    .NumProcIRRF_PDFunc = infoPDFunc.NumProcIRRF_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.NumProcFGTS_PDFunc) Then
                    .SetColumnNull(.ColumnNames.NumProcFGTS_PDFunc)
                Else
                    .NumProcFGTS_PDFunc = infoPDFunc.NumProcFGTS_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.VerbaIrrfPlr_PDFunc) Then
                    .SetColumnNull(.ColumnNames.VerbaIrrfPlr_PDFunc)
                Else
                    .VerbaIrrfPlr_PDFunc = infoPDFunc.VerbaIrrfPlr_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.DiasHoras_PDFunc) Then
                    .SetColumnNull(.ColumnNames.DiasHoras_PDFunc)
                Else
                    .DiasHoras_PDFunc = infoPDFunc.DiasHoras_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodIncINSS_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodIncINSS_PDFunc)
                Else
                    .CodIncINSS_PDFunc = infoPDFunc.CodIncINSS_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodIncIRRF_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodIncIRRF_PDFunc)
                Else
                    .CodIncIRRF_PDFunc = infoPDFunc.CodIncIRRF_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CodIncFGTS_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CodIncFGTS_PDFunc)
                Else
                    .CodIncFGTS_PDFunc = infoPDFunc.CodIncFGTS_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.ExtensaoDecisao_PDFunc) Then
                    .SetColumnNull(.ColumnNames.ExtensaoDecisao_PDFunc)
                Else
                    .ExtensaoDecisao_PDFunc = infoPDFunc.ExtensaoDecisao_PDFunc
                End If
                ' The validity start and end dates follow the same null-preserving rule. A copy of
                ' a row with no InicioValidade therefore also has none.
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.InicioValidade_PDFunc) Then
                    .SetColumnNull(.ColumnNames.InicioValidade_PDFunc)
                Else
                    .InicioValidade_PDFunc = infoPDFunc.InicioValidade_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.TerminoValidade_PDFunc) Then
                    .SetColumnNull(.ColumnNames.TerminoValidade_PDFunc)
                Else
                    .TerminoValidade_PDFunc = infoPDFunc.TerminoValidade_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.DiasTrabDescFolha_PDFunc) Then
                    .SetColumnNull(.ColumnNames.DiasTrabDescFolha_PDFunc)
                Else
                    .DiasTrabDescFolha_PDFunc = infoPDFunc.DiasTrabDescFolha_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.DiasTrabDescAdiant_PDFunc) Then
                    .SetColumnNull(.ColumnNames.DiasTrabDescAdiant_PDFunc)
                Else
                    .DiasTrabDescAdiant_PDFunc = infoPDFunc.DiasTrabDescAdiant_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.DiasTrabDescRescisao_PDFunc) Then
                    .SetColumnNull(.ColumnNames.DiasTrabDescRescisao_PDFunc)
                Else
                    .DiasTrabDescRescisao_PDFunc = infoPDFunc.DiasTrabDescRescisao_PDFunc
                End If
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.CapEstorno_PDFunc) Then
                    .SetColumnNull(.ColumnNames.CapEstorno_PDFunc)
                Else
                    .CapEstorno_PDFunc = infoPDFunc.CapEstorno_PDFunc
                End If

                ' Observacao is the last column copied. A column added to both info classes needs
                ' its own assignment or null block here, or history rows will not carry it.
                If infoPDFunc.IsColumnNull(infoPDFunc.ColumnNames.Observacao_PDFunc) Then
                    .SetColumnNull(.ColumnNames.Observacao_PDFunc)
                Else
                    .Observacao_PDFunc = infoPDFunc.Observacao_PDFunc
                End If
            End With

            ' Nothing is written to the database here. The filled object is only returned.
            Return infoHist

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Grava/Altera um Provento e Desconto do Funcionário. Também possui validações do módulo RH.
    ''' </summary>
    ''' <param name="infoPDNova">Dados a serem gravados.</param>
    ''' <param name="usuarioLogado">Usuário logado.</param>
    ''' <param name="blnAlteraGrid">True/False para indicar se é uma alteração do grid.</param>
    ''' <param name="mesAbertoEmpresa">Indica o mês Aberto da empresa (Primeiro dia do mês).</param>
    ''' <returns>True, quando gravado com sucesso.</returns>
    Private Function GravarProventoDescontoFuncionario(infoPDNova As ProvDescFuncInfo, usuarioLogado As String, mesAbertoEmpresa As DateTime, Optional blnAlteraGrid As Boolean = False, Optional ByRef resultadoExtra As ResultadoExecucao = Nothing, Optional blnValidacoes As Boolean = True) As ResultadoExecucao

        ' Both objects start empty. On update, provDescOriginalInfo is replaced by the loaded row.
        ' provDescInfo is used only for its runtime type, as the target type of ConverterProvDesc.
        Dim provDescOriginalInfo As New ProvDescFuncInfo
        Dim provDescInfo As New ProvDescInfo
        Dim provDescFunc As New ProvDescFunc
        Dim resultado = New ResultadoExecucao
        Dim validaGeracaoHistorico As Boolean
        ' ValidaHistoricoTabelas provides the eSocial start-date check, and its outcome gates both
        ' the update and the insert branch below.
        Dim valida = New ValidaHistoricoTabelas
        resultado.Sucesso = False
        Dim blnValido As Boolean = False
        Try
            ' A Nothing argument is reported as a validation exception, not a null reference, and
            ' it leaves the method through the Catch.
            If infoPDNova Is Nothing Then
                Throw New ExceptionValidacaoUAU("O Objeto de proventos/desconto está nulo!")
            End If
            ' Empty strings, a zero CodPesFav or CodEntidade, and a DataAlt dated
            ' 01/01/1900 are all stored as database nulls. Later checks and the saved row then see
            ' one form of "no value". The history save repeats the same rules, and the two must be
            ' kept in step.
            If infoPDNova.CapEstorno_PDFunc Is Nothing OrElse infoPDNova.CapEstorno_PDFunc.ToString.Equals("") Then infoPDNova.SetColumnNull("CapEstorno_PDFunc")
            If infoPDNova.Cap_PDFunc Is Nothing OrElse infoPDNova.Cap_PDFunc.ToString.Equals("") Then infoPDNova.SetColumnNull("Cap_PDFunc")
            ' IsColumnNull is tested first, so the typed DataAlt property is read only when the
            ' column holds a value.
            If infoPDNova.IsColumnNull("DataAlt_PDFunc") Then
                infoPDNova.SetColumnNull("DataAlt_PDFunc")
            Else
                ' The date part is compared with 01/01/1900, ignoring the time of day.
                If infoPDNova.DataAlt_PDFunc.Date = New DateTime(1900, 1, 1) Then infoPDNova.SetColumnNull("DataAlt_PDFunc")
            End If
            ' CodPesFav is compared as text, so it is cleared only when its string form is exactly
            ' "0". A value of 0 is cleared; 10 is kept.
            If infoPDNova.IsColumnNull("CodPesFav_PDFunc") OrElse infoPDNova.CodPesFav_PDFunc.ToString.Equals("0") Then infoPDNova.SetColumnNull("CodPesFav_PDFunc")
            If infoPDNova.CodTv_PDFunc Is Nothing OrElse infoPDNova.CodTv_PDFunc.ToString.Equals("") Then infoPDNova.SetColumnNull("CodTv_PDFunc")
            If infoPDNova.ChequeNominal_PDFunc Is Nothing OrElse infoPDNova.ChequeNominal_PDFunc.ToString.Equals("") Then infoPDNova.SetColumnNull("ChequeNominal_PDFunc")
            If infoPDNova.UsrAlt_PDFunc Is Nothing OrElse infoPDNova.UsrAlt_PDFunc.ToString.Equals("") Then infoPDNova.SetColumnNull("UsrAlt_PDFunc")
            If infoPDNova.CodEventoRes_PDFunc Is Nothing OrElse infoPDNova.CodEventoRes_PDFunc.ToString.Equals("") Then infoPDNova.SetColumnNull("CodEventoRes_PDFunc")
            ' CodEntidade is compared with 0 as a number. OrElse short-circuits, so the property
            ' is not read when the column is already null.
            If infoPDNova.IsColumnNull("CodEntidade_PDFunc") OrElse infoPDNova.CodEntidade_PDFunc = 0 Then infoPDNova.SetColumnNull("CodEntidade_PDFunc")
            If infoPDNova.IsColumnNull("Alocacao_PDFunc") Then infoPDNova.SetColumnNull("Alocacao_PDFunc")
            If infoPDNova.IsColumnNull("AlocacaoDiasTrabDesc_PDFunc") Then infoPDNova.SetColumnNull("AlocacaoDiasTrabDesc_PDFunc")
            ' Normalization is done at this point. Success is provisional: the date check, the
            ' consistency check or the history save can still set it back to False.
            resultado.Sucesso = True

            ' Looks up the stored row by CodEmp, CodProvDesc and NumCapRH. RowCount below then
            ' picks between update and insert.
            provDescFunc.LoadByPrimaryKey(infoPDNova.CodEmp_PDFunc, infoPDNova.CodProvDesc_PDFunc, infoPDNova.NumCapRH_PDFunc)

            'Validação de data do início do eSocial
            valida.ValidacaoGeracaoHistorico(infoPDNova.CodEmp_PDFunc, infoPDNova.InicioValidade_PDFunc, validaGeracaoHistorico)

            ' When the start-date check fails, its message is recorded here. Both save branches
            ' below require validaGeracaoHistorico, so neither runs, and control falls through to
            ' the failure handling with nothing written.
            If validaGeracaoHistorico = False Then
                resultado.Sucesso = False
                If Not validaGeracaoHistorico Then
                    resultado.AddMensagem("A data inicial informada não pode ser menor que a data do inicio do eSocial.")
                Else
                    resultado.AddMensagem("Não foi possível gravar/alterar o registro selecionado. Verifique!")
                End If
            End If

            If provDescFunc.RowCount > 0 Then ' Registro em questão existe na tabela, deve ser efetuado um update
                If validaGeracaoHistorico Then

                    ' The stored row becomes the before-image, so the consistency check can
                    ' compare the old and new values of the same record.
                    provDescOriginalInfo = provDescFunc.GetInfoData()

                    blnValido = True

                    ' With blnValidacoes False the consistency check is skipped and the row is
                    ' saved directly. blnValido was set True just above for that case.
                    If blnValidacoes Then
                        ' Both the new and the stored values are converted to ProvDescInfo before
                        ' comparison. A False result skips both the table write and the history
                        ' save.
                        blnValido = ValidarConsistenciaProventoDesconto(ConverterProvDesc(infoPDNova, provDescInfo.GetType), _
                                                                          ConverterProvDesc(provDescOriginalInfo, provDescInfo.GetType))
                    End If

                    If blnValido Then
                        ' Grava Proventos e Descontos na tabela PDFunc
                        Using pdFunc As New ProvDescFunc
                            ' A separate ProvDescFunc instance performs the update, leaving the
                            ' lookup instance as it was. Using disposes it as soon as Alter
                            ' returns.
                            pdFunc.Alter(infoPDNova)
                        End Using

                        ' resultado is replaced by the history save's result, so overall success
                        ' now also depends on the history write. The table row has already been
                        ' altered before this call, so a history failure is reported with the new
                        ' values in place.
                        resultado = GravarHistoricoProvDescFuncionarioConfigGerais(infoPDNova, mesAbertoEmpresa, usuarioLogado)

                    Else
                        resultado.Sucesso = False
                    End If
                End If
            ElseIf validaGeracaoHistorico Then ' Registro não existe na tabela, deve ser efetuado um insert
                blnValido = True

                If blnValidacoes Then
                    ' On the insert path there is no stored row, so Nothing is passed as the
                    ' before-image.
                    blnValido = ValidarConsistenciaProventoDesconto(ConverterProvDesc(infoPDNova, provDescInfo.GetType), Nothing)
                End If

                If blnValido Then
                    ' The insert reuses the lookup instance, whose search found no row.
                    provDescFunc.Insert(infoPDNova)

                    ' As on the update path, the history save runs only after the insert and
                    ' decides the returned success.
                    resultado = GravarHistoricoProvDescFuncionarioConfigGerais(infoPDNova, mesAbertoEmpresa, usuarioLogado)

                Else
                    resultado.Sucesso = False
                End If
            End If

            ' Collected messages are added only when _inconsistenciasGeradas is set. Otherwise
            ' resultado is returned as it stands, carrying whatever messages the date check or the
            ' history save placed on it.
            If Not resultado.Sucesso Then
                If _inconsistenciasGeradas IsNot Nothing Then

                    ' For CodProvDesc 101 with Descricao "Adicional", the header reads "Rubrica
                    ' '101 - Adicional':". An empty line follows, then one line per inconsistency.
                    resultado.AddMensagem(String.Format("Rubrica '{0} - {1}':", infoPDNova.CodProvDesc_PDFunc, infoPDNova.Descricao_PDFunc))
                    resultado.AddMensagem("")

                    For Each inconsistencia In _inconsistenciasGeradas
                        resultado.AddMensagem(inconsistencia.Mensagem_IDT)
                    Next

                    ' When the caller passes resultadoExtra, this result's whole Mensagem text is
                    ' appended to it as one message. The caller's object then carries the same
                    ' failure text.
                    If Not IsNothing(resultadoExtra) Then
                        resultadoExtra.AddMensagem(resultado.Mensagem)
                    End If

                    ' The early return makes the failure explicit. Both exits give back the same
                    ' resultado object.
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            Return resultado
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace intact, so validation exceptions
            ' reach the caller unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upserts one history row keyed by Num_PDFunc after applying the main save's blank-to-null
    ''' rules. The argument is changed in place, so the caller's object keeps every null set here.
    ''' </summary>
    Private Function GravarHistProvDescFuncionarioESocial(historicoProvDescFunc As HistoricoProvDescFuncInfo) As ResultadoExecucao

        Dim provDescFunc As New HistoricoProvDescFunc
        Dim resultado = New ResultadoExecucao
        resultado.Sucesso = False

        Try
            ' As in the main save, a Nothing argument becomes a validation exception before any
            ' column is touched.
            If historicoProvDescFunc Is Nothing Then
                Throw New ExceptionValidacaoUAU("O objeto de histórico de proventos e desconto está nulo!")
            End If
            ' The rules match the main save's, but columns are addressed through ColumnNames here
            ' rather than string literals.
            If historicoProvDescFunc.CapEstorno_PDFunc Is Nothing OrElse historicoProvDescFunc.CapEstorno_PDFunc.ToString.Equals("") Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.CapEstorno_PDFunc)
            If historicoProvDescFunc.Cap_PDFunc Is Nothing OrElse historicoProvDescFunc.Cap_PDFunc.ToString.Equals("") Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.Cap_PDFunc)
            If historicoProvDescFunc.IsColumnNull("DataAlt_PDFunc") Then
                historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.DataAlt_PDFunc)
            Else
                ' As in the main save, the date part is compared with 01/01/1900, ignoring the
                ' time of day.
                If historicoProvDescFunc.DataAlt_PDFunc.Date = New DateTime(1900, 1, 1) Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.DataAlt_PDFunc)
            End If
            ' CodPesFav is cleared only when its text is exactly "0", the same rule the main save
            ' uses.
            If historicoProvDescFunc.IsColumnNull(historicoProvDescFunc.ColumnNames.CodPesFav_PDFunc) OrElse historicoProvDescFunc.CodPesFav_PDFunc.ToString.Equals("0") Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.CodPesFav_PDFunc)
            If historicoProvDescFunc.CodTv_PDFunc Is Nothing OrElse historicoProvDescFunc.CodTv_PDFunc.ToString.Equals("") Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.CodTv_PDFunc)
            If historicoProvDescFunc.ChequeNominal_PDFunc Is Nothing OrElse historicoProvDescFunc.ChequeNominal_PDFunc.ToString.Equals("") Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.ChequeNominal_PDFunc)
            If historicoProvDescFunc.UsrAlt_PDFunc Is Nothing OrElse historicoProvDescFunc.UsrAlt_PDFunc.ToString.Equals("") Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.UsrAlt_PDFunc)
            If historicoProvDescFunc.CodEventoRes_PDFunc Is Nothing OrElse historicoProvDescFunc.CodEventoRes_PDFunc.ToString.Equals("") Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.CodEventoRes_PDFunc)
            ' CodEntidade is tested for null before its numeric comparison with 0, so a null
            ' column is never read.
            If historicoProvDescFunc.IsColumnNull(historicoProvDescFunc.ColumnNames.CodEntidade_PDFunc) OrElse historicoProvDescFunc.CodEntidade_PDFunc = 0 Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.CodEntidade_PDFunc)
            If historicoProvDescFunc.IsColumnNull(historicoProvDescFunc.ColumnNames.Alocacao_PDFunc) Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.Alocacao_PDFunc)
            If historicoProvDescFunc.IsColumnNull(historicoProvDescFunc.ColumnNames.AlocacaoDiasTrabDesc_PDFunc) Then historicoProvDescFunc.SetColumnNull(historicoProvDescFunc.ColumnNames.AlocacaoDiasTrabDesc_PDFunc)

            ' Num_PDFunc is the only lookup key. CopiaProvDescFuncParaHistoricoProvDescFunc never
            ' assigns it, so a copied object reaches this lookup with that property's initial
            ' value unless it is set in between.
            provDescFunc.LoadByPrimaryKey(historicoProvDescFunc.Num_PDFunc)

            If provDescFunc.RowCount > 0 Then ' Registro de histórico existe na tabela, deve ser efetuado um update
                ' Alter and Insert return nothing here, so either branch marks success once its
                ' call returns without an exception.
                provDescFunc.Alter(historicoProvDescFunc)
                resultado.Sucesso = True
            Else ' Registro de histórico não existe na tabela, deve ser efetuado um insert
                provDescFunc.Insert(historicoProvDescFunc)
                resultado.Sucesso = True
            End If

            If Not resultado.Sucesso Then
                If _inconsistenciasGeradas IsNot Nothing Then

                    For Each inconsistencia In _inconsistenciasGeradas
                        resultado.AddMensagem(inconsistencia.Mensagem_IDT)
                    Next
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            ' Returns the result of whichever branch ran.
            Return resultado
        Catch ex As Exception
            ' Any exception from the lookup or the write passes on unchanged, with its stack
            ' trace.
            Throw
        End Try
    End Function

#End Region


End Class
