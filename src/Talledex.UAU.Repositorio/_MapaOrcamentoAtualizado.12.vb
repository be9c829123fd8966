' Extends the abstract SqlClientEntity-derived class _MapaOrcamentoAtualizado by adding members to
' its private nested MyFields holder, each one an auto-implemented property typed as
' UAUADODB.Field. Because MyFields is Private, only code inside _MapaOrcamentoAtualizado can reach
' these properties. Because MyFields is also Partial, other declarations of it in this class merge
' with this one into a single type. Every property holds only a reference and starts as Nothing.
' Nothing here assigns, reads or converts a value, so any caller that reads a property before it
' has been set gets Nothing. Being MustInherit, the outer class can only be created through a
' derived type.
Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Private Class MyFields

        ''' <summary>
        ''' Each property below follows the same pattern: auto-implemented, with no initializer and
        ''' no accessor logic, so setting one only replaces the stored Field reference and runs no
        ''' validation. Its Public modifier is limited in effect by the Private class that contains
        ''' it.
        ''' </summary>
        Public Property ValSaldoIniComis_moa As UAUADODB.Field


        Public Property ValCustoIncorridoAcum_moa As UAUADODB.Field


        Public Property AvpAteHabite_moa As UAUADODB.Field


        Public Property AvpTipoDesc_moa As UAUADODB.Field


        Public Property ValAvpTaxaDesc_moa As UAUADODB.Field


        Public Property ValTotClienteResolucao_moa As UAUADODB.Field


        Public Property ValTotFimCliente_moa As UAUADODB.Field


        Public Property ValTotFimAdiantCli_moa As UAUADODB.Field


        ''' <summary>
        ''' The Porc and Val properties from here on are separate, independent Field references.
        ''' Nothing in this class keeps their values consistent with one another, so changing one
        ''' property never updates another.
        ''' </summary>
        Public Property PorcBaseIRPJ_moa As UAUADODB.Field


        Public Property PorcBaseCSLL_moa As UAUADODB.Field


        Public Property PorcAliqIRPJ_moa As UAUADODB.Field


        Public Property ValIrpjImpDif_moa As UAUADODB.Field


        Public Property PorcAliqCSLL_moa As UAUADODB.Field


        Public Property ValCSLLImpDif_moa As UAUADODB.Field


        Public Property PorcAliqPIS_moa As UAUADODB.Field


        Public Property ValPISImpDif_moa As UAUADODB.Field


        Public Property PorcAliqCOFINS_moa As UAUADODB.Field


        Public Property ValCOFINSImpDif_moa As UAUADODB.Field


        Public Property ValTotRecContrAcumulada_moa As UAUADODB.Field


        Public Property ValLimiteAdicIRPJ_moa As UAUADODB.Field


        Public Property PorcAliqAdicIRPJ_moa As UAUADODB.Field


        Public Property ValAdicIrpjImpDif_moa As UAUADODB.Field


        Public Property ValTotRecContrMes_moa As UAUADODB.Field


        Public Property ValTotFimClienteMes_moa As UAUADODB.Field


        Public Property ValTotRecContrMesDistrato_moa As UAUADODB.Field


        Public Property ValIrpjResultadoDif_moa As UAUADODB.Field


        Public Property ValCSLLResultadoDif_moa As UAUADODB.Field


        Public Property ValPISResultadoDif_moa As UAUADODB.Field


        Public Property ValCOFINSResultadoDif_moa As UAUADODB.Field


        ''' <summary>
        ''' These members share the Field type with their neighbours, so the declaration alone fixes
        ''' no kind of value for any of them. A Field reference does not distinguish a flag from an
        ''' amount.
        ''' </summary>
        Public Property CalculaRETposHabitese_moa As UAUADODB.Field


        Public Property CalculoAVPpeloPOC_moa As UAUADODB.Field


        Public Property PorcProvManutencao_moa As UAUADODB.Field


        Public Property ValTotClienteResolucaoLongo_moa As UAUADODB.Field


        Public Property ValTotCustoIncorridoJurosFinanciamento_moa As UAUADODB.Field


        Public Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoPrincipal_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoJuros_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoCorrecao_moa As UAUADODB.Field


        Public Property ValProvManutAcumulado_moa As UAUADODB.Field


        Public Property ValProvMntApropriadaAcumulado_moa As UAUADODB.Field


        Public Property ConsiderarPermutaBaseImposto_moa As UAUADODB.Field


        ''' <summary>
        ''' Adding a property to this list only declares it. Any code that reads the new property
        ''' gets Nothing until something in the class assigns it a Field.
        ''' </summary>
        Public Property PorcCIV_moa As UAUADODB.Field


        Public Property AjusteRecebimento_moa As UAUADODB.Field


        Public Property TipoDataDeposito_moa As UAUADODB.Field


        Public Property UtilizarConfigRETVenda_moa As UAUADODB.Field


        Public Property ValTotRecebeMes_moa As UAUADODB.Field


        Public Property ValIrpjImpCorrente_moa As UAUADODB.Field


        Public Property ValCSLLImpCorrente_moa As UAUADODB.Field


        Public Property ValPISImpCorrente_moa As UAUADODB.Field


        Public Property ValCOFINSImpCorrente_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoTaxaBoleto_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoAcrescimo_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoDescontoCusta_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoJurosAtraso_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoMulta_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoCorrecaoAtraso_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoDesconto_moa As UAUADODB.Field


        Public Property ValTotRecContrPeriodoDescontoCondicional_moa As UAUADODB.Field


        ''' <summary>
        ''' Status_moa and the members around it are declared exactly like the amounts. Their order
        ''' in the list has no effect at run time, since each property is reached by its name.
        ''' </summary>
        Public Property TipoRegraCurtoLongoPrazo_moa As UAUADODB.Field


        Public Property ValorCurtoPrazoAcumulado_moa As UAUADODB.Field


        Public Property ValorLongoPrazoAcumulado_moa As UAUADODB.Field


        Public Property Status_moa As UAUADODB.Field


        Public Property ConsiderarCurvaDeObra_moa As UAUADODB.Field


        Public Property ValTotiniReceitaContrato_moa As UAUADODB.Field


        Public Property ValTotSaldoIniRecCorrMes_moa As UAUADODB.Field


        Public Property ValTotRecebeAcum_moa As UAUADODB.Field


        Public Property ValTotAjusteRecebimento_moa As UAUADODB.Field


        ''' <summary>
        ''' From here the IRPJ, PIS, COFINS and CSLL prefixes repeat as groups of four for each
        ''' suffix: CurtoPrazo, LongoPrazo, AdiantamentoCli, DiferidoCurtoPrazo and
        ''' DiferidoLongoPrazo.
        ''' </summary>
        Public Property ValIRPJCurtoPrazo_moa As UAUADODB.Field


        Public Property ValPISCurtoPrazo_moa As UAUADODB.Field


        Public Property ValCOFINSCurtoPrazo_moa As UAUADODB.Field


        Public Property ValCSLLCurtoPrazo_moa As UAUADODB.Field


        Public Property ValIRPJLongoPrazo_moa As UAUADODB.Field


        Public Property ValPISLongoPrazo_moa As UAUADODB.Field


        Public Property ValCOFINSLongoPrazo_moa As UAUADODB.Field


        Public Property ValCSLLLongoPrazo_moa As UAUADODB.Field


        Public Property ValIRPJAdiantamentoCli_moa As UAUADODB.Field


        Public Property ValPISAdiantamentoCli_moa As UAUADODB.Field


        Public Property ValCOFINSAdiantamentoCli_moa As UAUADODB.Field


        Public Property ValCSLLAdiantamentoCli_moa As UAUADODB.Field


        Public Property ValIRPJDiferidoCurtoPrazo_moa As UAUADODB.Field


        Public Property ValPISDiferidoCurtoPrazo_moa As UAUADODB.Field


        Public Property ValCOFINSDiferidoCurtoPrazo_moa As UAUADODB.Field


        Public Property ValCSLLDiferidoCurtoPrazo_moa As UAUADODB.Field


        Public Property ValIRPJDiferidoLongoPrazo_moa As UAUADODB.Field


        Public Property ValPISDiferidoLongoPrazo_moa As UAUADODB.Field


        Public Property ValCOFINSDiferidoLongoPrazo_moa As UAUADODB.Field


        Public Property ValCSLLDiferidoLongoPrazo_moa As UAUADODB.Field


        ''' <summary>
        ''' The DiferidoAdiantamentoCli group declares three properties: IRPJ, PIS and COFINS.
        ''' </summary>
        Public Property ValIRPJDiferidoAdiantamentoCli_moa As UAUADODB.Field


        Public Property ValPISDiferidoAdiantamentoCli_moa As UAUADODB.Field


        Public Property ValCOFINSDiferidoAdiantamentoCli_moa As UAUADODB.Field


    End Class

End Class
