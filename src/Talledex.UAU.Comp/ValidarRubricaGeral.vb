''' <summary>
''' Runs the general checks that apply to any rubric record (ProvDescInfo) and merges them into one
''' ResultadoExecucao. ExecutarValidacao first asks GerProventoDesconto whether the rubric is a
''' fixed informative system event; if so it returns success without checking anything. Otherwise it
''' starts from the informative-rubric checks and adds the messages of the retention/type, banco de
''' horas, plano de saúde, INSS and IRRF checks. Each helper builds its own result and only its
''' Mensagem is carried over, so the final Sucesso depends only on the merged message count. The
''' constructor fills the per-rubric INSS incidence exception table and creates the shared
''' _gerProvDesc.
''' </summary>
Public Class ValidarRubricaGeral
    Implements IValidacaoProvDesc

    ''' <summary>
    ''' Used only to turn an incidence reference code into its readable description for the FGTS and
    ''' INSS error messages.
    ''' </summary>
    Private gerenciadorCodigoReferencia As New GerCodigoReferencia()
    ''' <summary>
    ''' Supplies the reference-table codes (RubricaIncidenciaFGTS, RubricaIncidenciaINSS) passed
    ''' together with gerenciadorCodigoReferencia.
    ''' </summary>
    Private EnCodigoReferencia As New EnumCodigoReferencia()
    Public Sub New()
        ' Auto-property initializers run before the constructor body, so _CodIncidenciaINSS
        ' already holds {51} when this table is built. The table then replaces the empty
        ' dictionary from the initializer.
        _validaIncidenciaINSSESocial = CarregarIncindenciasQuePermitemManutencaoDaRubrica()
        ' Every helper reads _gerProvDesc, so ExecutarValidacao relies on this assignment having
        ' happened.
        _gerProvDesc = New GerProventoDesconto()
    End Sub

    ''' <summary>
    ''' Maps a rubric code to the INSS incidence codes that this rubric alone may use. A rubric
    ''' listed here skips the general informative INSS incidence rule.
    ''' </summary>
    Private Property _validaIncidenciaINSSESocial As New Dictionary(Of Integer, List(Of Integer))

    ''' <summary>
    ''' The error message for an excepted rubric quotes only First() of this list, so adding codes
    ''' would not change the code the message shows.
    ''' </summary>
    Private Property _CodIncidenciaINSS As New List(Of Integer) From {51}

    ''' <summary>
    ''' The table stores a reference to _CodIncidenciaINSS itself, not a copy, so rubric 3018
    ''' accepts exactly the codes in that list.
    ''' </summary>
    Private Function CarregarIncindenciasQuePermitemManutencaoDaRubrica() As Dictionary(Of Integer, List(Of Integer))
        Return New Dictionary(Of Integer, List(Of Integer)) From {
            {3018, _CodIncidenciaINSS}
        }
    End Function

    Private _gerProvDesc As GerProventoDesconto

    Public Function ExecutarValidacao(info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao
        Dim resultado As New ResultadoExecucao With
        {
            .Sucesso = True
        }
        Try
            ' Fixed informative system events are exempt from every rule: the initial successful
            ' result is returned untouched.
            If _gerProvDesc.SeEventoFixoEInformativoSistema(info.CodProvDesc_PD, 0, 0) Then
                Return resultado
            End If
            ' Replaces the initial result. For non-informative types this is an empty result, and
            ' the remaining helpers append to it.
            resultado = ValidarRubricaInformativa(info)
            ' Only the Mensagem of each helper is kept; their own Sucesso flags are discarded.
            resultado.AddMensagem(ValidarPreenchimentoRetencaoTipoRubrica(info).Mensagem)
            resultado.AddMensagem(ValidacaoDeBancoDeHoras(info).Mensagem)
            resultado.AddMensagem(ValidacaoPlanoDeSaude(info).Mensagem)
            resultado.AddMensagem(ValidarINSSObrigatorio(info).Mensagem)
            resultado.AddMensagem(ValidarIRRFObrigatorio(info).Mensagem)
            ' Success is decided here from the total message count, not from the flag returned by
            ' ValidarRubricaInformativa.
            resultado.Sucesso = resultado.QuantidadeMensagens = 0
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ValidarINSSObrigatorio(info As Repositorio.ProvDescInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao With
            {
                .Sucesso = True
            }
        Try
            ' The rubric code goes through CInt and back to String so it is compared in the same
            ' integer text form as the codes listed for automatic INSS events.
            If _gerProvDesc.ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.INSS_Automatico, False).Contains(CType(CInt(info.CodProvDesc_PD), String)) Then
                ' For this flag, the value 1 is the case that raises the "must be marked" message.
                If info.VerbaInss_PD = 1 Then
                    resultado.AddMensagem(String.Format("O parâmetro 'Tipo da rubrica' INSS para a rubrica {0} sempre deve estar marcado.", info.CodProvDesc_PD))
                End If
                ' Automatic INSS rubrics must also generate a payment process, except for the
                ' vacation INSS codes that ValidarRetencaoObrigatoria exempts.
                resultado.AddMensagem(ValidarRetencaoObrigatoria(info).Mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return resultado
    End Function

    Private Function ValidarIRRFObrigatorio(info As Repositorio.ProvDescInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao With
            {
                .Sucesso = True
            }
        Try
            ' Same pattern as the INSS check, using the automatic IRRF event list and
            ' VerbaIrrf_PD.
            If _gerProvDesc.ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.IRRF_Automatico, False).Contains(CType(CInt(info.CodProvDesc_PD), String)) Then
                If info.VerbaIrrf_PD = 1 Then
                    resultado.AddMensagem(String.Format("O parâmetro 'Tipo da rubrica' IRRF para a rubrica {0} sempre deve estar marcado.", info.CodProvDesc_PD))
                End If
                ' A rubric in both automatic lists would reach the retention check twice, once
                ' from each caller.
                resultado.AddMensagem(ValidarRetencaoObrigatoria(info).Mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return resultado
    End Function


    ''' <summary>
    ''' Called only for automatic INSS/IRRF rubrics. It requires Retencao_PD to be True unless the
    ''' code is InssFerias or DiferencaINSSFerias.
    ''' </summary>
    Private Function ValidarRetencaoObrigatoria(info As Repositorio.ProvDescInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao With
            {
                .Sucesso = True
            }
        Dim proventoDesconto As New EnProventoDesconto()
        ' The two early returns exempt the vacation INSS codes before Retencao_PD is read.
        If info.CodProvDesc_PD = proventoDesconto.InssFerias.Codigo Then
            Return resultado
        End If
        If info.CodProvDesc_PD = proventoDesconto.DiferencaINSSFerias.Codigo Then
            Return resultado
        End If
        If info.Retencao_PD = False Then
            resultado.AddMensagem(String.Format("O parâmetro 'Gerar processo de pagamento' para a rubrica {0} deverá estar marcado.", info.CodProvDesc_PD))
        End If
        Return resultado
    End Function

    Private Function ValidacaoPlanoDeSaude(info As Repositorio.ProvDescInfo) As ResultadoExecucao
        Dim mensagen As String = String.Empty
        Dim resultadoExec As New ResultadoExecucao()
        Dim BRepPlanoSaudeProvDesc As New GerPlanoSaudeProvDesc()
        Dim PlanoSaudeProvDesc As New Repositorio.PlanoSaudeProvDesc()
        Try
            ' The rubric counts as used by a health plan only when this lookup returns at least
            ' one row.
            PlanoSaudeProvDesc = BRepPlanoSaudeProvDesc.ConsultarPlanoSaudePorProvDesc(info.CodProvDesc_PD)
            If PlanoSaudeProvDesc.RowCount > 0 Then
                ' Type 5 is checked with the InfoAssistenciaMedica coherence rule and every other
                ' type with DescontoAssistenciaMedica. An empty string from ValidarUtilizacao
                ' means the rubric is coherent and adds nothing.
                Select Case PlanoSaudeProvDesc.Tipo_PlsPd
                    Case 5 'Mensalidade da Empresa
                        mensagen = New ValidadorCoerenciaNaturezaRubrica(info.Natureza_PD, info.QtdeValor_PD, info.Tipo_PD,
                                                                        ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.InfoAssistenciaMedica,
                                                                        info.Descricao_PD).ValidarUtilizacao
                        If Not String.IsNullOrEmpty(mensagen) Then
                            ' The context line is joined to the validator's text with CRLF, so
                            ' both show as one message on two lines.
                            mensagen = "A rubrica está no plano de saúde como 'Mensalidade da empresa'." & vbCrLf & mensagen
                            resultadoExec.AddMensagem(mensagen)
                        End If
                    Case Else
                        mensagen = New ValidadorCoerenciaNaturezaRubrica(info.Natureza_PD, info.QtdeValor_PD, info.Tipo_PD,
                                                                        ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.DescontoAssistenciaMedica,
                                                                        info.Descricao_PD).ValidarUtilizacao
                        If Not String.IsNullOrEmpty(mensagen) Then
                            mensagen = "A rubrica está sendo utilizado no plano de saúde." & vbCrLf & mensagen
                            resultadoExec.AddMensagem(mensagen)
                        End If
                End Select
            End If
            Return resultadoExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ValidacaoDeBancoDeHoras(info As Repositorio.ProvDescInfo) As ResultadoExecucao
        Dim BancoHoras As New Repositorio.BancoHoras
        Dim BRepBancoHoras As New GerBancoHoras()
        Dim resultado As New ResultadoExecucao()
        Try
            With info
                ' Finds the banco de horas setup that refers to this rubric. Without one, nothing
                ' is checked.
                BancoHoras = BRepBancoHoras.ConsultarBancoHorasPorProvDesc(.CodProvDesc_PD)
                If BancoHoras.RowCount > 0 Then
                    ' Debit and balance rubrics form the informative group. Because of the ElseIf
                    ' below, a code that is also the payment or discount rubric is only checked as
                    ' informative.
                    If .CodProvDesc_PD = BancoHoras.ProvDescDebitoInfo_bch OrElse
                        .CodProvDesc_PD = BancoHoras.ProvDescSaldoInfo_bch Then
                        ' Tipo_PD is searched as a substring of the comma-joined provento,
                        ' desconto and informative-deductible types, so any of those types
                        ' triggers the message.
                        If String.Format("{0},{1}, {2}", _gerProvDesc.RubricaProvento, _gerProvDesc.RubricaDesconto, _gerProvDesc.RubricaInformativaDedutora).Contains(.Tipo_PD) Then
                            resultado.AddMensagem(String.Format("A rubrica está sendo utilizado no banco de horas. O parâmetro 'Tipo' não pode ser diferente de {0} - {1}.", _gerProvDesc.RubricaInformativa, _gerProvDesc.TiposDeRubricas().RetornaValorPorChave(_gerProvDesc.RubricaInformativa)))
                        End If
                        If .CodProvDesc_PD.Equals(BancoHoras.ProvDescSaldoInfo_bch) Then
                            ' The balance rubric must pass the InfoHorasExtra nature rule, and the
                            ' debit rubric below must pass InfoHorasCompensadas. The validator's
                            ' text is added directly.
                            resultado.AddMensagem(New ValidadorCoerenciaNaturezaRubrica(.Natureza_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.InfoHorasExtra).ValidarUtilizacaoBancoHoras())
                        End If
                        If .CodProvDesc_PD.Equals(BancoHoras.ProvDescDebitoInfo_bch) Then
                            resultado.AddMensagem(New ValidadorCoerenciaNaturezaRubrica(.Natureza_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.InfoHorasCompensadas).ValidarUtilizacaoBancoHoras())
                        End If
                        ' Informative banco de horas rubrics may not be calculated by quantity,
                        ' while the payment and discount rubrics below may not be calculated by
                        ' value.
                        If .QtdeValor_PD = _gerProvDesc.TipoCalculoRubricaQuantidade Then
                            resultado.AddMensagem("A rubrica está sendo utilizado no banco de horas. O parâmetro 'Definição do valor: tipo cálculo' não pode ser definido como quantidade.")
                        End If
                    ElseIf .CodProvDesc_PD = BancoHoras.ProvDescDesconto_bch OrElse
                        .CodProvDesc_PD = BancoHoras.ProvDescPagto_bch Then
                        If .CodProvDesc_PD.Equals(BancoHoras.ProvDescPagto_bch) Then
                            ' The payment rubric must pass the PagamentoHorasExtras nature rule
                            ' and be of the provento type.
                            resultado.AddMensagem(New ValidadorCoerenciaNaturezaRubrica(.Natureza_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.PagamentoHorasExtras).ValidarUtilizacaoBancoHoras())
                            If .Tipo_PD <> _gerProvDesc.RubricaProvento Then
                                resultado.AddMensagem(String.Format("A rubrica está sendo utilizado no banco de horas. O parâmetro 'Tipo' não pode ser diferente de {0}.", _gerProvDesc.RubricaProvento))
                            End If
                        End If
                        If .CodProvDesc_PD.Equals(BancoHoras.ProvDescDesconto_bch) Then
                            ' The discount rubric must pass the FaltasAtrasos nature rule and be
                            ' of the desconto type.
                            resultado.AddMensagem(New ValidadorCoerenciaNaturezaRubrica(.Natureza_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.FaltasAtrasos).ValidarUtilizacaoBancoHoras())
                            If .Tipo_PD <> _gerProvDesc.RubricaDesconto Then
                                resultado.AddMensagem(String.Format("A rubrica está sendo utilizado no banco de horas. O parâmetro 'Tipo' não pode ser diferente de {0}.", _gerProvDesc.RubricaDesconto))
                            End If
                        End If
                        If .QtdeValor_PD = _gerProvDesc.TipoCalculoRubricaValor Then
                            resultado.AddMensagem("A rubrica está sendo utilizado no banco de horas. O parâmetro 'Definição do valor: Tipo cálculo' não pode ser definido como valor.")
                        End If
                    End If
                End If
            End With
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ValidarRubricaInformativa(info As Repositorio.ProvDescInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            With info
                ' Non-informative types leave at once with an empty result. Tipo_PD is matched as
                ' a substring of the joined informative and informative-deductible types.
                If Not String.Format("{0},{1}", _gerProvDesc.RubricaInformativa, _gerProvDesc.RubricaInformativaDedutora).Contains(.Tipo_PD) Then
                    Return resultado
                End If
                ' Below, most integer flags raise their "não pode estar marcado" message when they
                ' equal 0. BaseCalculo_PD, Salario_PD and CategDirf_PD instead raise it when
                ' greater than 0.
                If .BaseCalculo_PD > 0 Then
                    resultado.AddMensagem("O parâmetro 'Base p/ evento' para rubricas informativas não poderá estar marcado.")
                End If
                If .DiasTrab_PD Then
                    resultado.AddMensagem("O parâmetro 'Proporcional aos dias trabalhados' para rubricas informativas não pode estar marcado.")
                End If
                ' Character fields must hold "N". Any other value, including a missing one, gets a
                ' message.
                If .HoraExtraDSR_PD <> "N" Then
                    resultado.AddMensagem("O parâmetro 'Base DSR' para rubricas informativas não pode ser diferente de N - Não é base do DSR.")
                End If
                If .ValorExterno_PD > 0.0 Then
                    resultado.AddMensagem("O parâmetro 'Base externo' para rubricas informativas não pode ser maior que 0(zero).")
                End If
                If .ValorLimite_PD > 0.0 Then
                    resultado.AddMensagem("O parâmetro 'Base máximo' para rubricas informativas não pode ser maior que 0(zero).")
                End If
                If .Inss_PD <> "N" Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: INSS' para rubricas informativas não pode ser diferente de N - Não incide.")
                End If
                If .Irrf_PD <> "N" Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: IRRF' para rubricas informativas não pode ser diferente de N - Não incide.")
                End If
                If .Fgts_PD <> "N" Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: FGTS' para rubricas informativas não pode ser diferente de N - Não incide.")
                End If
                If .VerbaIrrf_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Tipo de rubrica: IRRF' para rubricas informativas não pode estar marcado.")
                End If
                If .VerbaInss_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Tipo de rubrica: INSS' para rubricas informativas não pode estar marcado.")
                End If
                If .VerbaDec_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Tipo de rubrica: 13º Salário' para rubricas informativas não pode estar marcado.")
                End If
                If .VerbaIrrfPlr_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Tipo de rubrica: IRRF PLR' para rubricas informativas não pode estar marcado.")
                End If
                If .Salario_PD > 0 Then
                    resultado.AddMensagem("O parâmetro 'Tipo de rubrica: Salário' para rubricas informativas não pode estar marcado.")
                End If
                If .DecTerceiro_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: 13º Salário' para rubricas informativas não pode estar marcado.")
                End If
                If .Ferias_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: Férias' para rubricas informativas não pode estar marcado.")
                End If
                If .PensaoAl_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: Pensão alimentícia' para rubricas informativas não pode estar marcado.")
                End If
                If .ContSindical_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: Contribuição do sindicato' para rubricas informativas não pode estar marcado.")
                End If
                If .BaseAdtoQuinz_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: Adiantamento' para rubricas informativas não pode estar marcado.")
                End If
                If .Rescisao_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas: Rescisão' para rubricas informativas não pode estar marcado.")
                End If
                If .RAIS_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Informações de declaração: Remuneração RAIS' para rubricas informativas não pode estar marcado.")
                End If
                If .CategDirf_PD > 0 Then
                    resultado.AddMensagem("O parâmetro 'Informações de declaração: Categoria DIRF' para rubricas informativas não pode estar marcado.")
                End If
                If .Instituto_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Entidade externa: Instituto externo' para rubricas informativas não pode estar marcado.")
                End If
                ' The null check comes first, so a null entity column counts as not set. A stored
                ' 0 is also accepted.
                If Not .IsColumnNull(info.ColumnNames.CodEntidade_PD) AndAlso .CodEntidade_PD <> 0 Then
                    resultado.AddMensagem("O parâmetro 'Entidade externa: Entidade externa' para rubricas informativas não pode estar marcado.")
                End If
                If .IncImp_PD = 0 Then
                    resultado.AddMensagem("O parâmetro 'Outras informações: Imposto' para rubricas informativas não pode estar marcado.")
                End If
                ' Both a null column and an empty string are accepted as "not informed".
                If Not .IsColumnNull(info.ColumnNames.CodEventoRes_PD) AndAlso Not .CodEventoRes_PD = "" Then
                    resultado.AddMensagem("O parâmetro 'Outras informações: Código da rubrica TRCT' para rubricas informativas não pode ser informado.")
                End If
                ' For these columns only nullness counts: any stored value raises the message,
                ' even an empty one.
                If Not .IsColumnNull(info.ColumnNames.CapEstorno_PD) Then
                    resultado.AddMensagem("O parâmetro 'Contabilização e processo de pagamento: Estorno' para rubricas informativas não pode ser informado.")
                End If
                If Not .IsColumnNull(info.ColumnNames.NumProcFGTS_PD) Then
                    resultado.AddMensagem("O parâmetro 'Núm. processo para INSS' para rubricas informativas não pode ser informado.")
                End If
                If Not .IsColumnNull(info.ColumnNames.NumProcINSS_PD) Then
                    resultado.AddMensagem("O parâmetro 'Núm. processo para IRRF' para rubricas informativas não pode ser informado.")
                End If
                If Not .IsColumnNull(info.ColumnNames.NumProcIRRF_PD) Then
                    resultado.AddMensagem("O parâmetro 'Núm. processo para FGTS' para rubricas informativas não pode ser informado.")
                End If
                ' Any code outside the allowed FGTS list fails. The message shows only the
                ' description of the list's first element.
                If Not _gerProvDesc.CodigosReferenciaIncidenciaFGTSRubricasInformativas.Contains(.CodIncFGTS_PD) Then
                    resultado.AddMensagem("O parâmetro 'Incidência da rubrica sobre: FGTS' para rubricas informativas não pode ser diferente de " & gerenciadorCodigoReferencia.RetornaDescricaoCodigoReferencia(EnCodigoReferencia.RubricaIncidenciaFGTS.Codigo, _gerProvDesc.CodigosReferenciaIncidenciaFGTSRubricasInformativas(0), True) & ".")
                End If
                ' Excepted rubrics bypass the general INSS list. For example, rubric 3018 passes
                ' with CodIncINSS_PD 51 and fails with any other code, whatever the informative
                ' list allows.
                If _validaIncidenciaINSSESocial.ContainsKey(CType(.CodProvDesc_PD, Integer)) Then
                    If Not _validaIncidenciaINSSESocial.Item(CType(.CodProvDesc_PD, Integer)).Contains(CType(.CodIncINSS_PD, Integer)) Then
                        resultado.AddMensagem("O parâmetro incidência da rubrica sobre: ""INSS"" não poderá ser diferente de: " & _CodIncidenciaINSS.First().ToString())
                    End If
                ElseIf Not _gerProvDesc.CodigosReferenciaIncidenciaINSSRubricasInformativas.Contains(.CodIncINSS_PD) Then
                    resultado.AddMensagem(String.Format("O parâmetro 'Incidência da rubrica sobre: INSS' para rubricas informativas não pode ser diferente de {0}.", gerenciadorCodigoReferencia.RetornaDescricaoCodigoReferencia(EnCodigoReferencia.RubricaIncidenciaINSS.Codigo, _gerProvDesc.CodigosReferenciaIncidenciaINSSRubricasInformativas(0), True)))
                End If
                If Not _gerProvDesc.CodigosReferenciaIncidenciaIRRFRubricasInformativas.Contains(.CodIncIRRF_PD) Then
                    ' Unlike the FGTS and INSS messages, this one joins every allowed IRRF code
                    ' with the given separators.
                    resultado.AddMensagem(String.Format("O parâmetro 'Incidência da rubrica sobre: IRRF' para rubricas informativas não pode ser diferente de {0}.", MensagemUtil.RetornarItensVetorSeparador(_gerProvDesc.CodigosReferenciaIncidenciaIRRFRubricasInformativas, ", ", " ou ")))
                End If
                If Not .IsColumnNull(info.ColumnNames.ExtensaoDecisao_PD) Then
                    resultado.AddMensagem("O parâmetro 'Incidência da rubrica sobre: Extensão' para rubricas informativas não pode ser informado.")
                End If
            End With
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only desconto-type rubrics may have Retencao_PD set. The text goes in through AddTexto, and
    ''' ExecutarValidacao reads this result's Mensagem.
    ''' </summary>
    Private Function ValidarPreenchimentoRetencaoTipoRubrica(info As Repositorio.ProvDescInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = True
        If info.Tipo_PD <> _gerProvDesc.RubricaDesconto AndAlso info.Retencao_PD = True Then
            resultado.AddTexto("O parâmetro 'Contabilização e processo de pagamento: Gerar processo de pagamento' somente pode ser marcado para rubricas do tipo desconto.")
            resultado.Sucesso = False
        End If
        Return resultado
    End Function

End Class
