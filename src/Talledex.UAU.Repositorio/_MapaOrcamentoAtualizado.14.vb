' Inside the nested WhereClause class, supplies one read-only WhereParameter accessor per column
' of this entity, each built on first use and then reused. Every getter checks its own backing
' field. When that field is Nothing, the getter fills it from the TearOff member of the same name,
' then returns the stored object. Because the object is kept, a caller that reads the same
' property twice gets the same WhereParameter, so anything it sets through one read is visible
' through the next. No getter depends on another, so they can be read in any order, and only the
' ones actually read are ever created.
Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " WhereClause "

    Partial Public Class WhereClause

        ''' <summary>
        ''' This first property shows the lazy pattern that every property below repeats. It hands
        ''' back the WhereParameter for ValCSLLImpDif_moa and builds it only on the first read.
        ''' </summary>
        Public ReadOnly Property ValCSLLImpDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Nothing marks the never-requested state. Once the field holds an object, this
                ' branch is skipped and TearOff is not asked again for this property.
                If _ValCSLLImpDif_moa_W Is Nothing Then
                    ' The TearOff member read here has exactly the property's name. If a column is
                    ' renamed, the property, this member access and the backing field must all
                    ' change together. If only the property name changes, the getter keeps
                    ' returning the old column's parameter.
                    _ValCSLLImpDif_moa_W = TearOff.ValCSLLImpDif_moa
                End If
                ' Returns the stored reference rather than a new object, so every caller of this
                ' property shares one WhereParameter. The Is Nothing test above only compiles for
                ' a reference type.
                Return _ValCSLLImpDif_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy creation, for PorcAliqPIS_moa. Reading it touches only its own backing field
        ''' and leaves every other cached parameter as it was.
        ''' </summary>
        Public ReadOnly Property PorcAliqPIS_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                ' If TearOff.PorcAliqPIS_moa itself yields Nothing, the field stays Nothing and
                ' the next read goes back to TearOff. Caching only takes hold once a real object
                ' is returned.
                If _PorcAliqPIS_moa_W Is Nothing Then
                    _PorcAliqPIS_moa_W = TearOff.PorcAliqPIS_moa
                End If
                Return _PorcAliqPIS_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Each property owns a separate backing field. Creating ValPISImpDif_moa here leaves the
        ''' other fields at Nothing until their own properties are read.
        ''' </summary>
        Public ReadOnly Property ValPISImpDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISImpDif_moa_W Is Nothing Then
                    _ValPISImpDif_moa_W = TearOff.ValPISImpDif_moa
                End If
                Return _ValPISImpDif_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Being ReadOnly, the property gives callers no way to replace the cached parameter. They
        ''' can only fetch it and act on the object it returns.
        ''' </summary>
        Public ReadOnly Property PorcAliqCOFINS_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcAliqCOFINS_moa_W Is Nothing Then
                    _PorcAliqCOFINS_moa_W = TearOff.PorcAliqCOFINS_moa
                End If
                Return _PorcAliqCOFINS_moa_W
            End Get
        End Property

        ''' <summary>
        ''' A caller that reads ValCOFINSImpDif_moa twice gets one object. The first read calls
        ''' TearOff; the second finds the field set and goes straight to the return.
        ''' </summary>
        Public ReadOnly Property ValCOFINSImpDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSImpDif_moa_W Is Nothing Then
                    _ValCOFINSImpDif_moa_W = TearOff.ValCOFINSImpDif_moa
                End If
                Return _ValCOFINSImpDif_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Worked trace: the field starts as Nothing, so TearOff.ValTotRecContrAcumulada_moa is
        ''' assigned and returned. On the next call the field is not Nothing, so the very same value
        ''' comes back without touching TearOff.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrAcumulada_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrAcumulada_moa_W Is Nothing Then
                    _ValTotRecContrAcumulada_moa_W = TearOff.ValTotRecContrAcumulada_moa
                End If
                Return _ValTotRecContrAcumulada_moa_W
            End Get
        End Property

        ''' <summary>
        ''' When copying this block for a new column, the test, the assignment and the return must
        ''' all name the same field. If two existing fields are mixed up, it still compiles, but it
        ''' caches under one name and returns another.
        ''' </summary>
        Public ReadOnly Property ValLimiteAdicIRPJ_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValLimiteAdicIRPJ_moa_W Is Nothing Then
                    _ValLimiteAdicIRPJ_moa_W = TearOff.ValLimiteAdicIRPJ_moa
                End If
                Return _ValLimiteAdicIRPJ_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Reads of PorcAliqAdicIRPJ_moa and ValAdicIrpjImpDif_moa are independent; the order in
        ''' which they are first read has no effect on what either returns.
        ''' </summary>
        Public ReadOnly Property PorcAliqAdicIRPJ_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcAliqAdicIRPJ_moa_W Is Nothing Then
                    _PorcAliqAdicIRPJ_moa_W = TearOff.PorcAliqAdicIRPJ_moa
                End If
                Return _PorcAliqAdicIRPJ_moa_W
            End Get
        End Property

        Public ReadOnly Property ValAdicIrpjImpDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValAdicIrpjImpDif_moa_W Is Nothing Then
                    _ValAdicIrpjImpDif_moa_W = TearOff.ValAdicIrpjImpDif_moa
                End If
                Return _ValAdicIrpjImpDif_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing in these getters ever clears a backing field. Once ValTotRecContrMes_moa has
        ''' been built, every later read of this WhereClause instance returns that object.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrMes_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrMes_moa_W Is Nothing Then
                    _ValTotRecContrMes_moa_W = TearOff.ValTotRecContrMes_moa
                End If
                Return _ValTotRecContrMes_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotFimClienteMes_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotFimClienteMes_moa_W Is Nothing Then
                    _ValTotFimClienteMes_moa_W = TearOff.ValTotFimClienteMes_moa
                End If
                Return _ValTotFimClienteMes_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy creation for ValTotRecContrMesDistrato_moa. Its getter shares no state with
        ''' the ValTotRecContrMes_moa getter above, despite the similar names.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrMesDistrato_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrMesDistrato_moa_W Is Nothing Then
                    _ValTotRecContrMesDistrato_moa_W = TearOff.ValTotRecContrMesDistrato_moa
                End If
                Return _ValTotRecContrMesDistrato_moa_W
            End Get
        End Property

        ''' <summary>
        ''' This property and the three that follow handle a related set of columns one by one. No
        ''' getter derives its value from another; each goes only to its own TearOff member.
        ''' </summary>
        Public ReadOnly Property ValIrpjResultadoDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIrpjResultadoDif_moa_W Is Nothing Then
                    _ValIrpjResultadoDif_moa_W = TearOff.ValIrpjResultadoDif_moa
                End If
                Return _ValIrpjResultadoDif_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLResultadoDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLResultadoDif_moa_W Is Nothing Then
                    _ValCSLLResultadoDif_moa_W = TearOff.ValCSLLResultadoDif_moa
                End If
                Return _ValCSLLResultadoDif_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISResultadoDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISResultadoDif_moa_W Is Nothing Then
                    _ValPISResultadoDif_moa_W = TearOff.ValPISResultadoDif_moa
                End If
                Return _ValPISResultadoDif_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSResultadoDif_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSResultadoDif_moa_W Is Nothing Then
                    _ValCOFINSResultadoDif_moa_W = TearOff.ValCOFINSResultadoDif_moa
                End If
                Return _ValCOFINSResultadoDif_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Columns that look like switches, such as CalculaRETposHabitese_moa, get the same
        ''' WhereParameter type and the same caching as numeric ones. The getter carries no
        ''' knowledge of the column's data type.
        ''' </summary>
        Public ReadOnly Property CalculaRETposHabitese_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CalculaRETposHabitese_moa_W Is Nothing Then
                    _CalculaRETposHabitese_moa_W = TearOff.CalculaRETposHabitese_moa
                End If
                Return _CalculaRETposHabitese_moa_W
            End Get
        End Property

        Public ReadOnly Property CalculoAVPpeloPOC_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CalculoAVPpeloPOC_moa_W Is Nothing Then
                    _CalculoAVPpeloPOC_moa_W = TearOff.CalculoAVPpeloPOC_moa
                End If
                Return _CalculoAVPpeloPOC_moa_W
            End Get
        End Property

        ''' <summary>
        ''' For PorcProvManutencao_moa, as for every other property, a read that is never made never
        ''' creates a parameter. That keeps a WhereClause with few filters from building objects for
        ''' unused columns.
        ''' </summary>
        Public ReadOnly Property PorcProvManutencao_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcProvManutencao_moa_W Is Nothing Then
                    _PorcProvManutencao_moa_W = TearOff.PorcProvManutencao_moa
                End If
                Return _PorcProvManutencao_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotClienteResolucaoLongo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotClienteResolucaoLongo_moa_W Is Nothing Then
                    _ValTotClienteResolucaoLongo_moa_W = TearOff.ValTotClienteResolucaoLongo_moa
                End If
                Return _ValTotClienteResolucaoLongo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' The long property name must match both the backing field and the TearOff member exactly.
        ''' The pattern is purely name-for-name, with no shared lookup table that could map one name
        ''' to another.
        ''' </summary>
        Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotCustoIncorridoJurosFinanciamento_moa_W Is Nothing Then
                    _ValTotCustoIncorridoJurosFinanciamento_moa_W = TearOff.ValTotCustoIncorridoJurosFinanciamento_moa
                End If
                Return _ValTotCustoIncorridoJurosFinanciamento_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W Is Nothing Then
                    _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W = TearOff.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa
                End If
                Return _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W
            End Get
        End Property

        ''' <summary>
        ''' The ValTotRecContrPeriodo properties from here down are separate accessors for separate
        ''' columns. Filtering on one of them does not bring in the others.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoPrincipal_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoPrincipal_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoPrincipal_moa_W = TearOff.ValTotRecContrPeriodoPrincipal_moa
                End If
                Return _ValTotRecContrPeriodoPrincipal_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoJuros_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoJuros_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoJuros_moa_W = TearOff.ValTotRecContrPeriodoJuros_moa
                End If
                Return _ValTotRecContrPeriodoJuros_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoCorrecao_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoCorrecao_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoCorrecao_moa_W = TearOff.ValTotRecContrPeriodoCorrecao_moa
                End If
                Return _ValTotRecContrPeriodoCorrecao_moa_W
            End Get
        End Property

        Public ReadOnly Property ValProvManutAcumulado_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvManutAcumulado_moa_W Is Nothing Then
                    _ValProvManutAcumulado_moa_W = TearOff.ValProvManutAcumulado_moa
                End If
                Return _ValProvManutAcumulado_moa_W
            End Get
        End Property

        ''' <summary>
        ''' ValProvMntApropriadaAcumulado_moa follows the same test, assign and return sequence. Its
        ''' field is filled only on the first successful read.
        ''' </summary>
        Public ReadOnly Property ValProvMntApropriadaAcumulado_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvMntApropriadaAcumulado_moa_W Is Nothing Then
                    _ValProvMntApropriadaAcumulado_moa_W = TearOff.ValProvMntApropriadaAcumulado_moa
                End If
                Return _ValProvMntApropriadaAcumulado_moa_W
            End Get
        End Property

        ''' <summary>
        ''' ConsiderarPermutaBaseImposto_moa is cached like the rest. Anything a caller sets on the
        ''' returned object stays on it for later reads through this property.
        ''' </summary>
        Public ReadOnly Property ConsiderarPermutaBaseImposto_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ConsiderarPermutaBaseImposto_moa_W Is Nothing Then
                    _ConsiderarPermutaBaseImposto_moa_W = TearOff.ConsiderarPermutaBaseImposto_moa
                End If
                Return _ConsiderarPermutaBaseImposto_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcCIV_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcCIV_moa_W Is Nothing Then
                    _PorcCIV_moa_W = TearOff.PorcCIV_moa
                End If
                Return _PorcCIV_moa_W
            End Get
        End Property

        Public ReadOnly Property AjusteRecebimento_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AjusteRecebimento_moa_W Is Nothing Then
                    _AjusteRecebimento_moa_W = TearOff.AjusteRecebimento_moa
                End If
                Return _AjusteRecebimento_moa_W
            End Get
        End Property

        ''' <summary>
        ''' TipoDataDeposito_moa is cached on its own field in the same way. Reading this property
        ''' has no side effect beyond filling that one field.
        ''' </summary>
        Public ReadOnly Property TipoDataDeposito_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoDataDeposito_moa_W Is Nothing Then
                    _TipoDataDeposito_moa_W = TearOff.TipoDataDeposito_moa
                End If
                Return _TipoDataDeposito_moa_W
            End Get
        End Property

        Public ReadOnly Property UtilizarConfigRETVenda_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UtilizarConfigRETVenda_moa_W Is Nothing Then
                    _UtilizarConfigRETVenda_moa_W = TearOff.UtilizarConfigRETVenda_moa
                End If
                Return _UtilizarConfigRETVenda_moa_W
            End Get
        End Property

        ''' <summary>
        ''' A second caller reading ValTotRecebeMes_moa on the same WhereClause gets the object the
        ''' first caller received, including any settings already made on it.
        ''' </summary>
        Public ReadOnly Property ValTotRecebeMes_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecebeMes_moa_W Is Nothing Then
                    _ValTotRecebeMes_moa_W = TearOff.ValTotRecebeMes_moa
                End If
                Return _ValTotRecebeMes_moa_W
            End Get
        End Property

        Public ReadOnly Property ValIrpjImpCorrente_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIrpjImpCorrente_moa_W Is Nothing Then
                    _ValIrpjImpCorrente_moa_W = TearOff.ValIrpjImpCorrente_moa
                End If
                Return _ValIrpjImpCorrente_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLImpCorrente_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLImpCorrente_moa_W Is Nothing Then
                    _ValCSLLImpCorrente_moa_W = TearOff.ValCSLLImpCorrente_moa
                End If
                Return _ValCSLLImpCorrente_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISImpCorrente_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISImpCorrente_moa_W Is Nothing Then
                    _ValPISImpCorrente_moa_W = TearOff.ValPISImpCorrente_moa
                End If
                Return _ValPISImpCorrente_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSImpCorrente_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSImpCorrente_moa_W Is Nothing Then
                    _ValCOFINSImpCorrente_moa_W = TearOff.ValCOFINSImpCorrente_moa
                End If
                Return _ValCOFINSImpCorrente_moa_W
            End Get
        End Property

        ''' <summary>
        ''' From here the ValTotRecContrPeriodo accessors continue, each cached independently.
        ''' Adding another column of this family means adding one more block with a matching field
        ''' and TearOff member.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoTaxaBoleto_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoTaxaBoleto_moa_W = TearOff.ValTotRecContrPeriodoTaxaBoleto_moa
                End If
                Return _ValTotRecContrPeriodoTaxaBoleto_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoAcrescimo_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoAcrescimo_moa_W = TearOff.ValTotRecContrPeriodoAcrescimo_moa
                End If
                Return _ValTotRecContrPeriodoAcrescimo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoDescontoCusta_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoDescontoCusta_moa_W = TearOff.ValTotRecContrPeriodoDescontoCusta_moa
                End If
                Return _ValTotRecContrPeriodoDescontoCusta_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoJurosAtraso_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoJurosAtraso_moa_W = TearOff.ValTotRecContrPeriodoJurosAtraso_moa
                End If
                Return _ValTotRecContrPeriodoJurosAtraso_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoMulta_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoMulta_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoMulta_moa_W = TearOff.ValTotRecContrPeriodoMulta_moa
                End If
                Return _ValTotRecContrPeriodoMulta_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoCorrecaoAtraso_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoCorrecaoAtraso_moa_W = TearOff.ValTotRecContrPeriodoCorrecaoAtraso_moa
                End If
                Return _ValTotRecContrPeriodoCorrecaoAtraso_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoDesconto_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoDesconto_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoDesconto_moa_W = TearOff.ValTotRecContrPeriodoDesconto_moa
                End If
                Return _ValTotRecContrPeriodoDesconto_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecContrPeriodoDescontoCondicional_moa_W Is Nothing Then
                    _ValTotRecContrPeriodoDescontoCondicional_moa_W = TearOff.ValTotRecContrPeriodoDescontoCondicional_moa
                End If
                Return _ValTotRecContrPeriodoDescontoCondicional_moa_W
            End Get
        End Property

        ''' <summary>
        ''' TipoRegraCurtoLongoPrazo_moa and the two accumulated-value properties after it are
        ''' separate accessors. None of them reads the others or influences what the others return.
        ''' </summary>
        Public ReadOnly Property TipoRegraCurtoLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoRegraCurtoLongoPrazo_moa_W Is Nothing Then
                    _TipoRegraCurtoLongoPrazo_moa_W = TearOff.TipoRegraCurtoLongoPrazo_moa
                End If
                Return _TipoRegraCurtoLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValorCurtoPrazoAcumulado_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorCurtoPrazoAcumulado_moa_W Is Nothing Then
                    _ValorCurtoPrazoAcumulado_moa_W = TearOff.ValorCurtoPrazoAcumulado_moa
                End If
                Return _ValorCurtoPrazoAcumulado_moa_W
            End Get
        End Property

        Public ReadOnly Property ValorLongoPrazoAcumulado_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorLongoPrazoAcumulado_moa_W Is Nothing Then
                    _ValorLongoPrazoAcumulado_moa_W = TearOff.ValorLongoPrazoAcumulado_moa
                End If
                Return _ValorLongoPrazoAcumulado_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Status_moa gets no special handling here. It is built lazily from TearOff and reused
        ''' exactly like the value columns around it.
        ''' </summary>
        Public ReadOnly Property Status_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Status_moa_W Is Nothing Then
                    _Status_moa_W = TearOff.Status_moa
                End If
                Return _Status_moa_W
            End Get
        End Property

        Public ReadOnly Property ConsiderarCurvaDeObra_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ConsiderarCurvaDeObra_moa_W Is Nothing Then
                    _ConsiderarCurvaDeObra_moa_W = TearOff.ConsiderarCurvaDeObra_moa
                End If
                Return _ConsiderarCurvaDeObra_moa_W
            End Get
        End Property

        ''' <summary>
        ''' For ValTotiniReceitaContrato_moa, the lowercase "ini" in the middle is part of the name.
        ''' The backing field and the TearOff member must use the same spelling, or the getter will
        ''' not refer to the intended member.
        ''' </summary>
        Public ReadOnly Property ValTotiniReceitaContrato_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotiniReceitaContrato_moa_W Is Nothing Then
                    _ValTotiniReceitaContrato_moa_W = TearOff.ValTotiniReceitaContrato_moa
                End If
                Return _ValTotiniReceitaContrato_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotSaldoIniRecCorrMes_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotSaldoIniRecCorrMes_moa_W Is Nothing Then
                    _ValTotSaldoIniRecCorrMes_moa_W = TearOff.ValTotSaldoIniRecCorrMes_moa
                End If
                Return _ValTotSaldoIniRecCorrMes_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecebeAcum_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotRecebeAcum_moa_W Is Nothing Then
                    _ValTotRecebeAcum_moa_W = TearOff.ValTotRecebeAcum_moa
                End If
                Return _ValTotRecebeAcum_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotAjusteRecebimento_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotAjusteRecebimento_moa_W Is Nothing Then
                    _ValTotAjusteRecebimento_moa_W = TearOff.ValTotAjusteRecebimento_moa
                End If
                Return _ValTotAjusteRecebimento_moa_W
            End Get
        End Property

        ''' <summary>
        ''' The CurtoPrazo, LongoPrazo and AdiantamentoCli blocks from here down repeat one shape
        ''' per column. A change to the caching rule has to be made in each block, because there is
        ''' no shared helper.
        ''' </summary>
        Public ReadOnly Property ValIRPJCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJCurtoPrazo_moa_W Is Nothing Then
                    _ValIRPJCurtoPrazo_moa_W = TearOff.ValIRPJCurtoPrazo_moa
                End If
                Return _ValIRPJCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISCurtoPrazo_moa_W Is Nothing Then
                    _ValPISCurtoPrazo_moa_W = TearOff.ValPISCurtoPrazo_moa
                End If
                Return _ValPISCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSCurtoPrazo_moa_W Is Nothing Then
                    _ValCOFINSCurtoPrazo_moa_W = TearOff.ValCOFINSCurtoPrazo_moa
                End If
                Return _ValCOFINSCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLCurtoPrazo_moa_W Is Nothing Then
                    _ValCSLLCurtoPrazo_moa_W = TearOff.ValCSLLCurtoPrazo_moa
                End If
                Return _ValCSLLCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJLongoPrazo_moa_W Is Nothing Then
                    _ValIRPJLongoPrazo_moa_W = TearOff.ValIRPJLongoPrazo_moa
                End If
                Return _ValIRPJLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISLongoPrazo_moa_W Is Nothing Then
                    _ValPISLongoPrazo_moa_W = TearOff.ValPISLongoPrazo_moa
                End If
                Return _ValPISLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSLongoPrazo_moa_W Is Nothing Then
                    _ValCOFINSLongoPrazo_moa_W = TearOff.ValCOFINSLongoPrazo_moa
                End If
                Return _ValCOFINSLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLLongoPrazo_moa_W Is Nothing Then
                    _ValCSLLLongoPrazo_moa_W = TearOff.ValCSLLLongoPrazo_moa
                End If
                Return _ValCSLLLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJAdiantamentoCli_moa_W Is Nothing Then
                    _ValIRPJAdiantamentoCli_moa_W = TearOff.ValIRPJAdiantamentoCli_moa
                End If
                Return _ValIRPJAdiantamentoCli_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISAdiantamentoCli_moa_W Is Nothing Then
                    _ValPISAdiantamentoCli_moa_W = TearOff.ValPISAdiantamentoCli_moa
                End If
                Return _ValPISAdiantamentoCli_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSAdiantamentoCli_moa_W Is Nothing Then
                    _ValCOFINSAdiantamentoCli_moa_W = TearOff.ValCOFINSAdiantamentoCli_moa
                End If
                Return _ValCOFINSAdiantamentoCli_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLAdiantamentoCli_moa_W Is Nothing Then
                    _ValCSLLAdiantamentoCli_moa_W = TearOff.ValCSLLAdiantamentoCli_moa
                End If
                Return _ValCSLLAdiantamentoCli_moa_W
            End Get
        End Property

        ''' <summary>
        ''' The Diferido properties keep their own backing fields, separate from the same-named
        ''' non-Diferido ones above. Reading ValIRPJCurtoPrazo_moa does not fill the field for
        ''' ValIRPJDiferidoCurtoPrazo_moa.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJDiferidoCurtoPrazo_moa_W Is Nothing Then
                    _ValIRPJDiferidoCurtoPrazo_moa_W = TearOff.ValIRPJDiferidoCurtoPrazo_moa
                End If
                Return _ValIRPJDiferidoCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISDiferidoCurtoPrazo_moa_W Is Nothing Then
                    _ValPISDiferidoCurtoPrazo_moa_W = TearOff.ValPISDiferidoCurtoPrazo_moa
                End If
                Return _ValPISDiferidoCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSDiferidoCurtoPrazo_moa_W Is Nothing Then
                    _ValCOFINSDiferidoCurtoPrazo_moa_W = TearOff.ValCOFINSDiferidoCurtoPrazo_moa
                End If
                Return _ValCOFINSDiferidoCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLDiferidoCurtoPrazo_moa_W Is Nothing Then
                    _ValCSLLDiferidoCurtoPrazo_moa_W = TearOff.ValCSLLDiferidoCurtoPrazo_moa
                End If
                Return _ValCSLLDiferidoCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValIRPJDiferidoLongoPrazo_moa_W = TearOff.ValIRPJDiferidoLongoPrazo_moa
                End If
                Return _ValIRPJDiferidoLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValPISDiferidoLongoPrazo_moa_W = TearOff.ValPISDiferidoLongoPrazo_moa
                End If
                Return _ValPISDiferidoLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValCOFINSDiferidoLongoPrazo_moa_W = TearOff.ValCOFINSDiferidoLongoPrazo_moa
                End If
                Return _ValCOFINSDiferidoLongoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLDiferidoLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValCSLLDiferidoLongoPrazo_moa_W = TearOff.ValCSLLDiferidoLongoPrazo_moa
                End If
                Return _ValCSLLDiferidoLongoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' The Diferido properties end with the AdiantamentoCli set. These four follow the same
        ''' one-field, one-TearOff-member rule as the rest.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValIRPJDiferidoAdiantamentoCli_moa_W = TearOff.ValIRPJDiferidoAdiantamentoCli_moa
                End If
                Return _ValIRPJDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPISDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPISDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValPISDiferidoAdiantamentoCli_moa_W = TearOff.ValPISDiferidoAdiantamentoCli_moa
                End If
                Return _ValPISDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINSDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValCOFINSDiferidoAdiantamentoCli_moa_W = TearOff.ValCOFINSDiferidoAdiantamentoCli_moa
                End If
                Return _ValCOFINSDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValCSLLDiferidoAdiantamentoCli_moa_W = TearOff.ValCSLLDiferidoAdiantamentoCli_moa
                End If
                Return _ValCSLLDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        ''' <summary>
        ''' ValAdicIRPJCurtoPrazo_moa and ValAdicIRPJLongoPrazo_moa below are two independent cached
        ''' accessors. Each reaches TearOff only while its own field is still Nothing.
        ''' </summary>
        Public ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValAdicIRPJCurtoPrazo_moa_W Is Nothing Then
                    _ValAdicIRPJCurtoPrazo_moa_W = TearOff.ValAdicIRPJCurtoPrazo_moa
                End If
                Return _ValAdicIRPJCurtoPrazo_moa_W
            End Get
        End Property

        Public ReadOnly Property ValAdicIRPJLongoPrazo_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValAdicIRPJLongoPrazo_moa_W Is Nothing Then
                    _ValAdicIRPJLongoPrazo_moa_W = TearOff.ValAdicIRPJLongoPrazo_moa
                End If
                Return _ValAdicIRPJLongoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last accessor of the class. Like all the others, it returns the same
        ''' WhereParameter object from its first non-Nothing read onward.
        ''' </summary>
        Public ReadOnly Property ValEstornoRecebAcumDistrato_moa() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValEstornoRecebAcumDistrato_moa_W Is Nothing Then
                    _ValEstornoRecebAcumDistrato_moa_W = TearOff.ValEstornoRecebAcumDistrato_moa
                End If
                Return _ValEstornoRecebAcumDistrato_moa_W
            End Get
        End Property

    End Class
#End Region

End Class
