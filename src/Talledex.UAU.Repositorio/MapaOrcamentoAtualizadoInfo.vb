' Holds one record of figures as a plain property bag that other code reads and writes; nothing
' here computes, validates or converts any value. Each value lives in a protected backing field
' and is reached through an overridable property. The getter returns the field and the setter
' stores the argument unchanged, except for four fields declared Nullable: their getters unwrap
' with Value and their setters always wrap a non-null value. An instance is filled either one
' property at a time after the parameterless constructor, or all at once through the positional
' constructor, which routes every argument through its property setter. ColumnNames hands out a
' separate, lazily created column-names object that neither constructor touches.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' The AutoDual class interface attribute makes COM generate a dual interface from this class's
''' public members, so COM clients can call them by name or through the interface layout. Adding,
''' removing, reordering or retyping a public member changes that generated interface, and clients
''' bound early against the old layout rely on it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
                 Public Class MapaOrcamentoAtualizadoInfo
   Inherits Info

   ''' <summary>
   ''' Cache for the object returned by ColumnNames. It starts as Nothing, is filled on the first
   ''' ColumnNames call and is then kept for the life of this instance. It is private, so derived
   ''' classes reach it only through ColumnNames, and neither constructor sets it.
   ''' </summary>
   Private _ColumnNames As _MapaOrcamentoAtualizado.MapaOrcamentoAtualizadoColumnNames

    ''' <summary>
    ''' All fields from here down are Protected, so a derived class can read or write them directly
    ''' and skip the properties, including any override of those properties. With the parameterless
    ''' constructor they start at their type defaults: 0 for the numeric ones, False for Boolean,
    ''' DateTime.MinValue for the dates, and Nothing for the String and the Nullable fields.
    ''' </summary>
    Protected _NumMpprj_moa As Integer
    ''' <summary>
    ''' Holds DateTime.MinValue until something assigns it, since a DateTime cannot be Nothing; that
    ''' sentinel is the only way to tell an unset date from a real one here.
    ''' </summary>
    Protected _DataSaldo_moa As DateTime
    ''' <summary>
    ''' Holds a reference, so assigning it copies only the reference; strings cannot be changed in
    ''' place, so the stored text cannot be altered through another variable that shares it.
    ''' </summary>
    Protected _UsrCad_moa As String
    Protected _DataCad_moa As DateTime
    ''' <summary>
    ''' No Double field carries a range or scale check anywhere in this class, so negative numbers,
    ''' NaN and infinities are stored as given. Whether a percentage is held as a fraction or as a
    ''' whole number is not settled here; the code that writes and the code that reads must agree on
    ''' it.
    ''' </summary>
    Protected _PorcCorrecao_moa As Double
    Protected _ValCustoOrcado_moa As Double
    Protected _ValCustoIncorrido_moa As Double
    Protected _ValCustoOrcadoAjuste_moa As Double
    Protected _ValCustoOrcadoAtualizado_moa As Double
    Protected _PorcObraComplet_moa As Double
    Protected _ValSaldoImovConst_moa As Double
    Protected _ValConstComisMes_moa As Double
    Protected _ValSaldoComis_moa As Double
    Protected _PorcCustoImovelVend_moa As Double
    Protected _ValPermutaTer_moa As Double
    Protected _ValPermutaBaixa_moa As Double
    Protected _ValSaldoIniComis_moa As Double
    Protected _ValCustoIncorridoAcum_moa As Double
    Protected _AvpAteHabite_moa As Boolean
    ''' <summary>
    ''' One of the four Nullable fields. After the parameterless constructor it holds no value, and
    ''' the property getter, which reads Value, throws InvalidOperationException until the setter
    ''' has run at least once.
    ''' </summary>
    Protected _AvpTipoDesc_moa As System.Nullable(Of Int16)
    ''' <summary>
    ''' Nullable like the field above. The property exposes it as a plain Double, so once it is set
    ''' there is no way through the property to read or restore the no-value state.
    ''' </summary>
    Protected _ValAvpTaxaDesc_moa As System.Nullable(Of Double)
    Protected _ValTotClienteResolucao_moa As Double
    Protected _ValTotFimCliente_moa As Double
    Protected _ValTotFimAdiantCli_moa As Double
    Protected _PorcBaseIRPJ_moa As Double
    Protected _PorcBaseCSLL_moa As Double
    Protected _PorcAliqIRPJ_moa As Double
    Protected _ValIrpjImpDif_moa As Double
    Protected _PorcAliqCSLL_moa As Double
    Protected _ValCSLLImpDif_moa As Double
    Protected _PorcAliqPIS_moa As Double
    Protected _ValPISImpDif_moa As Double
    Protected _PorcAliqCOFINS_moa As Double
    Protected _ValCOFINSImpDif_moa As Double
    Protected _ValTotRecContrAcumulada_moa As Double
    Protected _ValLimiteAdicIRPJ_moa As Double
    Protected _PorcAliqAdicIRPJ_moa As Double
    Protected _ValAdicIrpjImpDif_moa As Double
    Protected _ValTotRecContrMes_moa As Double
    Protected _ValTotFimClienteMes_moa As Double
    Protected _ValTotRecContrMesDistrato_moa As Double
    Protected _ValIrpjResultadoDif_moa As Double
    Protected _ValCSLLResultadoDif_moa As Double
    Protected _ValPISResultadoDif_moa As Double
    Protected _ValCOFINSResultadoDif_moa As Double
    Protected _CalculaRETposHabitese_moa As Boolean
    Protected _CalculoAVPpeloPOC_moa As Boolean
    Protected _PorcProvManutencao_moa As Double
    ''' <summary>
    ''' A Nullable Double among plain Double fields; the difference shows only inside this class,
    ''' because its property getter and setter both use the non-nullable Double type.
    ''' </summary>
    Protected _ValTotClienteResolucaoLongo_moa As System.Nullable(Of Double)
    Protected _ValTotCustoIncorridoJurosFinanciamento_moa As Double
    Protected _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa As Double
    Protected _ValTotRecContrPeriodoPrincipal_moa As Double
    Protected _ValTotRecContrPeriodoJuros_moa As Double
    Protected _ValTotRecContrPeriodoCorrecao_moa As Double
    Protected _ValProvManutAcumulado_moa As Double
    Protected _ValProvMntApropriadaAcumulado_moa As Double
    Protected _ConsiderarPermutaBaseImposto_moa As Boolean
    Protected _PorcCIV_moa As Double
    Protected _AjusteRecebimento_moa As Boolean
    Protected _TipoDataDeposito_moa As Byte
    Protected _UtilizarConfigRETVenda_moa As Boolean
    Protected _ValTotRecebeMes_moa As Double
    Protected _ValIrpjImpCorrente_moa As Double
    Protected _ValCSLLImpCorrente_moa As Double
    Protected _ValPISImpCorrente_moa As Double
    Protected _ValCOFINSImpCorrente_moa As Double
    Protected _ValTotRecContrPeriodoTaxaBoleto_moa As Double
    Protected _ValTotRecContrPeriodoAcrescimo_moa As Double
    Protected _ValTotRecContrPeriodoDescontoCusta_moa As Double
    Protected _ValTotRecContrPeriodoJurosAtraso_moa As Double
    Protected _ValTotRecContrPeriodoMulta_moa As Double
    Protected _ValTotRecContrPeriodoCorrecaoAtraso_moa As Double
    Protected _ValTotRecContrPeriodoDesconto_moa As Double
    Protected _ValTotRecContrPeriodoDescontoCondicional_moa As Double
    Protected _TipoRegraCurtoLongoPrazo_moa As Byte
    Protected _ValorCurtoPrazoAcumulado_moa As Double
    Protected _ValorLongoPrazoAcumulado_moa As Double
    Protected _Status_moa As Boolean
    ''' <summary>
    ''' Nullable Boolean, so the field has three states (no value, True, False) but the property
    ''' shows only two. Reading the property before it is set throws instead of returning False,
    ''' unlike the plain Boolean fields around it. Example: after New(), Status_moa reads False
    ''' while ConsiderarCurvaDeObra_moa throws.
    ''' </summary>
    Protected _ConsiderarCurvaDeObra_moa As System.Nullable(Of Boolean)
    Protected _ValTotiniReceitaContrato_moa As Double
    Protected _ValTotSaldoIniRecCorrMes_moa As Double
    Protected _ValTotRecebeAcum_moa As Double
    Protected _ValTotAjusteRecebimento_moa As Double
    Protected _ValIRPJCurtoPrazo_moa As Double
    Protected _ValPISCurtoPrazo_moa As Double
    Protected _ValCOFINSCurtoPrazo_moa As Double
    Protected _ValCSLLCurtoPrazo_moa As Double
    Protected _ValIRPJLongoPrazo_moa As Double
    Protected _ValPISLongoPrazo_moa As Double
    Protected _ValCOFINSLongoPrazo_moa As Double
    Protected _ValCSLLLongoPrazo_moa As Double
    Protected _ValIRPJAdiantamentoCli_moa As Double
    Protected _ValPISAdiantamentoCli_moa As Double
    Protected _ValCOFINSAdiantamentoCli_moa As Double
    Protected _ValCSLLAdiantamentoCli_moa As Double
    Protected _ValIRPJDiferidoCurtoPrazo_moa As Double
    Protected _ValPISDiferidoCurtoPrazo_moa As Double
    Protected _ValCOFINSDiferidoCurtoPrazo_moa As Double
    Protected _ValCSLLDiferidoCurtoPrazo_moa As Double
    Protected _ValIRPJDiferidoLongoPrazo_moa As Double
    Protected _ValPISDiferidoLongoPrazo_moa As Double
    Protected _ValCOFINSDiferidoLongoPrazo_moa As Double
    Protected _ValCSLLDiferidoLongoPrazo_moa As Double
    Protected _ValIRPJDiferidoAdiantamentoCli_moa As Double
    Protected _ValPISDiferidoAdiantamentoCli_moa As Double
    Protected _ValCOFINSDiferidoAdiantamentoCli_moa As Double
    Protected _ValCSLLDiferidoAdiantamentoCli_moa As Double
    Protected _ValAdicIRPJCurtoPrazo_moa As Double
    Protected _ValAdicIRPJLongoPrazo_moa As Double
    Protected _ValEstornoRecebAcumDistrato_moa As Double
    Protected _PorcBaseIRPJExcedente_moa As Double
    Protected _PorcBaseCSLLExcedente_moa As Double
    Protected _ValLimiteMajoracao_moa As Double
    Protected _PorcMajoracao_moa As Double

   ''' <summary>
   ''' Leaves every field at its type default, so the four Nullable-backed properties cannot be read
   ''' until they are assigned. Callers using this constructor must set AvpTipoDesc_moa,
   ''' ValAvpTaxaDesc_moa, ValTotClienteResolucaoLongo_moa and ConsiderarCurvaDeObra_moa before
   ''' anything reads them.
   ''' </summary>
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Takes one argument per backing field, in the same order as the field declarations, and
   ''' assigns each through its property. Most arguments are positional Doubles, so swapping two of
   ''' them still compiles and silently stores values in the wrong properties; named arguments tie
   ''' each value to its parameter name. The Nullable-backed values arrive as plain Int16, Double
   ''' and Boolean, so an instance built this way has all four set and none of their getters throw.
   ''' </summary>
   Public Sub New(ByVal NumMpprj_moa As Integer, ByVal DataSaldo_moa As DateTime, ByVal UsrCad_moa As String, ByVal DataCad_moa As DateTime, ByVal PorcCorrecao_moa As Double, ByVal ValCustoOrcado_moa As Double, ByVal ValCustoIncorrido_moa As Double, ByVal ValCustoOrcadoAjuste_moa As Double, ByVal ValCustoOrcadoAtualizado_moa As Double, ByVal PorcObraComplet_moa As Double, ByVal ValSaldoImovConst_moa As Double, ByVal ValConstComisMes_moa As Double, ByVal ValSaldoComis_moa As Double, ByVal PorcCustoImovelVend_moa As Double, ByVal ValPermutaTer_moa As Double, ByVal ValPermutaBaixa_moa As Double, ByVal ValSaldoIniComis_moa As Double, ByVal ValCustoIncorridoAcum_moa As Double, ByVal AvpAteHabite_moa As Boolean, ByVal AvpTipoDesc_moa As Int16, ByVal ValAvpTaxaDesc_moa As Double, ByVal ValTotClienteResolucao_moa As Double, ByVal ValTotFimCliente_moa As Double, ByVal ValTotFimAdiantCli_moa As Double, ByVal PorcBaseIRPJ_moa As Double, ByVal PorcBaseCSLL_moa As Double, ByVal PorcAliqIRPJ_moa As Double, ByVal ValIrpjImpDif_moa As Double, ByVal PorcAliqCSLL_moa As Double, ByVal ValCSLLImpDif_moa As Double, ByVal PorcAliqPIS_moa As Double, ByVal ValPISImpDif_moa As Double, ByVal PorcAliqCOFINS_moa As Double, ByVal ValCOFINSImpDif_moa As Double, ByVal ValTotRecContrAcumulada_moa As Double, ByVal ValLimiteAdicIRPJ_moa As Double, ByVal PorcAliqAdicIRPJ_moa As Double, ByVal ValAdicIrpjImpDif_moa As Double, ByVal ValTotRecContrMes_moa As Double, ByVal ValTotFimClienteMes_moa As Double, ByVal ValTotRecContrMesDistrato_moa As Double, ByVal ValIrpjResultadoDif_moa As Double, ByVal ValCSLLResultadoDif_moa As Double, ByVal ValPISResultadoDif_moa As Double, ByVal ValCOFINSResultadoDif_moa As Double, ByVal CalculaRETposHabitese_moa As Boolean, ByVal CalculoAVPpeloPOC_moa As Boolean, ByVal PorcProvManutencao_moa As Double, ByVal ValTotClienteResolucaoLongo_moa As Double, ByVal ValTotCustoIncorridoJurosFinanciamento_moa As Double, ByVal ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa As Double, ByVal ValTotRecContrPeriodoPrincipal_moa As Double, ByVal ValTotRecContrPeriodoJuros_moa As Double, ByVal ValTotRecContrPeriodoCorrecao_moa As Double, ByVal ValProvManutAcumulado_moa As Double, ByVal ValProvMntApropriadaAcumulado_moa As Double, ByVal ConsiderarPermutaBaseImposto_moa As Boolean, ByVal PorcCIV_moa As Double, ByVal AjusteRecebimento_moa As Boolean, ByVal TipoDataDeposito_moa As Byte, ByVal UtilizarConfigRETVenda_moa As Boolean, ByVal ValTotRecebeMes_moa As Double, ByVal ValIrpjImpCorrente_moa As Double, ByVal ValCSLLImpCorrente_moa As Double, ByVal ValPISImpCorrente_moa As Double, ByVal ValCOFINSImpCorrente_moa As Double, ByVal ValTotRecContrPeriodoTaxaBoleto_moa As Double, ByVal ValTotRecContrPeriodoAcrescimo_moa As Double, ByVal ValTotRecContrPeriodoDescontoCusta_moa As Double, ByVal ValTotRecContrPeriodoJurosAtraso_moa As Double, ByVal ValTotRecContrPeriodoMulta_moa As Double, ByVal ValTotRecContrPeriodoCorrecaoAtraso_moa As Double, ByVal ValTotRecContrPeriodoDesconto_moa As Double, ByVal ValTotRecContrPeriodoDescontoCondicional_moa As Double, ByVal TipoRegraCurtoLongoPrazo_moa As Byte, ByVal ValorCurtoPrazoAcumulado_moa As Double, ByVal ValorLongoPrazoAcumulado_moa As Double, ByVal Status_moa As Boolean, ByVal ConsiderarCurvaDeObra_moa As Boolean, ByVal ValTotiniReceitaContrato_moa As Double, ByVal ValTotSaldoIniRecCorrMes_moa As Double, ByVal ValTotRecebeAcum_moa As Double, ByVal ValTotAjusteRecebimento_moa As Double, ByVal ValIRPJCurtoPrazo_moa As Double, ByVal ValPISCurtoPrazo_moa As Double, ByVal ValCOFINSCurtoPrazo_moa As Double, ByVal ValCSLLCurtoPrazo_moa As Double, ByVal ValIRPJLongoPrazo_moa As Double, ByVal ValPISLongoPrazo_moa As Double, ByVal ValCOFINSLongoPrazo_moa As Double, ByVal ValCSLLLongoPrazo_moa As Double, ByVal ValIRPJAdiantamentoCli_moa As Double, ByVal ValPISAdiantamentoCli_moa As Double, ByVal ValCOFINSAdiantamentoCli_moa As Double, ByVal ValCSLLAdiantamentoCli_moa As Double, ByVal ValIRPJDiferidoCurtoPrazo_moa As Double, ByVal ValPISDiferidoCurtoPrazo_moa As Double, ByVal ValCOFINSDiferidoCurtoPrazo_moa As Double, ByVal ValCSLLDiferidoCurtoPrazo_moa As Double, ByVal ValIRPJDiferidoLongoPrazo_moa As Double, ByVal ValPISDiferidoLongoPrazo_moa As Double, ByVal ValCOFINSDiferidoLongoPrazo_moa As Double, ByVal ValCSLLDiferidoLongoPrazo_moa As Double, ByVal ValIRPJDiferidoAdiantamentoCli_moa As Double, ByVal ValPISDiferidoAdiantamentoCli_moa As Double, ByVal ValCOFINSDiferidoAdiantamentoCli_moa As Double, ByVal ValCSLLDiferidoAdiantamentoCli_moa As Double, ByVal ValAdicIRPJCurtoPrazo_moa As Double, ByVal ValAdicIRPJLongoPrazo_moa As Double, ByVal ValEstornoRecebAcumDistrato_moa As Double, ByVal PorcBaseIRPJExcedente_moa As Double, ByVal PorcBaseCSLLExcedente_moa As Double, ByVal ValLimiteMajoracao_moa As Double, ByVal PorcMajoracao_moa As Double)
      ' Each assignment goes through the Overridable property rather than the field. When the
      ' object is a derived type, its overriding setters run here, before that derived class's own
      ' constructor body and field initializers. The parameter names equal the property names, so
      ' Me is what selects the property; without it each parameter would be assigned to itself.
      Me.NumMpprj_moa = NumMpprj_moa
      Me.DataSaldo_moa = DataSaldo_moa
      ' This is the only argument that can arrive as Nothing; it is stored as given, with no check
      ' for Nothing or an empty string.
      Me.UsrCad_moa = UsrCad_moa
      Me.DataCad_moa = DataCad_moa
      Me.PorcCorrecao_moa = PorcCorrecao_moa
      Me.ValCustoOrcado_moa = ValCustoOrcado_moa
      Me.ValCustoIncorrido_moa = ValCustoIncorrido_moa
      Me.ValCustoOrcadoAjuste_moa = ValCustoOrcadoAjuste_moa
      Me.ValCustoOrcadoAtualizado_moa = ValCustoOrcadoAtualizado_moa
      Me.PorcObraComplet_moa = PorcObraComplet_moa
      Me.ValSaldoImovConst_moa = ValSaldoImovConst_moa
      Me.ValConstComisMes_moa = ValConstComisMes_moa
      Me.ValSaldoComis_moa = ValSaldoComis_moa
      Me.PorcCustoImovelVend_moa = PorcCustoImovelVend_moa
      Me.ValPermutaTer_moa = ValPermutaTer_moa
      Me.ValPermutaBaixa_moa = ValPermutaBaixa_moa
      Me.ValSaldoIniComis_moa = ValSaldoIniComis_moa
      Me.ValCustoIncorridoAcum_moa = ValCustoIncorridoAcum_moa
      Me.AvpAteHabite_moa = AvpAteHabite_moa
      ' The Int16 argument goes through the property setter, which wraps it in a new Nullable, so
      ' after this line the field has a value even if the argument is 0.
      Me.AvpTipoDesc_moa = AvpTipoDesc_moa
      ' Same wrapping as the line above, for a Double; a 0 passed here is a stored value, not the
      ' no-value state the parameterless constructor leaves.
      Me.ValAvpTaxaDesc_moa = ValAvpTaxaDesc_moa
      Me.ValTotClienteResolucao_moa = ValTotClienteResolucao_moa
      Me.ValTotFimCliente_moa = ValTotFimCliente_moa
      Me.ValTotFimAdiantCli_moa = ValTotFimAdiantCli_moa
      Me.PorcBaseIRPJ_moa = PorcBaseIRPJ_moa
      Me.PorcBaseCSLL_moa = PorcBaseCSLL_moa
      Me.PorcAliqIRPJ_moa = PorcAliqIRPJ_moa
      Me.ValIrpjImpDif_moa = ValIrpjImpDif_moa
      Me.PorcAliqCSLL_moa = PorcAliqCSLL_moa
      Me.ValCSLLImpDif_moa = ValCSLLImpDif_moa
      Me.PorcAliqPIS_moa = PorcAliqPIS_moa
      Me.ValPISImpDif_moa = ValPISImpDif_moa
      Me.PorcAliqCOFINS_moa = PorcAliqCOFINS_moa
      Me.ValCOFINSImpDif_moa = ValCOFINSImpDif_moa
      Me.ValTotRecContrAcumulada_moa = ValTotRecContrAcumulada_moa
      Me.ValLimiteAdicIRPJ_moa = ValLimiteAdicIRPJ_moa
      Me.PorcAliqAdicIRPJ_moa = PorcAliqAdicIRPJ_moa
      Me.ValAdicIrpjImpDif_moa = ValAdicIrpjImpDif_moa
      Me.ValTotRecContrMes_moa = ValTotRecContrMes_moa
      Me.ValTotFimClienteMes_moa = ValTotFimClienteMes_moa
      Me.ValTotRecContrMesDistrato_moa = ValTotRecContrMesDistrato_moa
      Me.ValIrpjResultadoDif_moa = ValIrpjResultadoDif_moa
      Me.ValCSLLResultadoDif_moa = ValCSLLResultadoDif_moa
      Me.ValPISResultadoDif_moa = ValPISResultadoDif_moa
      Me.ValCOFINSResultadoDif_moa = ValCOFINSResultadoDif_moa
      Me.CalculaRETposHabitese_moa = CalculaRETposHabitese_moa
      Me.CalculoAVPpeloPOC_moa = CalculoAVPpeloPOC_moa
      Me.PorcProvManutencao_moa = PorcProvManutencao_moa
      ' Wrapped into its Nullable field by the setter, like AvpTipoDesc_moa and ValAvpTaxaDesc_moa
      ' above.
      Me.ValTotClienteResolucaoLongo_moa = ValTotClienteResolucaoLongo_moa
      Me.ValTotCustoIncorridoJurosFinanciamento_moa = ValTotCustoIncorridoJurosFinanciamento_moa
      Me.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa = ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa
      Me.ValTotRecContrPeriodoPrincipal_moa = ValTotRecContrPeriodoPrincipal_moa
      Me.ValTotRecContrPeriodoJuros_moa = ValTotRecContrPeriodoJuros_moa
      Me.ValTotRecContrPeriodoCorrecao_moa = ValTotRecContrPeriodoCorrecao_moa
      Me.ValProvManutAcumulado_moa = ValProvManutAcumulado_moa
      Me.ValProvMntApropriadaAcumulado_moa = ValProvMntApropriadaAcumulado_moa
      Me.ConsiderarPermutaBaseImposto_moa = ConsiderarPermutaBaseImposto_moa
      Me.PorcCIV_moa = PorcCIV_moa
      Me.AjusteRecebimento_moa = AjusteRecebimento_moa
      ' The Byte parameter type alone limits this value to 0 through 255; neither this line nor
      ' the setter adds a further check.
      Me.TipoDataDeposito_moa = TipoDataDeposito_moa
      Me.UtilizarConfigRETVenda_moa = UtilizarConfigRETVenda_moa
      Me.ValTotRecebeMes_moa = ValTotRecebeMes_moa
      Me.ValIrpjImpCorrente_moa = ValIrpjImpCorrente_moa
      Me.ValCSLLImpCorrente_moa = ValCSLLImpCorrente_moa
      Me.ValPISImpCorrente_moa = ValPISImpCorrente_moa
      Me.ValCOFINSImpCorrente_moa = ValCOFINSImpCorrente_moa
      Me.ValTotRecContrPeriodoTaxaBoleto_moa = ValTotRecContrPeriodoTaxaBoleto_moa
      Me.ValTotRecContrPeriodoAcrescimo_moa = ValTotRecContrPeriodoAcrescimo_moa
      Me.ValTotRecContrPeriodoDescontoCusta_moa = ValTotRecContrPeriodoDescontoCusta_moa
      Me.ValTotRecContrPeriodoJurosAtraso_moa = ValTotRecContrPeriodoJurosAtraso_moa
      Me.ValTotRecContrPeriodoMulta_moa = ValTotRecContrPeriodoMulta_moa
      Me.ValTotRecContrPeriodoCorrecaoAtraso_moa = ValTotRecContrPeriodoCorrecaoAtraso_moa
      Me.ValTotRecContrPeriodoDesconto_moa = ValTotRecContrPeriodoDesconto_moa
      Me.ValTotRecContrPeriodoDescontoCondicional_moa = ValTotRecContrPeriodoDescontoCondicional_moa
      Me.TipoRegraCurtoLongoPrazo_moa = TipoRegraCurtoLongoPrazo_moa
      Me.ValorCurtoPrazoAcumulado_moa = ValorCurtoPrazoAcumulado_moa
      Me.ValorLongoPrazoAcumulado_moa = ValorLongoPrazoAcumulado_moa
      Me.Status_moa = Status_moa
      ' Last of the four Nullable-backed assignments. Passing False still gives the field a value,
      ' so the property reads False afterwards instead of throwing.
      Me.ConsiderarCurvaDeObra_moa = ConsiderarCurvaDeObra_moa
      Me.ValTotiniReceitaContrato_moa = ValTotiniReceitaContrato_moa
      Me.ValTotSaldoIniRecCorrMes_moa = ValTotSaldoIniRecCorrMes_moa
      Me.ValTotRecebeAcum_moa = ValTotRecebeAcum_moa
      Me.ValTotAjusteRecebimento_moa = ValTotAjusteRecebimento_moa
      Me.ValIRPJCurtoPrazo_moa = ValIRPJCurtoPrazo_moa
      Me.ValPISCurtoPrazo_moa = ValPISCurtoPrazo_moa
      Me.ValCOFINSCurtoPrazo_moa = ValCOFINSCurtoPrazo_moa
      Me.ValCSLLCurtoPrazo_moa = ValCSLLCurtoPrazo_moa
      Me.ValIRPJLongoPrazo_moa = ValIRPJLongoPrazo_moa
      Me.ValPISLongoPrazo_moa = ValPISLongoPrazo_moa
      Me.ValCOFINSLongoPrazo_moa = ValCOFINSLongoPrazo_moa
      Me.ValCSLLLongoPrazo_moa = ValCSLLLongoPrazo_moa
      Me.ValIRPJAdiantamentoCli_moa = ValIRPJAdiantamentoCli_moa
      Me.ValPISAdiantamentoCli_moa = ValPISAdiantamentoCli_moa
      Me.ValCOFINSAdiantamentoCli_moa = ValCOFINSAdiantamentoCli_moa
      Me.ValCSLLAdiantamentoCli_moa = ValCSLLAdiantamentoCli_moa
      Me.ValIRPJDiferidoCurtoPrazo_moa = ValIRPJDiferidoCurtoPrazo_moa
      Me.ValPISDiferidoCurtoPrazo_moa = ValPISDiferidoCurtoPrazo_moa
      Me.ValCOFINSDiferidoCurtoPrazo_moa = ValCOFINSDiferidoCurtoPrazo_moa
      Me.ValCSLLDiferidoCurtoPrazo_moa = ValCSLLDiferidoCurtoPrazo_moa
      Me.ValIRPJDiferidoLongoPrazo_moa = ValIRPJDiferidoLongoPrazo_moa
      Me.ValPISDiferidoLongoPrazo_moa = ValPISDiferidoLongoPrazo_moa
      Me.ValCOFINSDiferidoLongoPrazo_moa = ValCOFINSDiferidoLongoPrazo_moa
      Me.ValCSLLDiferidoLongoPrazo_moa = ValCSLLDiferidoLongoPrazo_moa
      Me.ValIRPJDiferidoAdiantamentoCli_moa = ValIRPJDiferidoAdiantamentoCli_moa
      Me.ValPISDiferidoAdiantamentoCli_moa = ValPISDiferidoAdiantamentoCli_moa
      Me.ValCOFINSDiferidoAdiantamentoCli_moa = ValCOFINSDiferidoAdiantamentoCli_moa
      Me.ValCSLLDiferidoAdiantamentoCli_moa = ValCSLLDiferidoAdiantamentoCli_moa
      Me.ValAdicIRPJCurtoPrazo_moa = ValAdicIRPJCurtoPrazo_moa
      Me.ValAdicIRPJLongoPrazo_moa = ValAdicIRPJLongoPrazo_moa
      Me.ValEstornoRecebAcumDistrato_moa = ValEstornoRecebAcumDistrato_moa
      Me.PorcBaseIRPJExcedente_moa = PorcBaseIRPJExcedente_moa
      Me.PorcBaseCSLLExcedente_moa = PorcBaseCSLLExcedente_moa
      Me.ValLimiteMajoracao_moa = ValLimiteMajoracao_moa
      ' Last assignment. After it every property holds the argument it was given, while
      ' _ColumnNames stays Nothing until ColumnNames is first called.
      Me.PorcMajoracao_moa = PorcMajoracao_moa
   End Sub

             ''' <summary>
             ''' Every property below has this shape unless its comment says otherwise: the getter
             ''' returns the protected field, and the setter stores Value into it with no check or
             ''' side effect. Because each is Overridable, a derived class can change the behaviour
             ''' of a single value. That change reaches callers and the full constructor, but not
             ''' code that uses the protected fields directly.
             ''' </summary>
             Public Overridable Property NumMpprj_moa() As Integer
      Get
         ' Integer, so it cannot be Nothing; after the parameterless constructor it reads 0, which
         ' cannot be told apart from a stored 0.
         Return _NumMpprj_moa
      End Get            
      Set(ByVal Value As Integer)
         _NumMpprj_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Cannot hold Nothing; after the parameterless constructor it reads DateTime.MinValue. The
    ''' setter stores any DateTime as given, whatever Kind it carries, without conversion.
    ''' </summary>
    Public Overridable Property DataSaldo_moa() As DateTime
      Get
         Return _DataSaldo_moa
      End Get            
      Set(ByVal Value As DateTime)
         _DataSaldo_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Returns whatever reference was stored, including Nothing, so callers that compare or format
    ''' it need their own Nothing check.
    ''' </summary>
    Public Overridable Property UsrCad_moa() As String
      Get
         Return _UsrCad_moa
      End Get            
      Set(ByVal Value As String)
         _UsrCad_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Separate from DataSaldo_moa; setting one never changes the other, and the class requires no
    ''' order between them.
    ''' </summary>
    Public Overridable Property DataCad_moa() As DateTime
      Get
         Return _DataCad_moa
      End Get            
      Set(ByVal Value As DateTime)
         _DataCad_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Example: setting 5 stores 5 and getting returns 5; the Double comes back exactly as it went
    ''' in, with no rounding or scaling.
    ''' </summary>
    Public Overridable Property PorcCorrecao_moa() As Double
      Get
         Return _PorcCorrecao_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcCorrecao_moa = Value
      End Set
   End Property

    Public Overridable Property ValCustoOrcado_moa() As Double
      Get
         Return _ValCustoOrcado_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCustoOrcado_moa = Value
      End Set
   End Property

    Public Overridable Property ValCustoIncorrido_moa() As Double
      Get
         Return _ValCustoIncorrido_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCustoIncorrido_moa = Value
      End Set
   End Property

    Public Overridable Property ValCustoOrcadoAjuste_moa() As Double
      Get
         Return _ValCustoOrcadoAjuste_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCustoOrcadoAjuste_moa = Value
      End Set
   End Property

    Public Overridable Property ValCustoOrcadoAtualizado_moa() As Double
      Get
         Return _ValCustoOrcadoAtualizado_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCustoOrcadoAtualizado_moa = Value
      End Set
   End Property

    Public Overridable Property PorcObraComplet_moa() As Double
      Get
         Return _PorcObraComplet_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcObraComplet_moa = Value
      End Set
   End Property

    Public Overridable Property ValSaldoImovConst_moa() As Double
      Get
         Return _ValSaldoImovConst_moa
      End Get            
      Set(ByVal Value As Double)
         _ValSaldoImovConst_moa = Value
      End Set
   End Property

    Public Overridable Property ValConstComisMes_moa() As Double
      Get
         Return _ValConstComisMes_moa
      End Get            
      Set(ByVal Value As Double)
         _ValConstComisMes_moa = Value
      End Set
   End Property

    Public Overridable Property ValSaldoComis_moa() As Double
      Get
         Return _ValSaldoComis_moa
      End Get            
      Set(ByVal Value As Double)
         _ValSaldoComis_moa = Value
      End Set
   End Property

    Public Overridable Property PorcCustoImovelVend_moa() As Double
      Get
         Return _PorcCustoImovelVend_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcCustoImovelVend_moa = Value
      End Set
   End Property

    Public Overridable Property ValPermutaTer_moa() As Double
      Get
         Return _ValPermutaTer_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPermutaTer_moa = Value
      End Set
   End Property

    Public Overridable Property ValPermutaBaixa_moa() As Double
      Get
         Return _ValPermutaBaixa_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPermutaBaixa_moa = Value
      End Set
   End Property

    Public Overridable Property ValSaldoIniComis_moa() As Double
      Get
         Return _ValSaldoIniComis_moa
      End Get            
      Set(ByVal Value As Double)
         _ValSaldoIniComis_moa = Value
      End Set
   End Property

    Public Overridable Property ValCustoIncorridoAcum_moa() As Double
      Get
         Return _ValCustoIncorridoAcum_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCustoIncorridoAcum_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Boolean properties such as this one read False when never set; there is no separate unset
    ''' state for them, unlike ConsiderarCurvaDeObra_moa.
    ''' </summary>
    Public Overridable Property AvpAteHabite_moa() As Boolean
      Get
         Return _AvpAteHabite_moa
      End Get            
      Set(ByVal Value As Boolean)
         _AvpAteHabite_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Exposes the Nullable Int16 field as a plain Int16, so callers never see the no-value state
    ''' except as an exception from the getter.
    ''' </summary>
    Public Overridable Property AvpTipoDesc_moa() As Int16
      Get
         ' Value throws InvalidOperationException when the field has no value, as it does after
         ' the parameterless constructor until the setter runs; otherwise the stored number is
         ' returned unchanged. Example: after New(), reading this throws; after setting it to 3,
         ' it returns 3.
         Return _AvpTipoDesc_moa.Value
      End Get            
      Set(ByVal Value As Int16)
         ' Always stores a value, so once any number, including 0, has been set, this property
         ' never throws again on this instance; no setter path leads back to the no-value state.
         _AvpTipoDesc_moa = New System.Nullable(Of Int16)(Value)
      End Set
   End Property

    ''' <summary>
    ''' Same Nullable pattern as AvpTipoDesc_moa, but over Double.
    ''' </summary>
    Public Overridable Property ValAvpTaxaDesc_moa() As Double
      Get
         ' Throws InvalidOperationException while the field has no value, whereas the ordinary
         ' Double properties read 0 when unset.
         Return _ValAvpTaxaDesc_moa.Value
      End Get            
      Set(ByVal Value As Double)
         ' Wraps the argument, so the field always has a value afterwards; NaN or an infinity is
         ' wrapped and stored like any other Double.
         _ValAvpTaxaDesc_moa = New System.Nullable(Of Double)(Value)
      End Set
   End Property

    Public Overridable Property ValTotClienteResolucao_moa() As Double
      Get
         Return _ValTotClienteResolucao_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotClienteResolucao_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotFimCliente_moa() As Double
      Get
         Return _ValTotFimCliente_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotFimCliente_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotFimAdiantCli_moa() As Double
      Get
         Return _ValTotFimAdiantCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotFimAdiantCli_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Porc properties such as this one are stored as Double like the Val properties. Nothing in
    ''' the class ties a Porc property to any Val property, so setting one never updates another.
    ''' </summary>
    Public Overridable Property PorcBaseIRPJ_moa() As Double
      Get
         Return _PorcBaseIRPJ_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcBaseIRPJ_moa = Value
      End Set
   End Property

    Public Overridable Property PorcBaseCSLL_moa() As Double
      Get
         Return _PorcBaseCSLL_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcBaseCSLL_moa = Value
      End Set
   End Property

    Public Overridable Property PorcAliqIRPJ_moa() As Double
      Get
         Return _PorcAliqIRPJ_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcAliqIRPJ_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Names here come in groups of four that differ only in one part, for example this one with
    ''' ValCSLLImpDif_moa, ValPISImpDif_moa and ValCOFINSImpDif_moa. Each of the four has its own
    ''' field, and setting one leaves the other three unchanged.
    ''' </summary>
    Public Overridable Property ValIrpjImpDif_moa() As Double
      Get
         Return _ValIrpjImpDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIrpjImpDif_moa = Value
      End Set
   End Property

    Public Overridable Property PorcAliqCSLL_moa() As Double
      Get
         Return _PorcAliqCSLL_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcAliqCSLL_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLImpDif_moa() As Double
      Get
         Return _ValCSLLImpDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLImpDif_moa = Value
      End Set
   End Property

    Public Overridable Property PorcAliqPIS_moa() As Double
      Get
         Return _PorcAliqPIS_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcAliqPIS_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISImpDif_moa() As Double
      Get
         Return _ValPISImpDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISImpDif_moa = Value
      End Set
   End Property

    Public Overridable Property PorcAliqCOFINS_moa() As Double
      Get
         Return _PorcAliqCOFINS_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcAliqCOFINS_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSImpDif_moa() As Double
      Get
         Return _ValCOFINSImpDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSImpDif_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Although its name says accumulated, this value is only stored. No property here adds to it,
    ''' so setting ValTotRecContrMes_moa or any other property leaves it as it was.
    ''' </summary>
    Public Overridable Property ValTotRecContrAcumulada_moa() As Double
      Get
         Return _ValTotRecContrAcumulada_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrAcumulada_moa = Value
      End Set
   End Property

    Public Overridable Property ValLimiteAdicIRPJ_moa() As Double
      Get
         Return _ValLimiteAdicIRPJ_moa
      End Get            
      Set(ByVal Value As Double)
         _ValLimiteAdicIRPJ_moa = Value
      End Set
   End Property

    Public Overridable Property PorcAliqAdicIRPJ_moa() As Double
      Get
         Return _PorcAliqAdicIRPJ_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcAliqAdicIRPJ_moa = Value
      End Set
   End Property

    Public Overridable Property ValAdicIrpjImpDif_moa() As Double
      Get
         Return _ValAdicIrpjImpDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValAdicIrpjImpDif_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrMes_moa() As Double
      Get
         Return _ValTotRecContrMes_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrMes_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotFimClienteMes_moa() As Double
      Get
         Return _ValTotFimClienteMes_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotFimClienteMes_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrMesDistrato_moa() As Double
      Get
         Return _ValTotRecContrMesDistrato_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrMesDistrato_moa = Value
      End Set
   End Property

    Public Overridable Property ValIrpjResultadoDif_moa() As Double
      Get
         Return _ValIrpjResultadoDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIrpjResultadoDif_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLResultadoDif_moa() As Double
      Get
         Return _ValCSLLResultadoDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLResultadoDif_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISResultadoDif_moa() As Double
      Get
         Return _ValPISResultadoDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISResultadoDif_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSResultadoDif_moa() As Double
      Get
         Return _ValCOFINSResultadoDif_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSResultadoDif_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Plain Boolean flag. Nothing in this class reads any of its flags, so True or False here
    ''' changes none of the other stored values.
    ''' </summary>
    Public Overridable Property CalculaRETposHabitese_moa() As Boolean
      Get
         Return _CalculaRETposHabitese_moa
      End Get            
      Set(ByVal Value As Boolean)
         _CalculaRETposHabitese_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Stored like the flag above; nothing in this class branches on it.
    ''' </summary>
    Public Overridable Property CalculoAVPpeloPOC_moa() As Boolean
      Get
         Return _CalculoAVPpeloPOC_moa
      End Get            
      Set(ByVal Value As Boolean)
         _CalculoAVPpeloPOC_moa = Value
      End Set
   End Property

    Public Overridable Property PorcProvManutencao_moa() As Double
      Get
         Return _PorcProvManutencao_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcProvManutencao_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' A plain Double over a Nullable field, which makes it behave unlike the ordinary Double
    ''' properties around it when the object came from the parameterless constructor.
    ''' </summary>
    Public Overridable Property ValTotClienteResolucaoLongo_moa() As Double
      Get
         ' Throws InvalidOperationException until a value has been set, either through this setter
         ' or through the full constructor.
         Return _ValTotClienteResolucaoLongo_moa.Value
      End Get            
      Set(ByVal Value As Double)
         ' Wraps the argument in a new Nullable, so a value of 0 still counts as set.
         _ValTotClienteResolucaoLongo_moa = New System.Nullable(Of Double)(Value)
      End Set
   End Property

    Public Overridable Property ValTotCustoIncorridoJurosFinanciamento_moa() As Double
      Get
         Return _ValTotCustoIncorridoJurosFinanciamento_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotCustoIncorridoJurosFinanciamento_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As Double
      Get
         Return _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoPrincipal_moa() As Double
      Get
         Return _ValTotRecContrPeriodoPrincipal_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoPrincipal_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoJuros_moa() As Double
      Get
         Return _ValTotRecContrPeriodoJuros_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoJuros_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoCorrecao_moa() As Double
      Get
         Return _ValTotRecContrPeriodoCorrecao_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoCorrecao_moa = Value
      End Set
   End Property

    Public Overridable Property ValProvManutAcumulado_moa() As Double
      Get
         Return _ValProvManutAcumulado_moa
      End Get            
      Set(ByVal Value As Double)
         _ValProvManutAcumulado_moa = Value
      End Set
   End Property

    Public Overridable Property ValProvMntApropriadaAcumulado_moa() As Double
      Get
         Return _ValProvMntApropriadaAcumulado_moa
      End Get            
      Set(ByVal Value As Double)
         _ValProvMntApropriadaAcumulado_moa = Value
      End Set
   End Property

    Public Overridable Property ConsiderarPermutaBaseImposto_moa() As Boolean
      Get
         Return _ConsiderarPermutaBaseImposto_moa
      End Get            
      Set(ByVal Value As Boolean)
         _ConsiderarPermutaBaseImposto_moa = Value
      End Set
   End Property

    Public Overridable Property PorcCIV_moa() As Double
      Get
         Return _PorcCIV_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcCIV_moa = Value
      End Set
   End Property

    Public Overridable Property AjusteRecebimento_moa() As Boolean
      Get
         Return _AjusteRecebimento_moa
      End Get            
      Set(ByVal Value As Boolean)
         _AjusteRecebimento_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' The Byte type limits the stored value to 0 through 255; the setter does not restrict which
    ''' values within that range are accepted.
    ''' </summary>
    Public Overridable Property TipoDataDeposito_moa() As Byte
      Get
         Return _TipoDataDeposito_moa
      End Get            
      Set(ByVal Value As Byte)
         _TipoDataDeposito_moa = Value
      End Set
   End Property

    Public Overridable Property UtilizarConfigRETVenda_moa() As Boolean
      Get
         Return _UtilizarConfigRETVenda_moa
      End Get            
      Set(ByVal Value As Boolean)
         _UtilizarConfigRETVenda_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecebeMes_moa() As Double
      Get
         Return _ValTotRecebeMes_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecebeMes_moa = Value
      End Set
   End Property

    Public Overridable Property ValIrpjImpCorrente_moa() As Double
      Get
         Return _ValIrpjImpCorrente_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIrpjImpCorrente_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLImpCorrente_moa() As Double
      Get
         Return _ValCSLLImpCorrente_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLImpCorrente_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISImpCorrente_moa() As Double
      Get
         Return _ValPISImpCorrente_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISImpCorrente_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSImpCorrente_moa() As Double
      Get
         Return _ValCOFINSImpCorrente_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSImpCorrente_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoTaxaBoleto_moa() As Double
      Get
         Return _ValTotRecContrPeriodoTaxaBoleto_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoTaxaBoleto_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoAcrescimo_moa() As Double
      Get
         Return _ValTotRecContrPeriodoAcrescimo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoAcrescimo_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoDescontoCusta_moa() As Double
      Get
         Return _ValTotRecContrPeriodoDescontoCusta_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoDescontoCusta_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoJurosAtraso_moa() As Double
      Get
         Return _ValTotRecContrPeriodoJurosAtraso_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoJurosAtraso_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoMulta_moa() As Double
      Get
         Return _ValTotRecContrPeriodoMulta_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoMulta_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As Double
      Get
         Return _ValTotRecContrPeriodoCorrecaoAtraso_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoCorrecaoAtraso_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoDesconto_moa() As Double
      Get
         Return _ValTotRecContrPeriodoDesconto_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoDesconto_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecContrPeriodoDescontoCondicional_moa() As Double
      Get
         Return _ValTotRecContrPeriodoDescontoCondicional_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecContrPeriodoDescontoCondicional_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Another Byte property with no list of allowed values in this class; any number from 0
    ''' through 255 is stored.
    ''' </summary>
    Public Overridable Property TipoRegraCurtoLongoPrazo_moa() As Byte
      Get
         Return _TipoRegraCurtoLongoPrazo_moa
      End Get            
      Set(ByVal Value As Byte)
         _TipoRegraCurtoLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValorCurtoPrazoAcumulado_moa() As Double
      Get
         Return _ValorCurtoPrazoAcumulado_moa
      End Get            
      Set(ByVal Value As Double)
         _ValorCurtoPrazoAcumulado_moa = Value
      End Set
   End Property

    Public Overridable Property ValorLongoPrazoAcumulado_moa() As Double
      Get
         Return _ValorLongoPrazoAcumulado_moa
      End Get            
      Set(ByVal Value As Double)
         _ValorLongoPrazoAcumulado_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Reads False when never set, the same as an explicit False, so this property cannot tell a
    ''' caller whether it was ever assigned.
    ''' </summary>
    Public Overridable Property Status_moa() As Boolean
      Get
         Return _Status_moa
      End Get            
      Set(ByVal Value As Boolean)
         _Status_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' The only Boolean property backed by a Nullable field. Code that copies every Boolean
    ''' property from an object built with the parameterless constructor will throw here rather than
    ''' copying False.
    ''' </summary>
    Public Overridable Property ConsiderarCurvaDeObra_moa() As Boolean
      Get
         ' Value throws InvalidOperationException when no value is held. Example: after New(),
         ' reading this throws; after setting False it returns False; after setting True it
         ' returns True.
         Return _ConsiderarCurvaDeObra_moa.Value
      End Get            
      Set(ByVal Value As Boolean)
         ' Always stores a value, so the field's no-value state exists only before the first set.
         _ConsiderarCurvaDeObra_moa = New System.Nullable(Of Boolean)(Value)
      End Set
   End Property

    Public Overridable Property ValTotiniReceitaContrato_moa() As Double
      Get
         Return _ValTotiniReceitaContrato_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotiniReceitaContrato_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotSaldoIniRecCorrMes_moa() As Double
      Get
         Return _ValTotSaldoIniRecCorrMes_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotSaldoIniRecCorrMes_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotRecebeAcum_moa() As Double
      Get
         Return _ValTotRecebeAcum_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotRecebeAcum_moa = Value
      End Set
   End Property

    Public Overridable Property ValTotAjusteRecebimento_moa() As Double
      Get
         Return _ValTotAjusteRecebimento_moa
      End Get            
      Set(ByVal Value As Double)
         _ValTotAjusteRecebimento_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Starts a block of names built from the prefixes IRPJ, PIS, COFINS and CSLL, grouped in fours
    ''' by a shared suffix. Each is an independent Double, so a reader who needs a total over a
    ''' group must add it up.
    ''' </summary>
    Public Overridable Property ValIRPJCurtoPrazo_moa() As Double
      Get
         Return _ValIRPJCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIRPJCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISCurtoPrazo_moa() As Double
      Get
         Return _ValPISCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSCurtoPrazo_moa() As Double
      Get
         Return _ValCOFINSCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLCurtoPrazo_moa() As Double
      Get
         Return _ValCSLLCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValIRPJLongoPrazo_moa() As Double
      Get
         Return _ValIRPJLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIRPJLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISLongoPrazo_moa() As Double
      Get
         Return _ValPISLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSLongoPrazo_moa() As Double
      Get
         Return _ValCOFINSLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLLongoPrazo_moa() As Double
      Get
         Return _ValCSLLLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLLongoPrazo_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Another group of four, named with AdiantamentoCli. It is distinct from the Diferido
    ''' AdiantamentoCli group further down, and the two groups must be filled separately.
    ''' </summary>
    Public Overridable Property ValIRPJAdiantamentoCli_moa() As Double
      Get
         Return _ValIRPJAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIRPJAdiantamentoCli_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISAdiantamentoCli_moa() As Double
      Get
         Return _ValPISAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISAdiantamentoCli_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSAdiantamentoCli_moa() As Double
      Get
         Return _ValCOFINSAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSAdiantamentoCli_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLAdiantamentoCli_moa() As Double
      Get
         Return _ValCSLLAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLAdiantamentoCli_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Same four-name grouping with Diferido in the name. These fields are separate from the
    ''' similarly named properties without Diferido, and setting one never alters its counterpart.
    ''' </summary>
    Public Overridable Property ValIRPJDiferidoCurtoPrazo_moa() As Double
      Get
         Return _ValIRPJDiferidoCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIRPJDiferidoCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISDiferidoCurtoPrazo_moa() As Double
      Get
         Return _ValPISDiferidoCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISDiferidoCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSDiferidoCurtoPrazo_moa() As Double
      Get
         Return _ValCOFINSDiferidoCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSDiferidoCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLDiferidoCurtoPrazo_moa() As Double
      Get
         Return _ValCSLLDiferidoCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLDiferidoCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValIRPJDiferidoLongoPrazo_moa() As Double
      Get
         Return _ValIRPJDiferidoLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIRPJDiferidoLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISDiferidoLongoPrazo_moa() As Double
      Get
         Return _ValPISDiferidoLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISDiferidoLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSDiferidoLongoPrazo_moa() As Double
      Get
         Return _ValCOFINSDiferidoLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSDiferidoLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLDiferidoLongoPrazo_moa() As Double
      Get
         Return _ValCSLLDiferidoLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLDiferidoLongoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValIRPJDiferidoAdiantamentoCli_moa() As Double
      Get
         Return _ValIRPJDiferidoAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValIRPJDiferidoAdiantamentoCli_moa = Value
      End Set
   End Property

    Public Overridable Property ValPISDiferidoAdiantamentoCli_moa() As Double
      Get
         Return _ValPISDiferidoAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValPISDiferidoAdiantamentoCli_moa = Value
      End Set
   End Property

    Public Overridable Property ValCOFINSDiferidoAdiantamentoCli_moa() As Double
      Get
         Return _ValCOFINSDiferidoAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCOFINSDiferidoAdiantamentoCli_moa = Value
      End Set
   End Property

    Public Overridable Property ValCSLLDiferidoAdiantamentoCli_moa() As Double
      Get
         Return _ValCSLLDiferidoAdiantamentoCli_moa
      End Get            
      Set(ByVal Value As Double)
         _ValCSLLDiferidoAdiantamentoCli_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Only the IRPJ prefix has these Adic properties, so the other three prefixes in the groups
    ''' above have no Adic counterpart.
    ''' </summary>
    Public Overridable Property ValAdicIRPJCurtoPrazo_moa() As Double
      Get
         Return _ValAdicIRPJCurtoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValAdicIRPJCurtoPrazo_moa = Value
      End Set
   End Property

    Public Overridable Property ValAdicIRPJLongoPrazo_moa() As Double
      Get
         Return _ValAdicIRPJLongoPrazo_moa
      End Get            
      Set(ByVal Value As Double)
         _ValAdicIRPJLongoPrazo_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Stands alone rather than in a group of four, and is stored with no link to
    ''' ValTotRecebeAcum_moa or any other property.
    ''' </summary>
    Public Overridable Property ValEstornoRecebAcumDistrato_moa() As Double
      Get
         Return _ValEstornoRecebAcumDistrato_moa
      End Get            
      Set(ByVal Value As Double)
         _ValEstornoRecebAcumDistrato_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Paired with PorcBaseCSLLExcedente_moa below by name only; the two are set separately, and
    ''' the class keeps them neither equal nor ordered.
    ''' </summary>
    Public Overridable Property PorcBaseIRPJExcedente_moa() As Double
      Get
         Return _PorcBaseIRPJExcedente_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcBaseIRPJExcedente_moa = Value
      End Set
   End Property

    Public Overridable Property PorcBaseCSLLExcedente_moa() As Double
      Get
         Return _PorcBaseCSLLExcedente_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcBaseCSLLExcedente_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' No relation is enforced between this value and PorcMajoracao_moa below or any other value; a
    ''' stored 0 is kept as 0 and is not treated as unset.
    ''' </summary>
    Public Overridable Property ValLimiteMajoracao_moa() As Double
      Get
         Return _ValLimiteMajoracao_moa
      End Get            
      Set(ByVal Value As Double)
         _ValLimiteMajoracao_moa = Value
      End Set
   End Property

    ''' <summary>
    ''' Last value property. A new value needs a field, a property and a constructor parameter kept
    ''' in matching positions, because the constructor follows field order and the AutoDual
    ''' interface follows member order.
    ''' </summary>
    Public Overridable Property PorcMajoracao_moa() As Double
      Get
         Return _PorcMajoracao_moa
      End Get            
      Set(ByVal Value As Double)
         _PorcMajoracao_moa = Value
      End Set
   End Property

   ''' <summary>
   ''' Returns a column-names object that is created on first use and reused afterwards, so every
   ''' call on the same instance gets the same object.
   ''' </summary>
   Public Function ColumnNames() As _MapaOrcamentoAtualizado.MapaOrcamentoAtualizadoColumnNames
       ' The first call finds the cache empty and creates the object; later calls skip this block.
       ' Nothing here resets the cache, so if a caller changes the returned object, later calls
       ' see that change.
       If _ColumnNames Is Nothing Then
           _ColumnNames = New _MapaOrcamentoAtualizado.MapaOrcamentoAtualizadoColumnNames
       End If
       ' Never returns Nothing, because the block above fills the cache whenever it is empty.
       Return _ColumnNames
   End Function

   End Class
