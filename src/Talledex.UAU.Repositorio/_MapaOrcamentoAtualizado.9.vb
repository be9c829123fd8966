' Copies one row of the entity's current default view into a MapaOrcamentoAtualizadoInfo object,
' and supplies named, typed ADODB parameters for the same columns. GetInfoData reads each column
' through the entity member of the same name and stores it in the like-named info property. Four
' columns are tested with IsColumnNull first, and a new info object is returned whether or not a
' row was there. The nested Parameters class holds no state: each shared property builds its
' parameter through CriaADODBAParameter when read, named '@' plus the column name. The two halves
' are tied together only by column names spelled alike.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB

Partial Public MustInherit Class _MapaOrcamentoAtualizado

    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Métodos "

    ''' <summary>
    ''' Builds the info from whichever row the default view points at when called, so the caller
    ''' must first move the view to the wanted row. The method makes no move call of its own. Each
    ''' call creates its own info object, so two calls on the same row give two separate objects
    ''' with equal contents. Reading another row means moving the view and calling again.
    ''' </summary>
    Public Function GetInfoData() As MapaOrcamentoAtualizadoInfo

        ' Created before the row test, so every normal return hands back a non-null object,
        ' including the empty-view path. A caller can tell that case apart only by the values left
        ' unset.
        Dim info As New MapaOrcamentoAtualizadoInfo

        ' In ADODB, EOF or BOF is true when the view has no current row. This condition skips the
        ' copy just in that case, and the caller gets an info with no fields set from the data.
        ' Because of AndAlso, the view is read only when neither flag is set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Each assignment reads one column of the current row through the entity member of the
            ' same name. No line reads a value set by another line, so the order of the
            ' assignments carries no meaning. Moving lines around within the If block changes
            ' nothing.
            info.NumMpprj_moa = NumMpprj_moa
            info.DataSaldo_moa = DataSaldo_moa
            info.UsrCad_moa = UsrCad_moa
            info.DataCad_moa = DataCad_moa
            info.PorcCorrecao_moa = PorcCorrecao_moa
            info.ValCustoOrcado_moa = ValCustoOrcado_moa
            info.ValCustoIncorrido_moa = ValCustoIncorrido_moa
            info.ValCustoOrcadoAjuste_moa = ValCustoOrcadoAjuste_moa
            info.ValCustoOrcadoAtualizado_moa = ValCustoOrcadoAtualizado_moa
            info.PorcObraComplet_moa = PorcObraComplet_moa
            info.ValSaldoImovConst_moa = ValSaldoImovConst_moa
            info.ValConstComisMes_moa = ValConstComisMes_moa
            info.ValSaldoComis_moa = ValSaldoComis_moa
            info.PorcCustoImovelVend_moa = PorcCustoImovelVend_moa
            info.ValPermutaTer_moa = ValPermutaTer_moa
            info.ValPermutaBaixa_moa = ValPermutaBaixa_moa
            info.ValSaldoIniComis_moa = ValSaldoIniComis_moa
            info.ValCustoIncorridoAcum_moa = ValCustoIncorridoAcum_moa
            ' Every assignment without an IsColumnNull test has no null check of its own. What the
            ' info gets for a null in such a column depends entirely on the entity member. The
            ' four guarded columns behave differently.
            info.AvpAteHabite_moa = AvpAteHabite_moa

            ' When the column is null, the info property is not assigned and keeps the value
            ' MapaOrcamentoAtualizadoInfo gives it on creation.
            If Not IsColumnNull("AvpTipoDesc_moa") Then
                ' IsColumnNull is matched by a string, so that string must be spelled exactly like
                ' the column. A mismatch would test a different name from the one this line reads.
                info.AvpTipoDesc_moa = AvpTipoDesc_moa
            End If

            ' Example: a row holding a ValAvpTaxaDesc_moa of 0.5 but a null AvpTipoDesc_moa skips
            ' the block above and enters this one. The info ends up with the rate set to 0.5 and
            ' the discount type left at its initial value.
            If Not IsColumnNull("ValAvpTaxaDesc_moa") Then
                info.ValAvpTaxaDesc_moa = ValAvpTaxaDesc_moa
            End If

            ' ValTotClienteResolucao_moa is read without a null check, while
            ' ValTotClienteResolucaoLongo_moa further down is guarded. The two can therefore
            ' differ in what the info receives for a null.
            info.ValTotClienteResolucao_moa = ValTotClienteResolucao_moa
            info.ValTotFimCliente_moa = ValTotFimCliente_moa
            info.ValTotFimAdiantCli_moa = ValTotFimAdiantCli_moa
            ' The Porc columns here, through PorcAliqCOFINS_moa, are interleaved with Val columns.
            ' In Parameters the Porc ones are built with the trailing pair 18 and 15, and the Val
            ' ones with 18 and 6.
            info.PorcBaseIRPJ_moa = PorcBaseIRPJ_moa
            info.PorcBaseCSLL_moa = PorcBaseCSLL_moa
            info.PorcAliqIRPJ_moa = PorcAliqIRPJ_moa
            info.ValIrpjImpDif_moa = ValIrpjImpDif_moa
            info.PorcAliqCSLL_moa = PorcAliqCSLL_moa
            info.ValCSLLImpDif_moa = ValCSLLImpDif_moa
            info.PorcAliqPIS_moa = PorcAliqPIS_moa
            info.ValPISImpDif_moa = ValPISImpDif_moa
            info.PorcAliqCOFINS_moa = PorcAliqCOFINS_moa
            info.ValCOFINSImpDif_moa = ValCOFINSImpDif_moa
            ' The ValTotRecContr columns are read in several separate spots rather than together.
            ' None depends on another, so regrouping them would not change the result.
            info.ValTotRecContrAcumulada_moa = ValTotRecContrAcumulada_moa
            info.ValLimiteAdicIRPJ_moa = ValLimiteAdicIRPJ_moa
            info.PorcAliqAdicIRPJ_moa = PorcAliqAdicIRPJ_moa
            info.ValAdicIrpjImpDif_moa = ValAdicIrpjImpDif_moa
            info.ValTotRecContrMes_moa = ValTotRecContrMes_moa
            info.ValTotFimClienteMes_moa = ValTotFimClienteMes_moa
            info.ValTotRecContrMesDistrato_moa = ValTotRecContrMesDistrato_moa
            info.ValIrpjResultadoDif_moa = ValIrpjResultadoDif_moa
            info.ValCSLLResultadoDif_moa = ValCSLLResultadoDif_moa
            info.ValPISResultadoDif_moa = ValPISResultadoDif_moa
            info.ValCOFINSResultadoDif_moa = ValCOFINSResultadoDif_moa
            ' CalculaRETposHabitese_moa and CalculoAVPpeloPOC_moa match Bit parameters in
            ' Parameters. They are copied with no null test, like AvpAteHabite_moa above.
            info.CalculaRETposHabitese_moa = CalculaRETposHabitese_moa
            info.CalculoAVPpeloPOC_moa = CalculoAVPpeloPOC_moa
            info.PorcProvManutencao_moa = PorcProvManutencao_moa

            ' Third guarded column. When it is null, a caller cannot distinguish the info's
            ' initial value from a stored value that happens to equal it.
            If Not IsColumnNull("ValTotClienteResolucaoLongo_moa") Then
                info.ValTotClienteResolucaoLongo_moa = ValTotClienteResolucaoLongo_moa
            End If

            ' The plain and Acumulado ValTotCustoIncorridoJurosFinanciamento columns are copied
            ' independently. No total is recomputed here, so the accumulated value is exactly what
            ' the row stores.
            info.ValTotCustoIncorridoJurosFinanciamento_moa = ValTotCustoIncorridoJurosFinanciamento_moa
            info.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa = ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa
            info.ValTotRecContrPeriodoPrincipal_moa = ValTotRecContrPeriodoPrincipal_moa
            info.ValTotRecContrPeriodoJuros_moa = ValTotRecContrPeriodoJuros_moa
            info.ValTotRecContrPeriodoCorrecao_moa = ValTotRecContrPeriodoCorrecao_moa
            info.ValProvManutAcumulado_moa = ValProvManutAcumulado_moa
            info.ValProvMntApropriadaAcumulado_moa = ValProvMntApropriadaAcumulado_moa
            ' ConsiderarPermutaBaseImposto_moa, AjusteRecebimento_moa and
            ' UtilizarConfigRETVenda_moa match Bit parameters, and TipoDataDeposito_moa matches a
            ' TinyInt one. These four therefore hold flags or small integers rather than doubles.
            info.ConsiderarPermutaBaseImposto_moa = ConsiderarPermutaBaseImposto_moa
            info.PorcCIV_moa = PorcCIV_moa
            info.AjusteRecebimento_moa = AjusteRecebimento_moa
            info.TipoDataDeposito_moa = TipoDataDeposito_moa
            info.UtilizarConfigRETVenda_moa = UtilizarConfigRETVenda_moa
            info.ValTotRecebeMes_moa = ValTotRecebeMes_moa
            info.ValIrpjImpCorrente_moa = ValIrpjImpCorrente_moa
            info.ValCSLLImpCorrente_moa = ValCSLLImpCorrente_moa
            info.ValPISImpCorrente_moa = ValPISImpCorrente_moa
            info.ValCOFINSImpCorrente_moa = ValCOFINSImpCorrente_moa
            ' The ValTotRecContrPeriodo columns from TaxaBoleto to DescontoCondicional are copied
            ' one by one. The method adds none of them up, so any sum of them has to be computed
            ' by the caller.
            info.ValTotRecContrPeriodoTaxaBoleto_moa = ValTotRecContrPeriodoTaxaBoleto_moa
            info.ValTotRecContrPeriodoAcrescimo_moa = ValTotRecContrPeriodoAcrescimo_moa
            info.ValTotRecContrPeriodoDescontoCusta_moa = ValTotRecContrPeriodoDescontoCusta_moa
            info.ValTotRecContrPeriodoJurosAtraso_moa = ValTotRecContrPeriodoJurosAtraso_moa
            info.ValTotRecContrPeriodoMulta_moa = ValTotRecContrPeriodoMulta_moa
            info.ValTotRecContrPeriodoCorrecaoAtraso_moa = ValTotRecContrPeriodoCorrecaoAtraso_moa
            info.ValTotRecContrPeriodoDesconto_moa = ValTotRecContrPeriodoDesconto_moa
            info.ValTotRecContrPeriodoDescontoCondicional_moa = ValTotRecContrPeriodoDescontoCondicional_moa
            info.TipoRegraCurtoLongoPrazo_moa = TipoRegraCurtoLongoPrazo_moa
            info.ValorCurtoPrazoAcumulado_moa = ValorCurtoPrazoAcumulado_moa
            info.ValorLongoPrazoAcumulado_moa = ValorLongoPrazoAcumulado_moa
            info.Status_moa = Status_moa
            ' Fourth and last guarded column. It is tested by name in the same way as the other
            ' three.
            If Not IsColumnNull("ConsiderarCurvaDeObra_moa") Then
                info.ConsiderarCurvaDeObra_moa = ConsiderarCurvaDeObra_moa
            End If
            ' All remaining assignments through PorcMajoracao_moa are unguarded.
            info.ValTotiniReceitaContrato_moa = ValTotiniReceitaContrato_moa
            info.ValTotSaldoIniRecCorrMes_moa = ValTotSaldoIniRecCorrMes_moa
            info.ValTotRecebeAcum_moa = ValTotRecebeAcum_moa
            info.ValTotAjusteRecebimento_moa = ValTotAjusteRecebimento_moa
            ' The CurtoPrazo, LongoPrazo, AdiantamentoCli and their Diferido groups each list
            ' IRPJ, PIS, COFINS and CSLL in that same order. A missing tax in any group is easy to
            ' spot by keeping that pattern.
            info.ValIRPJCurtoPrazo_moa = ValIRPJCurtoPrazo_moa
            info.ValPISCurtoPrazo_moa = ValPISCurtoPrazo_moa
            info.ValCOFINSCurtoPrazo_moa = ValCOFINSCurtoPrazo_moa
            info.ValCSLLCurtoPrazo_moa = ValCSLLCurtoPrazo_moa
            info.ValIRPJLongoPrazo_moa = ValIRPJLongoPrazo_moa
            info.ValPISLongoPrazo_moa = ValPISLongoPrazo_moa
            info.ValCOFINSLongoPrazo_moa = ValCOFINSLongoPrazo_moa
            info.ValCSLLLongoPrazo_moa = ValCSLLLongoPrazo_moa
            info.ValIRPJAdiantamentoCli_moa = ValIRPJAdiantamentoCli_moa
            info.ValPISAdiantamentoCli_moa = ValPISAdiantamentoCli_moa
            info.ValCOFINSAdiantamentoCli_moa = ValCOFINSAdiantamentoCli_moa
            info.ValCSLLAdiantamentoCli_moa = ValCSLLAdiantamentoCli_moa
            info.ValIRPJDiferidoCurtoPrazo_moa = ValIRPJDiferidoCurtoPrazo_moa
            info.ValPISDiferidoCurtoPrazo_moa = ValPISDiferidoCurtoPrazo_moa
            info.ValCOFINSDiferidoCurtoPrazo_moa = ValCOFINSDiferidoCurtoPrazo_moa
            info.ValCSLLDiferidoCurtoPrazo_moa = ValCSLLDiferidoCurtoPrazo_moa
            info.ValIRPJDiferidoLongoPrazo_moa = ValIRPJDiferidoLongoPrazo_moa
            info.ValPISDiferidoLongoPrazo_moa = ValPISDiferidoLongoPrazo_moa
            info.ValCOFINSDiferidoLongoPrazo_moa = ValCOFINSDiferidoLongoPrazo_moa
            info.ValCSLLDiferidoLongoPrazo_moa = ValCSLLDiferidoLongoPrazo_moa
            info.ValIRPJDiferidoAdiantamentoCli_moa = ValIRPJDiferidoAdiantamentoCli_moa
            info.ValPISDiferidoAdiantamentoCli_moa = ValPISDiferidoAdiantamentoCli_moa
            info.ValCOFINSDiferidoAdiantamentoCli_moa = ValCOFINSDiferidoAdiantamentoCli_moa
            info.ValCSLLDiferidoAdiantamentoCli_moa = ValCSLLDiferidoAdiantamentoCli_moa
            info.ValAdicIRPJCurtoPrazo_moa = ValAdicIRPJCurtoPrazo_moa
            info.ValAdicIRPJLongoPrazo_moa = ValAdicIRPJLongoPrazo_moa
            ' The last five columns, from ValEstornoRecebAcumDistrato_moa to PorcMajoracao_moa,
            ' are likewise copied as read, with no check or conversion.
            info.ValEstornoRecebAcumDistrato_moa = ValEstornoRecebAcumDistrato_moa
            info.PorcBaseIRPJExcedente_moa = PorcBaseIRPJExcedente_moa
            info.PorcBaseCSLLExcedente_moa = PorcBaseCSLLExcedente_moa
            info.ValLimiteMajoracao_moa = ValLimiteMajoracao_moa
            ' Last column copied. Anything added after it must also sit inside the If block, or it
            ' would be read even when the view has no current row.
            info.PorcMajoracao_moa = PorcMajoracao_moa

        End If

        ' The entity keeps no reference to info once this returns. Changing the returned object
        ' therefore does not alter the entity or its view.
        Return info

    End Function

#End Region

#Region " Parameters "

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Parameters is marked ComVisible(False), so COM clients do not see it. Each property is
        ''' Shared and ReadOnly, and its getter calls CriaADODBAParameter on every read. No field
        ''' caches the result, so this class shares nothing between reads. Every parameter name is
        ''' '@' followed by the property's own name, and a typo there would send a name that no
        ''' longer matches the column.
        ''' </summary>
        Public Shared ReadOnly Property NumMpprj_moa() As UAUADODB.Parameter
            Get
                ' The SqlDbType calls for Int, DateTime, Bit, SmallInt and TinyInt columns all
                ' pass 0 as the third argument. Only the VarChar column passes a non-zero size.
                Return CriaADODBAParameter("@NumMpprj_moa", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataSaldo_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@DataSaldo_moa", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_moa() As UAUADODB.Parameter
            Get
                ' UsrCad_moa is the one VarChar column in this class and the only SqlDbType call
                ' with a size other than 0.
                Return CriaADODBAParameter("@UsrCad_moa", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_moa() As UAUADODB.Parameter
            Get
                ' Built the same way as DataSaldo_moa: DateTime with 0 as the third argument.
                Return CriaADODBAParameter("@DataCad_moa", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCorrecao_moa() As UAUADODB.Parameter
            Get
                ' Double columns use a different argument list: DataTypeEnum.adDouble from
                ' UAUADODB instead of a SqlDbType, plus two trailing numbers. PorcCorrecao_moa
                ' passes 8 and 5, a pair it shares with PorcObraComplet_moa,
                ' PorcCustoImovelVend_moa and PorcProvManutencao_moa.
                Return CriaADODBAParameter("@PorcCorrecao_moa", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValCustoOrcado_moa() As UAUADODB.Parameter
            Get
                ' Every Val column in this class passes 18 and 6. A new amount column built with
                ' the same pair stays consistent with the others.
                Return CriaADODBAParameter("@ValCustoOrcado_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCustoIncorrido_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCustoIncorrido_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCustoOrcadoAjuste_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCustoOrcadoAjuste_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCustoOrcadoAtualizado_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCustoOrcadoAtualizado_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcObraComplet_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcObraComplet_moa", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValSaldoImovConst_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValSaldoImovConst_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValConstComisMes_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValConstComisMes_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValSaldoComis_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValSaldoComis_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCustoImovelVend_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcCustoImovelVend_moa", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValPermutaTer_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValPermutaTer_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPermutaBaixa_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValPermutaBaixa_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValSaldoIniComis_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValSaldoIniComis_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCustoIncorridoAcum_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCustoIncorridoAcum_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property AvpAteHabite_moa() As UAUADODB.Parameter
            Get
                ' Bit is used for six flag columns: AvpAteHabite_moa, CalculaRETposHabitese_moa,
                ' CalculoAVPpeloPOC_moa, ConsiderarPermutaBaseImposto_moa, AjusteRecebimento_moa
                ' and UtilizarConfigRETVenda_moa.
                Return CriaADODBAParameter("@AvpAteHabite_moa", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AvpTipoDesc_moa() As UAUADODB.Parameter
            Get
                ' AvpTipoDesc_moa is the only SmallInt parameter. GetInfoData tests this column
                ' for null before copying it.
                Return CriaADODBAParameter("@AvpTipoDesc_moa", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValAvpTaxaDesc_moa() As UAUADODB.Parameter
            Get
                ' ValAvpTaxaDesc_moa is also guarded in GetInfoData, yet its parameter is built
                ' exactly like the other amounts. Nothing here marks it as nullable.
                Return CriaADODBAParameter("@ValAvpTaxaDesc_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotClienteResolucao_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotClienteResolucao_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotFimCliente_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotFimCliente_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotFimAdiantCli_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotFimAdiantCli_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseIRPJ_moa() As UAUADODB.Parameter
            Get
                ' PorcBaseIRPJ_moa through PorcAliqAdicIRPJ_moa pass 18 and 15, not the 8 and 5 of
                ' the earlier Porc columns. The pair for a new column must come from its
                ' neighbours in the same group rather than from the prefix alone.
                Return CriaADODBAParameter("@PorcBaseIRPJ_moa", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCSLL_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcBaseCSLL_moa", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqIRPJ_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcAliqIRPJ_moa", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValIrpjImpDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValIrpjImpDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqCSLL_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcAliqCSLL_moa", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValCSLLImpDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCSLLImpDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqPIS_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcAliqPIS_moa", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValPISImpDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValPISImpDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqCOFINS_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcAliqCOFINS_moa", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValCOFINSImpDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCOFINSImpDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrAcumulada_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecContrAcumulada_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValLimiteAdicIRPJ_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValLimiteAdicIRPJ_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqAdicIRPJ_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcAliqAdicIRPJ_moa", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValAdicIrpjImpDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValAdicIrpjImpDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrMes_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecContrMes_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotFimClienteMes_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotFimClienteMes_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrMesDistrato_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecContrMesDistrato_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIrpjResultadoDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValIrpjResultadoDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCSLLResultadoDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCSLLResultadoDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPISResultadoDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValPISResultadoDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCOFINSResultadoDif_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCOFINSResultadoDif_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CalculaRETposHabitese_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CalculaRETposHabitese_moa", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CalculoAVPpeloPOC_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CalculoAVPpeloPOC_moa", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcProvManutencao_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PorcProvManutencao_moa", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotClienteResolucaoLongo_moa() As UAUADODB.Parameter
            Get
                ' Guarded in GetInfoData, but built like any other amount with 18 and 6.
                Return CriaADODBAParameter("@ValTotClienteResolucaoLongo_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotCustoIncorridoJurosFinanciamento_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrPeriodoPrincipal_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecContrPeriodoPrincipal_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrPeriodoJuros_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecContrPeriodoJuros_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrPeriodoCorrecao_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecContrPeriodoCorrecao_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvManutAcumulado_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValProvManutAcumulado_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvMntApropriadaAcumulado_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValProvMntApropriadaAcumulado_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ConsiderarPermutaBaseImposto_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ConsiderarPermutaBaseImposto_moa", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCIV_moa() As UAUADODB.Parameter
            Get
                ' PorcCIV_moa is the only column passing 22 and 15, the widest pair in this class.
                Return CriaADODBAParameter("@PorcCIV_moa", DataTypeEnum.adDouble, 22, 15)
            End Get
        End Property

        Public Shared ReadOnly Property AjusteRecebimento_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@AjusteRecebimento_moa", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDataDeposito_moa() As UAUADODB.Parameter
            Get
                ' TipoDataDeposito_moa is the only TinyInt parameter. SQL Server's tinyint holds 0
                ' through 255, so a value outside that range cannot be stored in the column.
                Return CriaADODBAParameter("@TipoDataDeposito_moa", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UtilizarConfigRETVenda_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@UtilizarConfigRETVenda_moa", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecebeMes_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecebeMes_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIrpjImpCorrente_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValIrpjImpCorrente_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCSLLImpCorrente_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCSLLImpCorrente_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPISImpCorrente_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValPISImpCorrente_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCOFINSImpCorrente_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValCOFINSImpCorrente_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValTotRecContrPeriodoTaxaBoleto_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa() As UAUADODB.Parameter
            Get
                ' Last parameter property. Each one follows the same shape: a Shared ReadOnly
                ' getter returning CriaADODBAParameter with '@' plus its own name.
                Return CriaADODBAParameter("@ValTotRecContrPeriodoAcrescimo_moa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    End Class

#End Region

End Class
