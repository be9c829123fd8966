' Adds two nested helpers to an abstract entity class built on SqlClientEntity: a holder for
' per-column Field objects, and a where-clause helper that hands out per-column filter parameters.
' MyFields is a set of private slots behind plain read/write properties, with no logic between
' caller and slot. WhereClause keeps the entity it was built with. On the first read of any
' parameter property it creates a TearOffWhereParameter bound to itself. Each parameter property
' copies its column's WhereParameter from that tear-off once and returns the cached object
' afterward, so a clause yields one stable parameter object per column and needs no setup call.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _MapaOrcamentoAtualizado
  Inherits SqlClientEntity
    Partial Private Class MyFields
        ''' <summary>
        ''' These slots start as Nothing. The accessors below neither create nor validate a Field,
        ''' so callers must handle Nothing until something assigns one.
        ''' </summary>
        Private _ValCSLLDiferidoAdiantamentoCli_moa As Field
        ''' <summary>
        ''' Each slot here is read and written only through the property of the same name without
        ''' the leading underscore, and both the Get and the Set body name the slot directly, so
        ''' renaming a slot means editing both bodies together.
        ''' </summary>
        Private _ValAdicIRPJCurtoPrazo_moa As Field
        Private _ValAdicIRPJLongoPrazo_moa As Field
        Private _ValEstornoRecebAcumDistrato_moa As Field
        Private _PorcBaseIRPJExcedente_moa As Field
        Private _PorcBaseCSLLExcedente_moa As Field
        Private _ValLimiteMajoracao_moa As Field
        ''' <summary>
        ''' Last slot of MyFields; slots belong to one MyFields instance, so two instances hold
        ''' independent Field references for the same column.
        ''' </summary>
        Private _PorcMajoracao_moa As Field

        ''' <summary>
        ''' This is a plain pass-through with no checks. Assigning Nothing is accepted and clears
        ''' the slot, and the same holds for every property in this class.
        ''' </summary>
        Public Property ValCSLLDiferidoAdiantamentoCli_moa() As Field
            Get
                ' Returns whatever the last Set on this MyFields instance stored, or Nothing if no
                ' Set has run.
                Return Me._ValCSLLDiferidoAdiantamentoCli_moa
            End Get
            Set(ByVal Value As Field)
                ' Last write wins, and nothing here records that the slot changed, so code that
                ' needs to know about a replacement has to track it itself.
                Me._ValCSLLDiferidoAdiantamentoCli_moa = Value
            End Set
        End Property
        Public Property ValAdicIRPJCurtoPrazo_moa() As Field
            Get
                ' Each getter returns only its own slot, so reading one property never affects
                ' another and the order of reads across these properties does not matter.
                Return Me._ValAdicIRPJCurtoPrazo_moa
            End Get
            Set(ByVal Value As Field)
                ' Setting this slot leaves the neighbouring long-term slot untouched; each Set
                ' writes exactly one field.
                Me._ValAdicIRPJCurtoPrazo_moa = Value
            End Set
        End Property
        Public Property ValAdicIRPJLongoPrazo_moa() As Field
            Get
                Return Me._ValAdicIRPJLongoPrazo_moa
            End Get
            Set(ByVal Value As Field)
                Me._ValAdicIRPJLongoPrazo_moa = Value
            End Set
        End Property
        Public Property ValEstornoRecebAcumDistrato_moa() As Field
            Get
                Return Me._ValEstornoRecebAcumDistrato_moa
            End Get
            Set(ByVal Value As Field)
                Me._ValEstornoRecebAcumDistrato_moa = Value
            End Set
        End Property
        Public Property PorcBaseIRPJExcedente_moa() As Field
            Get
                ' Get and Set must name the same slot; a property that read one field and wrote
                ' another would keep returning the old value after every assignment.
                Return Me._PorcBaseIRPJExcedente_moa
            End Get
            Set(ByVal Value As Field)
                Me._PorcBaseIRPJExcedente_moa = Value
            End Set
        End Property
        Public Property PorcBaseCSLLExcedente_moa() As Field
            Get
                Return Me._PorcBaseCSLLExcedente_moa
            End Get
            Set(ByVal Value As Field)
                Me._PorcBaseCSLLExcedente_moa = Value
            End Set
        End Property
        Public Property ValLimiteMajoracao_moa() As Field
            Get
                ' A Get here has no side effects, so reading it any number of times, or not at
                ' all, leaves the MyFields instance unchanged.
                Return Me._ValLimiteMajoracao_moa
            End Get
            Set(ByVal Value As Field)
                Me._ValLimiteMajoracao_moa = Value
            End Set
        End Property
        Public Property PorcMajoracao_moa() As Field
            Get
                Return Me._PorcMajoracao_moa
            End Get
            Set(ByVal Value As Field)
                ' Last property of MyFields; adding a column means one more private slot in the
                ' list above plus one more Get/Set pair like this one.
                Me._PorcMajoracao_moa = Value
            End Set
        End Property
    End Class

#Region "WhereClause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause
        ''' <summary>
        ''' The entity is stored as given, with no check for Nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The reference is kept for the clause's lifetime; nothing in this class reassigns
            ' _entity after construction.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every parameter property below reads through this one instance. All cached
        ''' WhereParameters of a clause therefore come from the same tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off is built on first access and then kept for the life of this clause.
                ' It receives Me so it can refer back to the clause that owns it.
                If _tearOff Is Nothing Then
                    ' Once assigned, _tearOff is never cleared here, so the Is Nothing test fails
                    ' on every later read and the first tear-off stays in use.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' This one return covers both paths: the just-built tear-off on the first read and
                ' the stored one on every read after.
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read copies the parameter from the tear-off. Later reads return that same
        ''' object, so anything set on it stays in effect on the next read. If the tear-off yields
        ''' Nothing, nothing is cached, and the next read asks the tear-off again.
        ''' </summary>
        Public ReadOnly Property NumMpprj_moa() As WhereParameter
            Get
                ' Is Nothing is the only test for "not fetched yet". A backing field that somehow
                ' held a value from elsewhere would be returned without consulting the tear-off.
                If _NumMpprj_moa_W Is Nothing Then
                    ' Worked trace: on a fresh clause, the first read of NumMpprj_moa finds its
                    ' slot Nothing, reads TearOff (which builds the tear-off), stores
                    ' TearOff.NumMpprj_moa here and returns it. A second read skips this line and
                    ' returns the stored object without touching the tear-off.
                    _NumMpprj_moa_W = TearOff.NumMpprj_moa
                End If
                Return _NumMpprj_moa_W
            End Get
        End Property

        ''' <summary>
        ''' The getters from here on repeat the caching pattern of NumMpprj_moa, one backing field
        ''' per column.
        ''' </summary>
        Public ReadOnly Property DataSaldo_moa() As WhereParameter
            Get
                If _DataSaldo_moa_W Is Nothing Then
                    ' If DataSaldo_moa is read after NumMpprj_moa, the tear-off already exists, so
                    ' only this column's parameter is fetched; reading two different columns
                    ' yields one tear-off and two cached parameters.
                    _DataSaldo_moa_W = TearOff.DataSaldo_moa
                End If
                Return _DataSaldo_moa_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_moa() As WhereParameter
            Get
                If _UsrCad_moa_W Is Nothing Then
                    ' Reading UsrCad_moa before any other property works too, since TearOff builds
                    ' itself on demand; no column has to be read first.
                    _UsrCad_moa_W = TearOff.UsrCad_moa
                End If
                Return _UsrCad_moa_W
            End Get
        End Property

        Public ReadOnly Property DataCad_moa() As WhereParameter
            Get
                If _DataCad_moa_W Is Nothing Then
                    ' Each getter fills only its own slot, so columns that are never read keep a
                    ' Nothing slot and never trigger a fetch.
                    _DataCad_moa_W = TearOff.DataCad_moa
                End If
                Return _DataCad_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcCorrecao_moa() As WhereParameter
            Get
                If _PorcCorrecao_moa_W Is Nothing Then
                    _PorcCorrecao_moa_W = TearOff.PorcCorrecao_moa
                End If
                Return _PorcCorrecao_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCustoOrcado_moa() As WhereParameter
            Get
                If _ValCustoOrcado_moa_W Is Nothing Then
                    ' Because the cached object itself is returned, two callers reading
                    ' ValCustoOrcado_moa from the same clause share one parameter, and a change
                    ' made through one is seen through the other.
                    _ValCustoOrcado_moa_W = TearOff.ValCustoOrcado_moa
                End If
                Return _ValCustoOrcado_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCustoIncorrido_moa() As WhereParameter
            Get
                If _ValCustoIncorrido_moa_W Is Nothing Then
                    _ValCustoIncorrido_moa_W = TearOff.ValCustoIncorrido_moa
                End If
                Return _ValCustoIncorrido_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCustoOrcadoAjuste_moa() As WhereParameter
            Get
                If _ValCustoOrcadoAjuste_moa_W Is Nothing Then
                    _ValCustoOrcadoAjuste_moa_W = TearOff.ValCustoOrcadoAjuste_moa
                End If
                Return _ValCustoOrcadoAjuste_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCustoOrcadoAtualizado_moa() As WhereParameter
            Get
                If _ValCustoOrcadoAtualizado_moa_W Is Nothing Then
                    ' A separate WhereClause has its own tear-off and its own slots, so parameters
                    ' are not shared between clauses, even for the same column.
                    _ValCustoOrcadoAtualizado_moa_W = TearOff.ValCustoOrcadoAtualizado_moa
                End If
                Return _ValCustoOrcadoAtualizado_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcObraComplet_moa() As WhereParameter
            Get
                If _PorcObraComplet_moa_W Is Nothing Then
                    _PorcObraComplet_moa_W = TearOff.PorcObraComplet_moa
                End If
                Return _PorcObraComplet_moa_W
            End Get
        End Property

        Public ReadOnly Property ValSaldoImovConst_moa() As WhereParameter
            Get
                If _ValSaldoImovConst_moa_W Is Nothing Then
                    _ValSaldoImovConst_moa_W = TearOff.ValSaldoImovConst_moa
                End If
                Return _ValSaldoImovConst_moa_W
            End Get
        End Property

        Public ReadOnly Property ValConstComisMes_moa() As WhereParameter
            Get
                If _ValConstComisMes_moa_W Is Nothing Then
                    ' A repeated read costs one Is Nothing test and a return; only the first read
                    ' touches TearOff.
                    _ValConstComisMes_moa_W = TearOff.ValConstComisMes_moa
                End If
                Return _ValConstComisMes_moa_W
            End Get
        End Property

        Public ReadOnly Property ValSaldoComis_moa() As WhereParameter
            Get
                If _ValSaldoComis_moa_W Is Nothing Then
                    _ValSaldoComis_moa_W = TearOff.ValSaldoComis_moa
                End If
                Return _ValSaldoComis_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcCustoImovelVend_moa() As WhereParameter
            Get
                If _PorcCustoImovelVend_moa_W Is Nothing Then
                    _PorcCustoImovelVend_moa_W = TearOff.PorcCustoImovelVend_moa
                End If
                Return _PorcCustoImovelVend_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPermutaTer_moa() As WhereParameter
            Get
                If _ValPermutaTer_moa_W Is Nothing Then
                    ' Each getter assigns from the tear-off member with its own name. A getter
                    ' that read a different member would still cache and return that value without
                    ' complaint, so keep the names aligned when editing.
                    _ValPermutaTer_moa_W = TearOff.ValPermutaTer_moa
                End If
                Return _ValPermutaTer_moa_W
            End Get
        End Property

        Public ReadOnly Property ValPermutaBaixa_moa() As WhereParameter
            Get
                If _ValPermutaBaixa_moa_W Is Nothing Then
                    _ValPermutaBaixa_moa_W = TearOff.ValPermutaBaixa_moa
                End If
                Return _ValPermutaBaixa_moa_W
            End Get
        End Property

        Public ReadOnly Property ValSaldoIniComis_moa() As WhereParameter
            Get
                If _ValSaldoIniComis_moa_W Is Nothing Then
                    ' No member here resets a slot to Nothing, so a clause keeps the first fetched
                    ' parameter for every column it has read; build a new WhereClause to start
                    ' from empty slots.
                    _ValSaldoIniComis_moa_W = TearOff.ValSaldoIniComis_moa
                End If
                Return _ValSaldoIniComis_moa_W
            End Get
        End Property

        Public ReadOnly Property ValCustoIncorridoAcum_moa() As WhereParameter
            Get
                If _ValCustoIncorridoAcum_moa_W Is Nothing Then
                    _ValCustoIncorridoAcum_moa_W = TearOff.ValCustoIncorridoAcum_moa
                End If
                Return _ValCustoIncorridoAcum_moa_W
            End Get
        End Property

        Public ReadOnly Property AvpAteHabite_moa() As WhereParameter
            Get
                If _AvpAteHabite_moa_W Is Nothing Then
                    _AvpAteHabite_moa_W = TearOff.AvpAteHabite_moa
                End If
                Return _AvpAteHabite_moa_W
            End Get
        End Property

        Public ReadOnly Property AvpTipoDesc_moa() As WhereParameter
            Get
                If _AvpTipoDesc_moa_W Is Nothing Then
                    _AvpTipoDesc_moa_W = TearOff.AvpTipoDesc_moa
                End If
                Return _AvpTipoDesc_moa_W
            End Get
        End Property

        Public ReadOnly Property ValAvpTaxaDesc_moa() As WhereParameter
            Get
                If _ValAvpTaxaDesc_moa_W Is Nothing Then
                    _ValAvpTaxaDesc_moa_W = TearOff.ValAvpTaxaDesc_moa
                End If
                Return _ValAvpTaxaDesc_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotClienteResolucao_moa() As WhereParameter
            Get
                If _ValTotClienteResolucao_moa_W Is Nothing Then
                    _ValTotClienteResolucao_moa_W = TearOff.ValTotClienteResolucao_moa
                End If
                Return _ValTotClienteResolucao_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotFimCliente_moa() As WhereParameter
            Get
                If _ValTotFimCliente_moa_W Is Nothing Then
                    _ValTotFimCliente_moa_W = TearOff.ValTotFimCliente_moa
                End If
                Return _ValTotFimCliente_moa_W
            End Get
        End Property

        Public ReadOnly Property ValTotFimAdiantCli_moa() As WhereParameter
            Get
                If _ValTotFimAdiantCli_moa_W Is Nothing Then
                    _ValTotFimAdiantCli_moa_W = TearOff.ValTotFimAdiantCli_moa
                End If
                Return _ValTotFimAdiantCli_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseIRPJ_moa() As WhereParameter
            Get
                If _PorcBaseIRPJ_moa_W Is Nothing Then
                    _PorcBaseIRPJ_moa_W = TearOff.PorcBaseIRPJ_moa
                End If
                Return _PorcBaseIRPJ_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCSLL_moa() As WhereParameter
            Get
                If _PorcBaseCSLL_moa_W Is Nothing Then
                    _PorcBaseCSLL_moa_W = TearOff.PorcBaseCSLL_moa
                End If
                Return _PorcBaseCSLL_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIRPJ_moa() As WhereParameter
            Get
                If _PorcAliqIRPJ_moa_W Is Nothing Then
                    _PorcAliqIRPJ_moa_W = TearOff.PorcAliqIRPJ_moa
                End If
                Return _PorcAliqIRPJ_moa_W
            End Get
        End Property

        Public ReadOnly Property ValIrpjImpDif_moa() As WhereParameter
            Get
                If _ValIrpjImpDif_moa_W Is Nothing Then
                    _ValIrpjImpDif_moa_W = TearOff.ValIrpjImpDif_moa
                End If
                Return _ValIrpjImpDif_moa_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqCSLL_moa() As WhereParameter
            Get
                If _PorcAliqCSLL_moa_W Is Nothing Then
                    ' Last getter in this class body; like the others, its result depends only on
                    ' its own slot and the shared tear-off.
                    _PorcAliqCSLL_moa_W = TearOff.PorcAliqCSLL_moa
                End If
                Return _PorcAliqCSLL_moa_W
            End Get
        End Property

        ''' <summary>
        ''' These must start as Nothing, because each getter relies on Is Nothing to decide whether
        ''' to fetch from the tear-off.
        ''' </summary>
        Private _NumMpprj_moa_W As WhereParameter = Nothing
        ''' <summary>
        ''' Slots follow the same order as the getters above, one per getter, which makes a missing
        ''' or duplicated pair easy to spot.
        ''' </summary>
        Private _DataSaldo_moa_W As WhereParameter = Nothing
        Private _UsrCad_moa_W As WhereParameter = Nothing
        Private _DataCad_moa_W As WhereParameter = Nothing
        Private _PorcCorrecao_moa_W As WhereParameter = Nothing
        Private _ValCustoOrcado_moa_W As WhereParameter = Nothing
        Private _ValCustoIncorrido_moa_W As WhereParameter = Nothing
        Private _ValCustoOrcadoAjuste_moa_W As WhereParameter = Nothing
        Private _ValCustoOrcadoAtualizado_moa_W As WhereParameter = Nothing
        Private _PorcObraComplet_moa_W As WhereParameter = Nothing
        Private _ValSaldoImovConst_moa_W As WhereParameter = Nothing
        Private _ValConstComisMes_moa_W As WhereParameter = Nothing
        Private _ValSaldoComis_moa_W As WhereParameter = Nothing
        Private _PorcCustoImovelVend_moa_W As WhereParameter = Nothing
        Private _ValPermutaTer_moa_W As WhereParameter = Nothing
        Private _ValPermutaBaixa_moa_W As WhereParameter = Nothing
        Private _ValSaldoIniComis_moa_W As WhereParameter = Nothing
        Private _ValCustoIncorridoAcum_moa_W As WhereParameter = Nothing
        Private _AvpAteHabite_moa_W As WhereParameter = Nothing
        Private _AvpTipoDesc_moa_W As WhereParameter = Nothing
        Private _ValAvpTaxaDesc_moa_W As WhereParameter = Nothing
        Private _ValTotClienteResolucao_moa_W As WhereParameter = Nothing
        Private _ValTotFimCliente_moa_W As WhereParameter = Nothing
        Private _ValTotFimAdiantCli_moa_W As WhereParameter = Nothing
        Private _PorcBaseIRPJ_moa_W As WhereParameter = Nothing
        Private _PorcBaseCSLL_moa_W As WhereParameter = Nothing
        Private _PorcAliqIRPJ_moa_W As WhereParameter = Nothing
        Private _ValIrpjImpDif_moa_W As WhereParameter = Nothing
        ''' <summary>
        ''' Pairs with the PorcAliqCSLL_moa getter; the explicit = Nothing matches the default for a
        ''' reference field, so it states the starting value without changing it.
        ''' </summary>
        Private _PorcAliqCSLL_moa_W As WhereParameter = Nothing

        ''' <summary>
        ''' Each column keeps its own slot. If two properties shared a slot, they would hand back
        ''' the same parameter object.
        ''' </summary>
        Private _ValCSLLImpDif_moa_W As WhereParameter = Nothing
        ''' <summary>
        ''' Like the block above, these start as Nothing; field initializers run on construction
        ''' before the constructor body assigns _entity.
        ''' </summary>
        Private _PorcAliqPIS_moa_W As WhereParameter = Nothing
        Private _ValPISImpDif_moa_W As WhereParameter = Nothing
        Private _PorcAliqCOFINS_moa_W As WhereParameter = Nothing
        Private _ValCOFINSImpDif_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrAcumulada_moa_W As WhereParameter = Nothing
        Private _ValLimiteAdicIRPJ_moa_W As WhereParameter = Nothing
        Private _PorcAliqAdicIRPJ_moa_W As WhereParameter = Nothing
        Private _ValAdicIrpjImpDif_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrMes_moa_W As WhereParameter = Nothing
        Private _ValTotFimClienteMes_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrMesDistrato_moa_W As WhereParameter = Nothing
        Private _ValIrpjResultadoDif_moa_W As WhereParameter = Nothing
        Private _ValCSLLResultadoDif_moa_W As WhereParameter = Nothing
        Private _ValPISResultadoDif_moa_W As WhereParameter = Nothing
        Private _ValCOFINSResultadoDif_moa_W As WhereParameter = Nothing
        ''' <summary>
        ''' All slots share the WhereParameter type, so the compiler cannot catch a getter that
        ''' writes into another column's slot; match each slot name to its property name exactly.
        ''' </summary>
        Private _CalculaRETposHabitese_moa_W As WhereParameter = Nothing
        Private _CalculoAVPpeloPOC_moa_W As WhereParameter = Nothing
        Private _PorcProvManutencao_moa_W As WhereParameter = Nothing
        Private _ValTotClienteResolucaoLongo_moa_W As WhereParameter = Nothing
        Private _ValTotCustoIncorridoJurosFinanciamento_moa_W As WhereParameter = Nothing
        Private _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoPrincipal_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoJuros_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoCorrecao_moa_W As WhereParameter = Nothing
        Private _ValProvManutAcumulado_moa_W As WhereParameter = Nothing
        Private _ValProvMntApropriadaAcumulado_moa_W As WhereParameter = Nothing
        Private _ConsiderarPermutaBaseImposto_moa_W As WhereParameter = Nothing
        Private _PorcCIV_moa_W As WhereParameter = Nothing
        Private _AjusteRecebimento_moa_W As WhereParameter = Nothing
        Private _TipoDataDeposito_moa_W As WhereParameter = Nothing
        Private _UtilizarConfigRETVenda_moa_W As WhereParameter = Nothing
        Private _ValTotRecebeMes_moa_W As WhereParameter = Nothing
        Private _ValIrpjImpCorrente_moa_W As WhereParameter = Nothing
        Private _ValCSLLImpCorrente_moa_W As WhereParameter = Nothing
        Private _ValPISImpCorrente_moa_W As WhereParameter = Nothing
        Private _ValCOFINSImpCorrente_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoTaxaBoleto_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoAcrescimo_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoDescontoCusta_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoJurosAtraso_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoMulta_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoCorrecaoAtraso_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoDesconto_moa_W As WhereParameter = Nothing
        Private _ValTotRecContrPeriodoDescontoCondicional_moa_W As WhereParameter = Nothing
        Private _TipoRegraCurtoLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValorCurtoPrazoAcumulado_moa_W As WhereParameter = Nothing
        Private _ValorLongoPrazoAcumulado_moa_W As WhereParameter = Nothing
        Private _Status_moa_W As WhereParameter = Nothing
        Private _ConsiderarCurvaDeObra_moa_W As WhereParameter = Nothing
        Private _ValTotiniReceitaContrato_moa_W As WhereParameter = Nothing
        Private _ValTotSaldoIniRecCorrMes_moa_W As WhereParameter = Nothing
        Private _ValTotRecebeAcum_moa_W As WhereParameter = Nothing
        Private _ValTotAjusteRecebimento_moa_W As WhereParameter = Nothing
        Private _ValIRPJCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValPISCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCOFINSCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCSLLCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValIRPJLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValPISLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCOFINSLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCSLLLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValIRPJAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValPISAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValCOFINSAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValCSLLAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValIRPJDiferidoCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValPISDiferidoCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCOFINSDiferidoCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCSLLDiferidoCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValIRPJDiferidoLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValPISDiferidoLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCOFINSDiferidoLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValCSLLDiferidoLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValIRPJDiferidoAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValPISDiferidoAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValCOFINSDiferidoAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValCSLLDiferidoAdiantamentoCli_moa_W As WhereParameter = Nothing
        Private _ValAdicIRPJCurtoPrazo_moa_W As WhereParameter = Nothing
        Private _ValAdicIRPJLongoPrazo_moa_W As WhereParameter = Nothing
        Private _ValEstornoRecebAcumDistrato_moa_W As WhereParameter = Nothing
        Private _PorcBaseIRPJExcedente_moa_W As WhereParameter = Nothing
        Private _PorcBaseCSLLExcedente_moa_W As WhereParameter = Nothing
        Private _ValLimiteMajoracao_moa_W As WhereParameter = Nothing
        ''' <summary>
        ''' Last per-column slot; the two fields after it hold the entity the clause was built with
        ''' and its lazily built tear-off, not column parameters.
        ''' </summary>
        Private _PorcMajoracao_moa_W As WhereParameter = Nothing
        ''' <summary>
        ''' This is the entity passed to the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' This stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region	'WhereClause

End Class
