' Loads and saves the payroll parameters, which are kept in two places: one ParametroFolha row and
' a set of general configuration entries read and written one key at a time through
' GerConfiguracoesUAU. BuscarDadosDtoParametroFolhaConfigGerais merges both sources into a single
' DtoParametroFolhaConfigGerais, turning "1" strings into booleans and numeric strings into
' numbers. GravarDadosParametroFolha does the reverse inside a thread transaction. It first takes
' a snapshot of the current values, then inserts or updates the row and writes every configuration
' entry. It then stores a before/after comment and, for certain changes, an event or a rebuild of
' the accounting views. A usage-log entry for the holiday base-date setting is written only after
' the commit.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Helpers
''' <summary>
''' ComClass exposes the public members of this class to COM clients, so renaming a public member or
''' changing its signature also changes the COM interface those clients bind to.
''' </summary>
<ComClass()>
Public Class GerParametroFolha
    Implements IDisposable

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

    ''' <summary>
    ''' Public read path: it loads every ParametroFolha row and passes the entity to the mapper,
    ''' which also fetches each configuration setting separately, so one call makes one
    ''' configuration query per setting.
    ''' </summary>
    Public Function BuscarDadosDtoParametroFolhaConfigGerais() As DtoParametroFolhaConfigGerais
        Return PreencheDtoParametroFolhaConfigGerais(ConsultaParametroFolha())
    End Function

    ''' <summary>
    ''' Builds the combined DTO from the loaded entity plus the configuration store.
    ''' GravarDadosParametroFolha also calls it to capture the state before saving, so a field added
    ''' here also takes part in the before/after comparisons and the change log.
    ''' </summary>
    Private Function PreencheDtoParametroFolhaConfigGerais(parametroFolha As ParametroFolha) As DtoParametroFolhaConfigGerais
        Dim dtoParametroFolha As New DtoParametroFolhaConfigGerais

        With dtoParametroFolha
            ' With no row yet, defaults are used. NumeroParamFolha 0 is what later makes the save
            ' path insert instead of update. The IRRF type and the holiday lock both default to
            ' True, and that is the baseline a first save is compared against.
            If parametroFolha.RowCount > 0 Then
                .NumeroParamFolha = parametroFolha.Num_parF
                .PisoSalarialParamFolha = parametroFolha.PisoSal_parF
                .MenorValorIrrfRecolherParamFolha = parametroFolha.IsencaoIR_parF
                .TipoCalculoIRRFParamFolha = parametroFolha.TipoBaseIrrf_ParF
                .DiasAfastadosParaPerdaFeriasParamFolha = parametroFolha.DiasAfastPerdaFerias_parF
                ' Each row column is paired with one DTO property here and again in
                ' PreencheParametroFolha, so the two mappings must be changed together or a value
                ' will not survive a save and reload.
                .ValorArredondamentoAutomaticoParamFolha = parametroFolha.MenorNota_parF
                .BloquearCalculoFeriasComPeriodoAquisitivoAnteriorEmAbertoParamFolha = parametroFolha.FeriasSequencia_ParF
                .RescisaoComFeriasProporcionaisDiasPendentesParamFolha = parametroFolha.IndFeriasDifRescisao_parF
                .VersaoESocialParamFolha = parametroFolha.VersaoESocial_parF
            Else
                .NumeroParamFolha = 0
                .PisoSalarialParamFolha = 0D
                .MenorValorIrrfRecolherParamFolha = 0D
                .TipoCalculoIRRFParamFolha = True
                .DiasAfastadosParaPerdaFeriasParamFolha = 0
                .ValorArredondamentoAutomaticoParamFolha = 0
                .BloquearCalculoFeriasComPeriodoAquisitivoAnteriorEmAbertoParamFolha = True
                .RescisaoComFeriasProporcionaisDiasPendentesParamFolha = False
            End If
            ' Boolean settings are stored as text. Only the exact string "1" gives True, so "0",
            ' an empty value or a missing entry all read as False. ConverteBoleano writes them
            ' back as "1"/"0", which keeps the round trip stable.
            .UsaDataRetornoDataBaseFeriasConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.UsaDataRetornoDataBaseFerias,
                                                                                  ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfGeral) = "1", True, False)
            ' No default argument is given, so the stored text comes back unchanged, and this
            ' property can receive Nothing or an empty string when the entry is absent.
            .CalculoRateioConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.CalculoRateio,
                                                             ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            ' The empty-string default turns a Nothing result into an empty string for this date
            ' setting. Any stored text passes through untouched.
            .DataInicioLei12506AvisoPrevioConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DataInicioLei12506AvisoPrevio,
                                                           ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha,
                                                           "")
            .BaseIrrfFeriasPodeSomarNoCalculoDaFolhaConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.BaseIrrfFeriasPodeSomarNoCalculoDaFolha,
                                                                                     ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)

            .ParametroCalculoFaltasConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ParametroCalculoFaltas,
                                                                     ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            .IndiceUtilizadoEmissaoDarfConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.IndiceUtilizadoEmissaoDarf,
                                                                         ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha,
                                                                         0)
            .PercentualDarfConfigGerais = Convert.ToDouble(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.PercentualDarf,
                                                                         ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha,
                                                                         0))
            ' Pay-slip sizes are parsed with the current culture's number format. They are written
            ' with ToString("0.00") in the same culture, so 29.7 is stored as "29.70" and read
            ' back as 29.7.
            .AlturaContraChequeConfigGerais = Convert.ToDouble(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.AlturaContraCheque,
                                                                        ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfGeral,
                                                                        0))
            .ComprimentoContraChequeConfigGerais = Convert.ToDouble(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ComprimentoContraCheque,
                                                                        ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfGeral,
                                                                        0))
            .OcultarValorZeradoNoTermoRescisaoConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.OcultarValorZeradoNoTermoRescisao,
                                                                             ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .CalcularAvosFeriasConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.CalcularAvosFerias,
                                                                 ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            .FeriasColetivasAlterarDataBaseConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.FeriasColetivasAlterarDataBase,
                                                                             ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .HoristaDsrSemHorasDiurnasSeparadasConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaDsrSemHorasDiurnasSeparadas,
                                                                            ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .HoristaSalarioBaseDefinidoComValorHoraConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaSalarioBaseDefinidoComValorHora,
                                                                            ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .HoristaSalarioCalculadoSobreQuantidadeDiasMesConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaSalarioCalculadoSobreQuantidadeDiasMes,
                                                                            ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .HoristaValeTransporteCalculadoSobreHorasConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaValeTransporteCalculadoSobreHoras,
                                                                            ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)

            ' Settings fetched without a default keep their raw text.
            ' ExecutaGravacaoConfiguracoesGerais writes that same text back unchanged.
            .BaseSalarioFamiliaIgualINSSConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.BaseSalarioFamiliaIgualINSS,
                                                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)

            .RescisaoArredondaValoresCalculoConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.RescisaoArredondaValoresCalculo,
                                                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .DSRCalculoAutomaticoConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DSRCalculoAutomatico,
                                                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .LicencaConsiderarDiasRemuneradoComoTrabalhadoConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.LicencaConsiderarDiasRemuneradoComoTrabalhado,
                                                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .EmitirContraChequeIndividualEventoPLRConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.EmitirContraChequeIndividualEventoPLR,
                                                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .AlteraCadastroFuncionarioPeloGEFUNCALTERConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.AlteraCadastroFuncionarioPeloGEFUNCALTER,
                                                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            ' The file-transfer address, directory, user and password settings are copied as raw
            ' text with no default, so a missing entry reaches the DTO as whatever
            ' ConsultarConfigGerais returns for it.
            .EnderecoFTPBematizeConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.EnderecoFTPBematize,
                                                                    ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            .DiretorioFTPBematizeConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DiretorioFTPBematize,
                                                                    ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            .UsuarioFTPBematizeConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.UsuarioFTPBematize,
                                                                    ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            .SenhaFTPBematizeConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.SenhaFTPBematize,
                                                                    ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            .CaminhoArquivoEnvioBematizeConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.CaminhoArquivoEnvioBematize,
                                                                   ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            ' Same rule of default first, then conversion, but narrowed to Int16: a stored "15"
            ' becomes 15, an empty entry becomes 0, and a value outside the Int16 range raises
            ' OverflowException.
            .DiaGeracaoFullBematizeConfigGerais = Convert.ToInt16(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DiaGeracaoFullBematize,
                                                                                         ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha,
                                                                                         0))
            .ContabilizaINSSFeriasConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ContabilizaINSSFerias,
                                                                        ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)
            .AvisoSalarioIntegralFevereiroConfigGerais = IIf(ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.AvisoSalarioIntegralFevereiro,
                                                                        ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha) = "1", True, False)
            .SenhaFolhaConfigGerais = ObtenhaConfigGerais(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.SenhaFolha,
                                                                        ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha)

        End With

        Return dtoParametroFolha

    End Function

    ''' <summary>
    ''' Reads one configuration entry. ParametroFolhaHelper.ObterDescricaoDoEnum turns both enums
    ''' into their stored text, with the item as the first key and the description as the second,
    ''' and the fixed "-1" is passed as the third argument. The optional default replaces only a
    ''' Nothing or empty result. Without a default, the raw result is returned, and it may be
    ''' Nothing.
    ''' </summary>
    Private Function ObtenhaConfigGerais(descricaoConfiguracao As ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS,
                                         itemConfiguracao As ParametroFolhaHelper.ITEM_CONFIG_GERAIS,
                                         Optional valorPadrao As Object = Nothing) As String
        ' A new GerConfiguracoesUAU is created for every setting read, so building the full DTO
        ' creates one instance per configuration field.
        Dim configuracoesUAU As New GerConfiguracoesUAU
        Dim valorConfig As String = configuracoesUAU.ConsultarConfigGerais(ParametroFolhaHelper.ObterDescricaoDoEnum(itemConfiguracao),
                                                                           ParametroFolhaHelper.ObterDescricaoDoEnum(descricaoConfiguracao),
                                                                           "-1")
        ' The test is on valorPadrao, not on the result, and that separates callers that want the
        ' raw value from those that gave a fallback. Passing 0 or "" counts as giving one.
        If valorPadrao Is Nothing Then
            Return valorConfig
        ElseIf String.IsNullOrEmpty(valorConfig) Then
            Return valorPadrao.ToString
        Else
            Return valorConfig
        End If
    End Function

    ''' <summary>
    ''' Writes one configuration entry under the same item/description key pair that
    ''' ObtenhaConfigGerais reads, so reads and writes of a setting must use matching enum pairs.
    ''' valorConfiguracao must not be Nothing, because ToString is called on it before the write.
    ''' </summary>
    Private Sub GravarDadosConfiguracao(descricaoConfiguracao As ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS,
                                        itemConfiguracao As ParametroFolhaHelper.ITEM_CONFIG_GERAIS,
                                        valorConfiguracao As Object)
        Dim configuracoesUAU As New GerConfiguracoesUAU
        Dim achou As Boolean = False
        configuracoesUAU.GravarConfigGerais(ParametroFolhaHelper.ObterDescricaoDoEnum(itemConfiguracao),
                                            ParametroFolhaHelper.ObterDescricaoDoEnum(descricaoConfiguracao),
                                            valorConfiguracao.ToString,
                                            achou)
    End Sub


    ''' <summary>
    ''' Saves the whole DTO. The "before" snapshot is taken ahead of the transaction, so the later
    ''' comparisons see the stored state and not the values being written.
    ''' </summary>
    Public Sub GravarDadosParametroFolha(dtoParametroFolha As DtoParametroFolhaConfigGerais)
        ' The entity is mapped from the incoming DTO first, and only its number may be adjusted
        ' below.
        Dim parametroFolhaInfo As ParametroFolhaInfo = PreencheParametroFolha(dtoParametroFolha)
        Dim parametroFolhaAntesAlteracao As DtoParametroFolhaConfigGerais = PreencheDtoParametroFolhaConfigGerais(ConsultaParametroFolha())
        With TransactionMgr.ThreadTransactionMgr()
            Try
                .BeginTransaction()
                ' NumeroParamFolha 0 comes from the mapper's empty-table branch, so it means no
                ' row exists. The first row is then created with number 1.
                If parametroFolhaInfo.Num_parF = 0 Then
                    parametroFolhaInfo.Num_parF = 1
                    InserirParametroFolha(parametroFolhaInfo)
                Else
                    AlterarParametroFolha(parametroFolhaInfo)
                End If

                'Caso exista mudança do tipo do IRRF acrescentamos um novo evento
                SingletonUtil.LimparParametrosFolha()
                ExecutaGravacaoConfiguracoesGerais(dtoParametroFolha)
                ' Compares the pre-save snapshot with the incoming DTO itself, so a change is
                ' recorded for each mapped property whose value differs between the two objects.
                GravaLogAlteracoesParametroFolha(parametroFolhaAntesAlteracao, dtoParametroFolha)

                ' Example: with no stored row, the snapshot holds True (cash regime). Saving False
                ' records an event from "1 - Regime de caixa" to "0 - Regime de competência",
                ' while saving True records none.
                If dtoParametroFolha.TipoCalculoIRRFParamFolha <> parametroFolhaAntesAlteracao.TipoCalculoIRRFParamFolha Then
                    Call GravaEventosParametroFolhaAlteracaoIRRF(parametroFolhaAntesAlteracao.TipoCalculoIRRFParamFolha, dtoParametroFolha.TipoCalculoIRRFParamFolha)
                End If

                ' ContabilizaINSSFerias is compared as stored text. Any change to that text
                ' rebuilds the three payroll accounting views inside the same transaction.
                If dtoParametroFolha.ContabilizaINSSFeriasConfigGerais <> parametroFolhaAntesAlteracao.ContabilizaINSSFeriasConfigGerais Then
                    AtualizaViewsContabFolha()
                End If

                ' The commit comes after the event and the view rebuild, so a failure in either
                ' one still rolls back the row and configuration writes made earlier.
                .CommitTransaction()
            Catch
                ' Any exception, whether from the row write, a configuration entry, the comment or
                ' the event, discards the work done within the transaction and is rethrown
                ' unchanged to the caller.
                .RollbackTransaction()
                Throw
            End Try
        End With

        ' This runs after the commit, so a failure while writing the usage log does not undo the
        ' saved parameters, but the exception still reaches the caller.
        Try
            If dtoParametroFolha.UsaDataRetornoDataBaseFeriasConfigGerais <> parametroFolhaAntesAlteracao.UsaDataRetornoDataBaseFeriasConfigGerais Then
                GravaLogUsoSistemaAlteracaoDataInicioPeriodoAquisitivo(dtoParametroFolha.UsaDataRetornoDataBaseFeriasConfigGerais)
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recreates the calculation, holiday and termination accounting views in that order. In this
    ''' file it is called only when the INSS-on-holidays accounting setting has changed.
    ''' </summary>
    Private Sub AtualizaViewsContabFolha()
        Dim GerVwContabCalculoObj As New GerVwContabCalculo
        Dim GerVwContabFeriasObj As New GerVwContabFerias
        Dim GerVwContabRescisaoObj As New GerVwContabRescisao
        GerVwContabCalculoObj.CriaViewVwContab_CalculoRubrica()
        GerVwContabFeriasObj.CriaViewVwContab_FeriasRubrica()
        GerVwContabRescisaoObj.CriaViewVwContab_RescisaoRubrica()
    End Sub

    ''' <summary>
    ''' Writes each configuration field back under the same item/description pairs used when
    ''' reading. The holiday return-date entry and the two pay-slip dimensions are under ConfGeral,
    ''' and the rest are under ConfFolha. Booleans go through ConverteBoleano, and other values are
    ''' passed as objects and turned into text by GravarDadosConfiguracao.
    ''' </summary>
    Private Sub ExecutaGravacaoConfiguracoesGerais(dtoParametroFolha As DtoParametroFolhaConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.UsaDataRetornoDataBaseFerias,
                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfGeral,
                                ConverteBoleano(dtoParametroFolha.UsaDataRetornoDataBaseFeriasConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.CalculoRateio,
                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha,
                                dtoParametroFolha.CalculoRateioConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DataInicioLei12506AvisoPrevio,
                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha,
                                dtoParametroFolha.DataInicioLei12506AvisoPrevioConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.BaseIrrfFeriasPodeSomarNoCalculoDaFolha,
                                ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha,
                                ConverteBoleano(dtoParametroFolha.BaseIrrfFeriasPodeSomarNoCalculoDaFolhaConfigGerais))

        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ParametroCalculoFaltas,  ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.ParametroCalculoFaltasConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.IndiceUtilizadoEmissaoDarf, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.IndiceUtilizadoEmissaoDarfConfigGerais)
        ' PercentualDarf is passed with no format, so it is stored with the default Double text of
        ' the current culture. The pay-slip sizes below are instead fixed to two decimals.
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.PercentualDarf, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.PercentualDarfConfigGerais)
        ' The fixed "0.00" format always stores two decimals: 10 becomes "10.00", or "10,00" in a
        ' culture that uses a comma separator.
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.AlturaContraCheque, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfGeral, dtoParametroFolha.AlturaContraChequeConfigGerais.ToString("0.00"))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ComprimentoContraCheque, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfGeral, dtoParametroFolha.ComprimentoContraChequeConfigGerais.ToString("0.00"))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.OcultarValorZeradoNoTermoRescisao,  ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.OcultarValorZeradoNoTermoRescisaoConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.CalcularAvosFerias,  ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.CalcularAvosFeriasConfigGerais)

        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.FeriasColetivasAlterarDataBase, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.FeriasColetivasAlterarDataBaseConfigGerais))

        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaDsrSemHorasDiurnasSeparadas, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.HoristaDsrSemHorasDiurnasSeparadasConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaSalarioBaseDefinidoComValorHora,  ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.HoristaSalarioBaseDefinidoComValorHoraConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaSalarioCalculadoSobreQuantidadeDiasMes,  ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.HoristaSalarioCalculadoSobreQuantidadeDiasMesConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.HoristaValeTransporteCalculadoSobreHoras, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.HoristaValeTransporteCalculadoSobreHorasConfigGerais))

        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.BaseSalarioFamiliaIgualINSS, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.BaseSalarioFamiliaIgualINSSConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.RescisaoArredondaValoresCalculo, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.RescisaoArredondaValoresCalculoConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DSRCalculoAutomatico, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.DSRCalculoAutomaticoConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.LicencaConsiderarDiasRemuneradoComoTrabalhado, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.LicencaConsiderarDiasRemuneradoComoTrabalhadoConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.EmitirContraChequeIndividualEventoPLR, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.EmitirContraChequeIndividualEventoPLRConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.AlteraCadastroFuncionarioPeloGEFUNCALTER, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.AlteraCadastroFuncionarioPeloGEFUNCALTERConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.EnderecoFTPBematize, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.EnderecoFTPBematizeConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DiretorioFTPBematize, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.DiretorioFTPBematizeConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.UsuarioFTPBematize, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.UsuarioFTPBematizeConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.SenhaFTPBematize, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.SenhaFTPBematizeConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.CaminhoArquivoEnvioBematize, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.CaminhoArquivoEnvioBematizeConfigGerais)
        ' The day value reaches the store as its plain digits through ToString, so 15 is stored as
        ' "15" and parsed back with Convert.ToInt16.
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.DiaGeracaoFullBematize, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.DiaGeracaoFullBematizeConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ContabilizaINSSFerias, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.ContabilizaINSSFeriasConfigGerais)
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.AvisoSalarioIntegralFevereiro, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, ConverteBoleano(dtoParametroFolha.AvisoSalarioIntegralFevereiroConfigGerais))
        GravarDadosConfiguracao(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.SenhaFolha, ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha, dtoParametroFolha.SenhaFolhaConfigGerais)
    End Sub


    ''' <summary>
    ''' LoadAll fills the entity with every row of the table. Callers read the mapped fields and use
    ''' RowCount to detect an empty table.
    ''' </summary>
    Public Function ConsultaParametroFolha() As ParametroFolha
        Dim p As New ParametroFolha
        p.LoadAll()
        Return p
    End Function

    Public Sub InserirParametroFolha(ByVal info As ParametroFolhaInfo)
        Dim p As New ParametroFolha
        p.Insert(info)
    End Sub

    Public Sub AlterarParametroFolha(ByVal info As ParametroFolhaInfo)
        Dim p As New ParametroFolha
        p.Alter(info)
    End Sub

    ''' <summary>
    ''' Deletes by number using a SQL statement built from the Int16 argument, which formats as
    ''' plain digits. It runs the statement directly and opens no transaction of its own.
    ''' </summary>
    Public Sub ExcluirParametroFolha(numero As Int16)
        Dim parametroFolha As New ParametroFolha
        Dim sqlSB As New StringBuilder
        sqlSB.AppendFormat("DELETE FROM ParametroFolha WHERE Num_parF = {0}", numero)
        parametroFolha.ExecuteSql(sqlSB.ToString)
    End Sub

    ''' <summary>
    ''' The reverse of the row part of PreencheDtoParametroFolhaConfigGerais: it maps the nine row
    ''' fields back to a ParametroFolhaInfo. Configuration fields are not included here;
    ''' ExecutaGravacaoConfiguracoesGerais saves them separately.
    ''' </summary>
    Private Function PreencheParametroFolha(dtoParametroFolha As DtoParametroFolhaConfigGerais) As ParametroFolhaInfo
        Return New ParametroFolhaInfo With {.Num_parF = dtoParametroFolha.NumeroParamFolha,
        .PisoSal_parF = dtoParametroFolha.PisoSalarialParamFolha,
        .FeriasSequencia_ParF = dtoParametroFolha.BloquearCalculoFeriasComPeriodoAquisitivoAnteriorEmAbertoParamFolha,
        .IsencaoIR_parF = dtoParametroFolha.MenorValorIrrfRecolherParamFolha,
        .TipoBaseIrrf_ParF = dtoParametroFolha.TipoCalculoIRRFParamFolha,
        .DiasAfastPerdaFerias_parF = dtoParametroFolha.DiasAfastadosParaPerdaFeriasParamFolha,
        .MenorNota_parF = dtoParametroFolha.ValorArredondamentoAutomaticoParamFolha,
        .IndFeriasDifRescisao_parF = dtoParametroFolha.RescisaoComFeriasProporcionaisDiasPendentesParamFolha,
         .VersaoESocial_parF = dtoParametroFolha.VersaoESocialParamFolha
                                           }

    End Function

    ''' <summary>
    ''' Produces the stored text form of a boolean: "1"/"0" by default, or "SIM"/"NAO" when SimOuNao
    ''' is True. The loader reads only "1" as True.
    ''' </summary>
    Private Function ConverteBoleano(ByVal valorBoleano As Boolean, Optional ByVal SimOuNao As Boolean = False) As String

        If SimOuNao Then Return IIf(valorBoleano = True, "SIM", "NAO")

        Return IIf(valorBoleano = True, "1", "0")
    End Function


#Region "Log de alterações"

    ''' <summary>
    ''' Builds a readable before/after comment for the changed properties and attaches it to a fixed
    ''' comment key. ComparacaoObjetos receives the new DTO first and the old one second, along with
    ''' the label dictionary, a line-break separator and the other fixed arguments.
    ''' </summary>
    Public Sub GravaLogAlteracoesParametroFolha(dtoParametroFolhaAntesAlteracao As DtoParametroFolhaConfigGerais, dtoParametroFolhaInfoDepoisAlteracao As DtoParametroFolhaConfigGerais)

        Dim sb As New StringBuilder
        ' GerCalculoFolha is used in this method only for its column-layout helper.
        Dim gerCalculoFolha As New GerCalculoFolha

        Dim dicionarioDePara As Dictionary(Of String, String) = CamposParaComentarios()
        Dim campos As Object = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(dtoParametroFolhaInfoDepoisAlteracao,
                                                                  dtoParametroFolhaAntesAlteracao,
                                                                  dicionarioDePara,
                                                                  vbCrLf,
                                                                  26,
                                                                  False)

        ' campos is converted to text for this test. An empty or Nothing result means no compared
        ' property changed, and nothing is written.
        If Not String.IsNullOrEmpty(campos) Then
            Dim UsuarioUAU As String = UAUInfra.ContextoSeguranca.UsuarioUAU
            ' Two titles, previous and current settings, separated by a pipe, go on a line ahead
            ' of the compared fields. DevolveMensagensEmColunas then lays out the whole text using
            ' the fixed "38;38" and 190 arguments.
            Dim tituloCampos As String = "Parametrizações anteriores:|Parametrizações atuais:"
            Dim TextoComentario As String = gerCalculoFolha.DevolveMensagensEmColunas(String.Concat(vbCrLf, tituloCampos, vbCrLf, campos), "38;38", 190)
            ' A second emptiness check on the laid-out text keeps an empty comment from being
            ' stored.
            If Not String.IsNullOrEmpty(TextoComentario) Then

                '-Carrega o comentário
                Dim GerAnexoObj As New GerAnexo
                ' The comment is stored as internal and stamped with the current time and the
                ' logged-in UAU user, under the fixed key "PARAMETROFOLHA 1", so every change
                ' comment builds up on that same key.
                GerAnexoObj.InserirComentario(GerAnexo.TipoComentario.Interna,
                                              "PARAMETROFOLHA 1",
                                              TextoComentario,
                                              Date.Now,
                                              UsuarioUAU,
                                              0,
                                              Nothing,
                                              GerAnexo.TipoSelecaoComentario.Grupo,
                                              Nothing)

                ' Updates the comment links for the same fixed key right after inserting, so the
                ' key text here and in the insert must stay identical.
                GerAnexoObj.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, "PARAMETROFOLHA 1", 0, True)
                GerAnexoObj.Dispose()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps DTO property names to the short labels shown in the change comment. The keys are
    ''' property names, so a renamed DTO property needs its key renamed here as well.
    ''' </summary>
    Private Function CamposParaComentarios() As Dictionary(Of String, String)

        Dim resultado As New Dictionary(Of String, String) From {
        {"AvisoSalarioIntegralFevereiroConfigGerais", "Sal. Integral Fevereiro Aviso"},
        {"RescisaoArredondaValoresCalculoConfigGerais", "Arredonda val. calc. resci"},
        {"DSRCalculoAutomaticoConfigGerais", "Cálculo automático de DSR"},
        {"LicencaConsiderarDiasRemuneradoComoTrabalhadoConfigGerais", "Consid dias trab a rem lic"},
        {"RescisaoComFeriasProporcionaisDiasPendentesParamFolha", "Fer res prop qtde dias pend"},
        {"HoristaSalarioCalculadoSobreQuantidadeDiasMesConfigGerais", "Sal calc sobre qtd dias mês"},
        {"HoristaDsrSemHorasDiurnasSeparadasConfigGerais", "DSR s/ horas diurnas separ."},
        {"HoristaSalarioBaseDefinidoComValorHoraConfigGerais", "Sal base def c/ valor hora"},
        {"HoristaValeTransporteCalculadoSobreHorasConfigGerais", "VT calc sobre horas encont."},
        {"PericulosidadeCalculoFalta", "Calculo de faltas periculos"},
        {"AssiduidadeCalculoFalta", "Calculo de faltas assiduida"},
        {"InsalubridadeCalculoFalta", "Calculo de faltas insalubri"},
        {"TempoServicoCalculoFalta", "Calc faltas tempo de serv."},
        {"EmitirContraChequeIndividualEventoPLRConfigGerais", "Contracheque indiv p/ PLR"},
        {"BaseSalarioFamiliaIgualINSSConfigGerais", "Base cal sal fam = base INSS"},
        {"BaseIrrfFeriasPodeSomarNoCalculoDaFolhaConfigGerais", "Base IRRF férias"},
        {"TipoCalculoIRRFParamFolha", "Tipo Cálculo IRRF"},
        {"PisoSalarialParamFolha", "Salário mínimo"},
        {"MenorValorIrrfRecolherParamFolha", "Menor valor IRRF a recolher"},
        {"ValorArredondamentoAutomaticoParamFolha", "Arredondamento automático (múltiplos de)"},
        {"BloquearCalculoFeriasComPeriodoAquisitivoAnteriorEmAbertoParamFolha", "Bloquear férias c/per. ant. aberto"},
        {"FeriasColetivasAlterarDataBaseConfigGerais", "Altera Data Base Férias Coletivas com menos de 1 ano"},
        {"CalcularAvosFeriasConfigGerais", "Avos de Férias calculados fracionados"},
        {"DiasAfastadosParaPerdaFeriasParamFolha", "Dias af. p/perda de férias"},
        {"CalculoRateioConfigGerais", "Seguir regras de rateio para os cálculos"}
        }

        Return resultado

    End Function


    ''' <summary>
    ''' Records an event under the given key, with the fixed "Parametro Folha" and "Alteração" texts
    ''' and the current UAU user. In this file, the IRRF type change is what calls it.
    ''' </summary>
    Public Sub GravaEventosParametroFolhaAlteracao(chaveEvento As String, descricaoEvento As String)
        Dim gerEvento As New GerEventos
        Dim evento = gerEvento.MontarInfoEventos(chaveEvento, "Parametro Folha", "Alteração",
                                                      UAUInfra.ContextoSeguranca.UsuarioUAU, "Parametro Folha",
                                                      descricaoEvento)
        gerEvento.InserirEventos(evento)

    End Sub

    ''' <summary>
    ''' Turns each boolean into its label: True is "1 - Regime de caixa" and False is "0 - Regime de
    ''' competência". For example, going from False to True gives "de: 0 - Regime de competência
    ''' para: 1 - Regime de caixa" under the event key "ParFOL-IRRF".
    ''' </summary>
    Private Sub GravaEventosParametroFolhaAlteracaoIRRF(tipoIRRFAntesAlteracao As Boolean, tipoIRRFAposAlteracao As Boolean)
        Dim descricaoEvento As String = String.Format("Foi alterado a parametrização do tipo de cálculo de IRRF de: {0} para: {1}",
                                                      IIf(tipoIRRFAntesAlteracao = True, "1 - Regime de caixa", "0 - Regime de competência"),
                                                      IIf(tipoIRRFAposAlteracao = True, "1 - Regime de caixa", "0 - Regime de competência"))
        GravaEventosParametroFolhaAlteracao("ParFOL-IRRF", descricaoEvento)
    End Sub

    ''' <summary>
    ''' Records which date now starts the new acquisition period created through collective
    ''' holidays: True gives "Data de retorno das férias" and False gives "Data de início de
    ''' férias".
    ''' </summary>
    Private Sub GravaLogUsoSistemaAlteracaoDataInicioPeriodoAquisitivo(valorAposAlteracao As Boolean)
        Dim detalhe As String = IIf(valorAposAlteracao = True, "Data de retorno das férias", "Data de início de férias")
        GravaLogUsoSistemaParametroFolha("Férias - O novo período aquisitivo gerado através das férias coletivas deve respeitar", detalhe)
    End Sub

    ''' <summary>
    ''' Writes one usage-log entry for the "Folha" module with the current user and time, the
    ''' resource prefixed with "Parâmetro Folha - ", the detail text, and a flag from
    ''' GerRegistro.VerificarTipoBancoTeste. The remaining arguments are fixed.
    ''' </summary>
    Public Sub GravaLogUsoSistemaParametroFolha(recursoParametroFolha As String, detalhe As String)
        Dim logUsoSistema As New GerLogUsoSistema
        Dim Registro As New GerRegistro
        Dim logUsoSistemaInfo As New LogUsoSistemaInfo("Folha",
                                                       UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                       Now,
                                                       "Parâmetro Folha - " & recursoParametroFolha,
                                                       detalhe,
                                                       0,
                                                       Registro.VerificarTipoBancoTeste())
        logUsoSistema.RegistrarLogUsoSistema(logUsoSistemaInfo, False)
    End Sub
#End Region

End Class
