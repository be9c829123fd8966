' Defines an abstract entity type on top of Talledex.UAU.DAL.SqlClientEntity with two nested
' helpers: a public list of column-name constants and a private holder for UAUADODB.Field
' references. Code that needs a column name can take it from ColumnNames instead of writing the
' string literal. MyFields gives its properties the same names as those constants, so one name
' identifies the same column in both places. Because the class is MustInherit, it cannot be
' created with New; only a derived class can be instantiated.
Partial MustInherit Class _MapaOrcamentoAtualizado
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' ComVisible(False) hides ColumnNames from COM type-library export and COM callers, whatever
    ''' the assembly-level COM visibility setting is. .NET code can still read the constants as
    ''' usual.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Every constant in this class holds a string identical to its own identifier. If a
        ''' constant is renamed, its value must be kept unchanged or updated deliberately, because
        ''' the identifier and the string it carries are independent. Public Const values are copied
        ''' into calling code when that code is compiled. Changing a value here therefore has no
        ''' effect on already-built callers until they are recompiled.
        ''' </summary>
        Public Const NumMpprj_moa As String = "NumMpprj_moa"
        ''' <summary>
        ''' The constants have no runtime link to a schema, so nothing checks that a string matches
        ''' a real column. A typo here only shows up where the name is used.
        ''' </summary>
        Public Const DataSaldo_moa As String = "DataSaldo_moa"
        Public Const UsrCad_moa As String = "UsrCad_moa"
        Public Const DataCad_moa As String = "DataCad_moa"
        Public Const PorcCorrecao_moa As String = "PorcCorrecao_moa"
        ''' <summary>
        ''' Several constants differ only by a suffix (ValCustoOrcado, ValCustoOrcadoAjuste,
        ''' ValCustoOrcadoAtualizado). Each one is a separate column name, not an alias, so picking
        ''' a neighbour by mistake silently addresses a different column.
        ''' </summary>
        Public Const ValCustoOrcado_moa As String = "ValCustoOrcado_moa"
        Public Const ValCustoIncorrido_moa As String = "ValCustoIncorrido_moa"
        Public Const ValCustoOrcadoAjuste_moa As String = "ValCustoOrcadoAjuste_moa"
        Public Const ValCustoOrcadoAtualizado_moa As String = "ValCustoOrcadoAtualizado_moa"
        Public Const PorcObraComplet_moa As String = "PorcObraComplet_moa"
        Public Const ValSaldoImovConst_moa As String = "ValSaldoImovConst_moa"
        Public Const ValConstComisMes_moa As String = "ValConstComisMes_moa"
        Public Const ValSaldoComis_moa As String = "ValSaldoComis_moa"
        Public Const PorcCustoImovelVend_moa As String = "PorcCustoImovelVend_moa"
        Public Const ValPermutaTer_moa As String = "ValPermutaTer_moa"
        Public Const ValPermutaBaixa_moa As String = "ValPermutaBaixa_moa"
        Public Const ValSaldoIniComis_moa As String = "ValSaldoIniComis_moa"
        Public Const ValCustoIncorridoAcum_moa As String = "ValCustoIncorridoAcum_moa"
        Public Const AvpAteHabite_moa As String = "AvpAteHabite_moa"
        Public Const AvpTipoDesc_moa As String = "AvpTipoDesc_moa"
        Public Const ValAvpTaxaDesc_moa As String = "ValAvpTaxaDesc_moa"
        Public Const ValTotClienteResolucao_moa As String = "ValTotClienteResolucao_moa"
        Public Const ValTotFimCliente_moa As String = "ValTotFimCliente_moa"
        Public Const ValTotFimAdiantCli_moa As String = "ValTotFimAdiantCli_moa"
        Public Const PorcBaseIRPJ_moa As String = "PorcBaseIRPJ_moa"
        Public Const PorcBaseCSLL_moa As String = "PorcBaseCSLL_moa"
        Public Const PorcAliqIRPJ_moa As String = "PorcAliqIRPJ_moa"
        Public Const ValIrpjImpDif_moa As String = "ValIrpjImpDif_moa"
        Public Const PorcAliqCSLL_moa As String = "PorcAliqCSLL_moa"
        Public Const ValCSLLImpDif_moa As String = "ValCSLLImpDif_moa"
        Public Const PorcAliqPIS_moa As String = "PorcAliqPIS_moa"
        Public Const ValPISImpDif_moa As String = "ValPISImpDif_moa"
        Public Const PorcAliqCOFINS_moa As String = "PorcAliqCOFINS_moa"
        Public Const ValCOFINSImpDif_moa As String = "ValCOFINSImpDif_moa"
        Public Const ValTotRecContrAcumulada_moa As String = "ValTotRecContrAcumulada_moa"
        Public Const ValLimiteAdicIRPJ_moa As String = "ValLimiteAdicIRPJ_moa"
        Public Const PorcAliqAdicIRPJ_moa As String = "PorcAliqAdicIRPJ_moa"
        Public Const ValAdicIrpjImpDif_moa As String = "ValAdicIrpjImpDif_moa"
        Public Const ValTotRecContrMes_moa As String = "ValTotRecContrMes_moa"
        Public Const ValTotFimClienteMes_moa As String = "ValTotFimClienteMes_moa"
        Public Const ValTotRecContrMesDistrato_moa As String = "ValTotRecContrMesDistrato_moa"
        Public Const ValIrpjResultadoDif_moa As String = "ValIrpjResultadoDif_moa"
        Public Const ValCSLLResultadoDif_moa As String = "ValCSLLResultadoDif_moa"
        Public Const ValPISResultadoDif_moa As String = "ValPISResultadoDif_moa"
        Public Const ValCOFINSResultadoDif_moa As String = "ValCOFINSResultadoDif_moa"
        Public Const CalculaRETposHabitese_moa As String = "CalculaRETposHabitese_moa"
        Public Const CalculoAVPpeloPOC_moa As String = "CalculoAVPpeloPOC_moa"
        Public Const PorcProvManutencao_moa As String = "PorcProvManutencao_moa"
        Public Const ValTotClienteResolucaoLongo_moa As String = "ValTotClienteResolucaoLongo_moa"
        Public Const ValTotCustoIncorridoJurosFinanciamento_moa As String = "ValTotCustoIncorridoJurosFinanciamento_moa"
        ''' <summary>
        ''' This string is the longest in the class, at 51 characters. Any fixed-width buffer or
        ''' length check that handles column names from this list must allow at least that many
        ''' characters.
        ''' </summary>
        Public Const ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa As String = "ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa"
        Public Const ValTotRecContrPeriodoPrincipal_moa As String = "ValTotRecContrPeriodoPrincipal_moa"
        Public Const ValTotRecContrPeriodoJuros_moa As String = "ValTotRecContrPeriodoJuros_moa"
        Public Const ValTotRecContrPeriodoCorrecao_moa As String = "ValTotRecContrPeriodoCorrecao_moa"
        Public Const ValProvManutAcumulado_moa As String = "ValProvManutAcumulado_moa"
        Public Const ValProvMntApropriadaAcumulado_moa As String = "ValProvMntApropriadaAcumulado_moa"
        Public Const ConsiderarPermutaBaseImposto_moa As String = "ConsiderarPermutaBaseImposto_moa"
        Public Const PorcCIV_moa As String = "PorcCIV_moa"
        Public Const AjusteRecebimento_moa As String = "AjusteRecebimento_moa"
        Public Const TipoDataDeposito_moa As String = "TipoDataDeposito_moa"
        Public Const UtilizarConfigRETVenda_moa As String = "UtilizarConfigRETVenda_moa"
        Public Const ValTotRecebeMes_moa As String = "ValTotRecebeMes_moa"
        Public Const ValIrpjImpCorrente_moa As String = "ValIrpjImpCorrente_moa"
        Public Const ValCSLLImpCorrente_moa As String = "ValCSLLImpCorrente_moa"
        Public Const ValPISImpCorrente_moa As String = "ValPISImpCorrente_moa"
        Public Const ValCOFINSImpCorrente_moa As String = "ValCOFINSImpCorrente_moa"
        Public Const ValTotRecContrPeriodoTaxaBoleto_moa As String = "ValTotRecContrPeriodoTaxaBoleto_moa"
        Public Const ValTotRecContrPeriodoAcrescimo_moa As String = "ValTotRecContrPeriodoAcrescimo_moa"
        Public Const ValTotRecContrPeriodoDescontoCusta_moa As String = "ValTotRecContrPeriodoDescontoCusta_moa"
        Public Const ValTotRecContrPeriodoJurosAtraso_moa As String = "ValTotRecContrPeriodoJurosAtraso_moa"
        Public Const ValTotRecContrPeriodoMulta_moa As String = "ValTotRecContrPeriodoMulta_moa"
        Public Const ValTotRecContrPeriodoCorrecaoAtraso_moa As String = "ValTotRecContrPeriodoCorrecaoAtraso_moa"
        Public Const ValTotRecContrPeriodoDesconto_moa As String = "ValTotRecContrPeriodoDesconto_moa"
        Public Const ValTotRecContrPeriodoDescontoCondicional_moa As String = "ValTotRecContrPeriodoDescontoCondicional_moa"
        Public Const TipoRegraCurtoLongoPrazo_moa As String = "TipoRegraCurtoLongoPrazo_moa"
        Public Const ValorCurtoPrazoAcumulado_moa As String = "ValorCurtoPrazoAcumulado_moa"
        Public Const ValorLongoPrazoAcumulado_moa As String = "ValorLongoPrazoAcumulado_moa"
        Public Const Status_moa As String = "Status_moa"
        Public Const ConsiderarCurvaDeObra_moa As String = "ConsiderarCurvaDeObra_moa"
        ''' <summary>
        ''' The casing here is "Totini", with a lowercase i, unlike the "Ini" spelling in
        ''' ValSaldoIniComis_moa. Comparing against this constant with case-sensitive matching
        ''' requires exactly this casing, so it should not be normalised when copied elsewhere.
        ''' </summary>
        Public Const ValTotiniReceitaContrato_moa As String = "ValTotiniReceitaContrato_moa"
        Public Const ValTotSaldoIniRecCorrMes_moa As String = "ValTotSaldoIniRecCorrMes_moa"
        Public Const ValTotRecebeAcum_moa As String = "ValTotRecebeAcum_moa"
        Public Const ValTotAjusteRecebimento_moa As String = "ValTotAjusteRecebimento_moa"
        Public Const ValIRPJCurtoPrazo_moa As String = "ValIRPJCurtoPrazo_moa"
        Public Const ValPISCurtoPrazo_moa As String = "ValPISCurtoPrazo_moa"
        Public Const ValCOFINSCurtoPrazo_moa As String = "ValCOFINSCurtoPrazo_moa"
        Public Const ValCSLLCurtoPrazo_moa As String = "ValCSLLCurtoPrazo_moa"
        Public Const ValIRPJLongoPrazo_moa As String = "ValIRPJLongoPrazo_moa"
        Public Const ValPISLongoPrazo_moa As String = "ValPISLongoPrazo_moa"
        Public Const ValCOFINSLongoPrazo_moa As String = "ValCOFINSLongoPrazo_moa"
        Public Const ValCSLLLongoPrazo_moa As String = "ValCSLLLongoPrazo_moa"
        Public Const ValIRPJAdiantamentoCli_moa As String = "ValIRPJAdiantamentoCli_moa"
        Public Const ValPISAdiantamentoCli_moa As String = "ValPISAdiantamentoCli_moa"
        Public Const ValCOFINSAdiantamentoCli_moa As String = "ValCOFINSAdiantamentoCli_moa"
        Public Const ValCSLLAdiantamentoCli_moa As String = "ValCSLLAdiantamentoCli_moa"
        Public Const ValIRPJDiferidoCurtoPrazo_moa As String = "ValIRPJDiferidoCurtoPrazo_moa"
        Public Const ValPISDiferidoCurtoPrazo_moa As String = "ValPISDiferidoCurtoPrazo_moa"
        Public Const ValCOFINSDiferidoCurtoPrazo_moa As String = "ValCOFINSDiferidoCurtoPrazo_moa"
        Public Const ValCSLLDiferidoCurtoPrazo_moa As String = "ValCSLLDiferidoCurtoPrazo_moa"
        Public Const ValIRPJDiferidoLongoPrazo_moa As String = "ValIRPJDiferidoLongoPrazo_moa"
        Public Const ValPISDiferidoLongoPrazo_moa As String = "ValPISDiferidoLongoPrazo_moa"
        Public Const ValCOFINSDiferidoLongoPrazo_moa As String = "ValCOFINSDiferidoLongoPrazo_moa"
        Public Const ValCSLLDiferidoLongoPrazo_moa As String = "ValCSLLDiferidoLongoPrazo_moa"
        Public Const ValIRPJDiferidoAdiantamentoCli_moa As String = "ValIRPJDiferidoAdiantamentoCli_moa"
        Public Const ValPISDiferidoAdiantamentoCli_moa As String = "ValPISDiferidoAdiantamentoCli_moa"
        Public Const ValCOFINSDiferidoAdiantamentoCli_moa As String = "ValCOFINSDiferidoAdiantamentoCli_moa"
        Public Const ValCSLLDiferidoAdiantamentoCli_moa As String = "ValCSLLDiferidoAdiantamentoCli_moa"
        Public Const ValAdicIRPJCurtoPrazo_moa As String = "ValAdicIRPJCurtoPrazo_moa"
        Public Const ValAdicIRPJLongoPrazo_moa As String = "ValAdicIRPJLongoPrazo_moa"
        Public Const ValEstornoRecebAcumDistrato_moa As String = "ValEstornoRecebAcumDistrato_moa"
        Public Const PorcBaseIRPJExcedente_moa As String = "PorcBaseIRPJExcedente_moa"
        Public Const PorcBaseCSLLExcedente_moa As String = "PorcBaseCSLLExcedente_moa"
        Public Const ValLimiteMajoracao_moa As String = "ValLimiteMajoracao_moa"
        ''' <summary>
        ''' This is the last constant. A column added to the entity needs a matching constant here,
        ''' plus a same-named property in MyFields if that class is meant to hold its Field.
        ''' </summary>
        Public Const PorcMajoracao_moa As String = "PorcMajoracao_moa"
    End Class

    ''' <summary>
    ''' Because MyFields is Private and nested, only code inside _MapaOrcamentoAtualizado can name
    ''' it or create it. Its properties are auto-implemented and read/write. Each starts as Nothing
    ''' and stays Nothing until some code assigns a UAUADODB.Field to it; the class itself never
    ''' fills them.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each property has the same name as the matching ColumnNames constant, so a ColumnNames
        ''' value names the column whose Field is stored under that property. The setter accepts any
        ''' Field, including Nothing, with no check that the Field actually belongs to the named
        ''' column.
        ''' </summary>
        Public Property NumMpprj_moa() As UAUADODB.Field
        Public Property DataSaldo_moa() As UAUADODB.Field
        Public Property UsrCad_moa() As UAUADODB.Field
        Public Property DataCad_moa() As UAUADODB.Field
        Public Property PorcCorrecao_moa() As UAUADODB.Field
        Public Property ValCustoOrcado_moa() As UAUADODB.Field
        Public Property ValCustoIncorrido_moa() As UAUADODB.Field
        Public Property ValCustoOrcadoAjuste_moa() As UAUADODB.Field
        Public Property ValCustoOrcadoAtualizado_moa() As UAUADODB.Field
        ''' <summary>
        ''' Property names alone tell the Fields apart, so a Field assigned to the wrong property
        ''' (for example, PorcObraComplet_moa instead of PorcCustoImovelVend_moa) is read later
        ''' under the wrong column name without any error.
        ''' </summary>
        Public Property PorcObraComplet_moa() As UAUADODB.Field
        Public Property ValSaldoImovConst_moa() As UAUADODB.Field
        Public Property ValConstComisMes_moa() As UAUADODB.Field
        Public Property ValSaldoComis_moa() As UAUADODB.Field
        Public Property PorcCustoImovelVend_moa() As UAUADODB.Field
        Public Property ValPermutaTer_moa() As UAUADODB.Field
        ''' <summary>
        ''' ValPermutaBaixa_moa is the last property that sits outside the conditional block that
        ''' follows.
        ''' </summary>
        Public Property ValPermutaBaixa_moa() As UAUADODB.Field
#If False Then
        Public Property ValSaldoIniComis_moa() As UAUADODB.Field
        Public Property ValCustoIncorridoAcum_moa() As UAUADODB.Field
        Public Property AvpAteHabite_moa() As UAUADODB.Field
        Public Property AvpTipoDesc_moa() As UAUADODB.Field
        Public Property ValAvpTaxaDesc_moa() As UAUADODB.Field
        Public Property ValTotClienteResolucao_moa() As UAUADODB.Field
        Public Property ValTotFimCliente_moa() As UAUADODB.Field
        Public Property ValTotFimAdiantCli_moa() As UAUADODB.Field
        Public Property PorcBaseIRPJ_moa() As UAUADODB.Field
        Public Property PorcBaseCSLL_moa() As UAUADODB.Field
        Public Property PorcAliqIRPJ_moa() As UAUADODB.Field
        Public Property ValIrpjImpDif_moa() As UAUADODB.Field
        Public Property PorcAliqCSLL_moa() As UAUADODB.Field
        Public Property ValCSLLImpDif_moa() As UAUADODB.Field
        Public Property PorcAliqPIS_moa() As UAUADODB.Field
        Public Property ValPISImpDif_moa() As UAUADODB.Field
        Public Property PorcAliqCOFINS_moa() As UAUADODB.Field
        Public Property ValCOFINSImpDif_moa() As UAUADODB.Field
        Public Property ValTotRecContrAcumulada_moa() As UAUADODB.Field
        Public Property ValLimiteAdicIRPJ_moa() As UAUADODB.Field
        Public Property PorcAliqAdicIRPJ_moa() As UAUADODB.Field
        Public Property ValAdicIrpjImpDif_moa() As UAUADODB.Field
        Public Property ValTotRecContrMes_moa() As UAUADODB.Field
        Public Property ValTotFimClienteMes_moa() As UAUADODB.Field
        Public Property ValTotRecContrMesDistrato_moa() As UAUADODB.Field
        Public Property ValIrpjResultadoDif_moa() As UAUADODB.Field
        Public Property ValCSLLResultadoDif_moa() As UAUADODB.Field
        Public Property ValPISResultadoDif_moa() As UAUADODB.Field
        Public Property ValCOFINSResultadoDif_moa() As UAUADODB.Field
        Public Property CalculaRETposHabitese_moa() As UAUADODB.Field
        Public Property CalculoAVPpeloPOC_moa() As UAUADODB.Field
        Public Property PorcProvManutencao_moa() As UAUADODB.Field
        Public Property ValTotClienteResolucaoLongo_moa() As UAUADODB.Field
        Public Property ValTotCustoIncorridoJurosFinanciamento_moa() As UAUADODB.Field
        Public Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoPrincipal_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoJuros_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoCorrecao_moa() As UAUADODB.Field
        Public Property ValProvManutAcumulado_moa() As UAUADODB.Field
        Public Property ValProvMntApropriadaAcumulado_moa() As UAUADODB.Field
        Public Property ConsiderarPermutaBaseImposto_moa() As UAUADODB.Field
        Public Property PorcCIV_moa() As UAUADODB.Field
        Public Property AjusteRecebimento_moa() As UAUADODB.Field
        Public Property TipoDataDeposito_moa() As UAUADODB.Field
        Public Property UtilizarConfigRETVenda_moa() As UAUADODB.Field
        Public Property ValTotRecebeMes_moa() As UAUADODB.Field
        Public Property ValIrpjImpCorrente_moa() As UAUADODB.Field
        Public Property ValCSLLImpCorrente_moa() As UAUADODB.Field
        Public Property ValPISImpCorrente_moa() As UAUADODB.Field
        Public Property ValCOFINSImpCorrente_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoTaxaBoleto_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoAcrescimo_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoDescontoCusta_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoJurosAtraso_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoMulta_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoDesconto_moa() As UAUADODB.Field
        Public Property ValTotRecContrPeriodoDescontoCondicional_moa() As UAUADODB.Field
        Public Property TipoRegraCurtoLongoPrazo_moa() As UAUADODB.Field
        Public Property ValorCurtoPrazoAcumulado_moa() As UAUADODB.Field
        Public Property ValorLongoPrazoAcumulado_moa() As UAUADODB.Field
        Public Property Status_moa() As UAUADODB.Field
        Public Property ConsiderarCurvaDeObra_moa() As UAUADODB.Field
        Public Property ValTotiniReceitaContrato_moa() As UAUADODB.Field
        Public Property ValTotSaldoIniRecCorrMes_moa() As UAUADODB.Field
        Public Property ValTotRecebeAcum_moa() As UAUADODB.Field
        Public Property ValTotAjusteRecebimento_moa() As UAUADODB.Field
        Public Property ValIRPJCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValPISCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValCOFINSCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValCSLLCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValIRPJLongoPrazo_moa() As UAUADODB.Field
        Public Property ValPISLongoPrazo_moa() As UAUADODB.Field
        Public Property ValCOFINSLongoPrazo_moa() As UAUADODB.Field
        Public Property ValCSLLLongoPrazo_moa() As UAUADODB.Field
        Public Property ValIRPJAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValPISAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValCOFINSAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValCSLLAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValIRPJDiferidoCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValPISDiferidoCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValCOFINSDiferidoCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValCSLLDiferidoCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValIRPJDiferidoLongoPrazo_moa() As UAUADODB.Field
        Public Property ValPISDiferidoLongoPrazo_moa() As UAUADODB.Field
        Public Property ValCOFINSDiferidoLongoPrazo_moa() As UAUADODB.Field
        Public Property ValCSLLDiferidoLongoPrazo_moa() As UAUADODB.Field
        Public Property ValIRPJDiferidoAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValPISDiferidoAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValCOFINSDiferidoAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValCSLLDiferidoAdiantamentoCli_moa() As UAUADODB.Field
        Public Property ValAdicIRPJCurtoPrazo_moa() As UAUADODB.Field
        Public Property ValAdicIRPJLongoPrazo_moa() As UAUADODB.Field
        Public Property ValEstornoRecebAcumDistrato_moa() As UAUADODB.Field
        Public Property PorcBaseIRPJExcedente_moa() As UAUADODB.Field
        Public Property PorcBaseCSLLExcedente_moa() As UAUADODB.Field
        Public Property ValLimiteMajoracao_moa() As UAUADODB.Field
        Public Property PorcMajoracao_moa() As UAUADODB.Field
#End If
    End Class

End Class
